<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMerger
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstFileList = New System.Windows.Forms.CheckedListBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.itmSelectall = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmUnselectall = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdMerge = New System.Windows.Forms.Button()
        Me.lstPayers = New System.Windows.Forms.CheckedListBox()
        Me.objContentProgress = New System.Windows.Forms.ProgressBar()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkDentalPayers = New System.Windows.Forms.CheckBox()
        Me.chkMedicalPayers = New System.Windows.Forms.CheckBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdAutoMerge = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstFileList
        '
        Me.lstFileList.CheckOnClick = True
        Me.lstFileList.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lstFileList.FormattingEnabled = True
        Me.lstFileList.Location = New System.Drawing.Point(6, 33)
        Me.lstFileList.Name = "lstFileList"
        Me.lstFileList.Size = New System.Drawing.Size(411, 364)
        Me.lstFileList.TabIndex = 0
        Me.lstFileList.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmSelectall, Me.itmUnselectall})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(134, 48)
        '
        'itmSelectall
        '
        Me.itmSelectall.Name = "itmSelectall"
        Me.itmSelectall.Size = New System.Drawing.Size(133, 22)
        Me.itmSelectall.Text = "select all"
        '
        'itmUnselectall
        '
        Me.itmUnselectall.Name = "itmUnselectall"
        Me.itmUnselectall.Size = New System.Drawing.Size(133, 22)
        Me.itmUnselectall.Text = "unselect all"
        '
        'cmdMerge
        '
        Me.cmdMerge.Location = New System.Drawing.Point(317, 399)
        Me.cmdMerge.Name = "cmdMerge"
        Me.cmdMerge.Size = New System.Drawing.Size(100, 23)
        Me.cmdMerge.TabIndex = 2
        Me.cmdMerge.TabStop = False
        Me.cmdMerge.Text = "Merge Files"
        Me.cmdMerge.UseVisualStyleBackColor = True
        '
        'lstPayers
        '
        Me.lstPayers.CheckOnClick = True
        Me.lstPayers.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lstPayers.FormattingEnabled = True
        Me.lstPayers.Location = New System.Drawing.Point(423, 33)
        Me.lstPayers.Name = "lstPayers"
        Me.lstPayers.Size = New System.Drawing.Size(426, 364)
        Me.lstPayers.Sorted = True
        Me.lstPayers.TabIndex = 3
        Me.lstPayers.TabStop = False
        '
        'objContentProgress
        '
        Me.objContentProgress.Location = New System.Drawing.Point(6, 435)
        Me.objContentProgress.Name = "objContentProgress"
        Me.objContentProgress.Size = New System.Drawing.Size(843, 23)
        Me.objContentProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.objContentProgress.TabIndex = 5
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(48, 7)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(801, 20)
        Me.txtPath.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Path"
        '
        'chkDentalPayers
        '
        Me.chkDentalPayers.AutoSize = True
        Me.chkDentalPayers.Checked = True
        Me.chkDentalPayers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDentalPayers.Location = New System.Drawing.Point(425, 403)
        Me.chkDentalPayers.Name = "chkDentalPayers"
        Me.chkDentalPayers.Size = New System.Drawing.Size(92, 17)
        Me.chkDentalPayers.TabIndex = 9
        Me.chkDentalPayers.Text = "Dental Payers"
        Me.chkDentalPayers.UseVisualStyleBackColor = True
        '
        'chkMedicalPayers
        '
        Me.chkMedicalPayers.AutoSize = True
        Me.chkMedicalPayers.Checked = True
        Me.chkMedicalPayers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMedicalPayers.Location = New System.Drawing.Point(523, 403)
        Me.chkMedicalPayers.Name = "chkMedicalPayers"
        Me.chkMedicalPayers.Size = New System.Drawing.Size(98, 17)
        Me.chkMedicalPayers.TabIndex = 10
        Me.chkMedicalPayers.Text = "Medical Payers"
        Me.chkMedicalPayers.UseVisualStyleBackColor = True
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(855, 6)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(30, 23)
        Me.cmdBrowse.TabIndex = 11
        Me.cmdBrowse.Text = "..."
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(867, 435)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(80, 23)
        Me.cmdRefresh.TabIndex = 12
        Me.cmdRefresh.TabStop = False
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'cmdAutoMerge
        '
        Me.cmdAutoMerge.Location = New System.Drawing.Point(749, 399)
        Me.cmdAutoMerge.Name = "cmdAutoMerge"
        Me.cmdAutoMerge.Size = New System.Drawing.Size(100, 23)
        Me.cmdAutoMerge.TabIndex = 13
        Me.cmdAutoMerge.Text = "Merge Payers"
        Me.cmdAutoMerge.UseVisualStyleBackColor = True
        '
        'frmMerger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(954, 467)
        Me.Controls.Add(Me.cmdAutoMerge)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.chkMedicalPayers)
        Me.Controls.Add(Me.chkDentalPayers)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.objContentProgress)
        Me.Controls.Add(Me.lstPayers)
        Me.Controls.Add(Me.cmdMerge)
        Me.Controls.Add(Me.lstFileList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMerger"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ERA Report Merger"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstFileList As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdMerge As System.Windows.Forms.Button
    Friend WithEvents lstPayers As System.Windows.Forms.CheckedListBox
    Friend WithEvents objContentProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkDentalPayers As System.Windows.Forms.CheckBox
    Friend WithEvents chkMedicalPayers As System.Windows.Forms.CheckBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents itmSelectall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmUnselectall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdAutoMerge As System.Windows.Forms.Button
End Class
