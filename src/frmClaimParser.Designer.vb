<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClaimParser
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClaimParser))
        Me.objMenuBar = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.itmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmCopyLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.itmFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmFindNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.objStatusBar = New System.Windows.Forms.StatusStrip()
        Me.lblProcess = New System.Windows.Forms.ToolStripStatusLabel()
        Me.objProgressbar = New System.Windows.Forms.ToolStripProgressBar()
        Me.objListView = New System.Windows.Forms.ListView()
        Me.objMenuBar.SuspendLayout()
        Me.objStatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'objMenuBar
        '
        Me.objMenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit})
        Me.objMenuBar.Location = New System.Drawing.Point(0, 0)
        Me.objMenuBar.Name = "objMenuBar"
        Me.objMenuBar.Size = New System.Drawing.Size(804, 24)
        Me.objMenuBar.TabIndex = 0
        Me.objMenuBar.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmOpen, Me.ToolStripSeparator2, Me.itmExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "File"
        '
        'itmOpen
        '
        Me.itmOpen.Name = "itmOpen"
        Me.itmOpen.Size = New System.Drawing.Size(112, 22)
        Me.itmOpen.Text = "Open..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(109, 6)
        '
        'itmExit
        '
        Me.itmExit.Name = "itmExit"
        Me.itmExit.Size = New System.Drawing.Size(112, 22)
        Me.itmExit.Text = "Exit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmSelectAll, Me.itmCopyLine, Me.ToolStripSeparator1, Me.itmFind, Me.itmFindNext})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "Edit"
        '
        'itmSelectAll
        '
        Me.itmSelectAll.Name = "itmSelectAll"
        Me.itmSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.itmSelectAll.Size = New System.Drawing.Size(162, 22)
        Me.itmSelectAll.Text = "Select all"
        '
        'itmCopyLine
        '
        Me.itmCopyLine.Name = "itmCopyLine"
        Me.itmCopyLine.Size = New System.Drawing.Size(162, 22)
        Me.itmCopyLine.Text = "Copy line(s)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'itmFind
        '
        Me.itmFind.Name = "itmFind"
        Me.itmFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.itmFind.Size = New System.Drawing.Size(162, 22)
        Me.itmFind.Text = "Find..."
        '
        'itmFindNext
        '
        Me.itmFindNext.Name = "itmFindNext"
        Me.itmFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.itmFindNext.Size = New System.Drawing.Size(162, 22)
        Me.itmFindNext.Text = "Find Next"
        '
        'objStatusBar
        '
        Me.objStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblProcess, Me.objProgressbar})
        Me.objStatusBar.Location = New System.Drawing.Point(0, 401)
        Me.objStatusBar.Name = "objStatusBar"
        Me.objStatusBar.Size = New System.Drawing.Size(804, 22)
        Me.objStatusBar.TabIndex = 1
        Me.objStatusBar.Text = "StatusStrip1"
        '
        'lblProcess
        '
        Me.lblProcess.Name = "lblProcess"
        Me.lblProcess.Size = New System.Drawing.Size(537, 17)
        Me.lblProcess.Spring = True
        Me.lblProcess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'objProgressbar
        '
        Me.objProgressbar.Name = "objProgressbar"
        Me.objProgressbar.Size = New System.Drawing.Size(250, 16)
        Me.objProgressbar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'objListView
        '
        Me.objListView.AllowDrop = True
        Me.objListView.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.objListView.Location = New System.Drawing.Point(12, 40)
        Me.objListView.Name = "objListView"
        Me.objListView.Size = New System.Drawing.Size(688, 313)
        Me.objListView.TabIndex = 2
        Me.objListView.UseCompatibleStateImageBehavior = False
        '
        'frmClaimParser
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(804, 423)
        Me.Controls.Add(Me.objListView)
        Me.Controls.Add(Me.objStatusBar)
        Me.Controls.Add(Me.objMenuBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.objMenuBar
        Me.Name = "frmClaimParser"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Claim File Parser"
        Me.objMenuBar.ResumeLayout(false)
        Me.objMenuBar.PerformLayout
        Me.objStatusBar.ResumeLayout(false)
        Me.objStatusBar.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents objMenuBar As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objStatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents lblProcess As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents objProgressbar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents objListView As System.Windows.Forms.ListView
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmFindNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmCopyLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
End Class
