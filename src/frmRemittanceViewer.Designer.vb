<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemittanceViewer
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
        Me.cmdLoad = New System.Windows.Forms.Button()
        Me.lstPayments = New System.Windows.Forms.ListView()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lstPatients = New System.Windows.Forms.ListView()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmdFindAgain = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdLoad
        '
        Me.cmdLoad.Location = New System.Drawing.Point(710, 377)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(75, 23)
        Me.cmdLoad.TabIndex = 1
        Me.cmdLoad.Text = "Load"
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'lstPayments
        '
        Me.lstPayments.Location = New System.Drawing.Point(546, 12)
        Me.lstPayments.Name = "lstPayments"
        Me.lstPayments.Size = New System.Drawing.Size(320, 355)
        Me.lstPayments.TabIndex = 2
        Me.lstPayments.UseCompatibleStateImageBehavior = False
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(791, 377)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 23)
        Me.cmdExit.TabIndex = 3
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'lstPatients
        '
        Me.lstPatients.HideSelection = False
        Me.lstPatients.Location = New System.Drawing.Point(12, 12)
        Me.lstPatients.Name = "lstPatients"
        Me.lstPatients.Size = New System.Drawing.Size(528, 355)
        Me.lstPatients.TabIndex = 4
        Me.lstPatients.UseCompatibleStateImageBehavior = False
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(12, 377)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(75, 23)
        Me.cmdTest.TabIndex = 5
        Me.cmdTest.Text = "Test"
        Me.cmdTest.UseVisualStyleBackColor = True
        Me.cmdTest.Visible = False
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(384, 377)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(75, 23)
        Me.cmdFind.TabIndex = 6
        Me.cmdFind.Text = "Find"
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'cmdFindAgain
        '
        Me.cmdFindAgain.Location = New System.Drawing.Point(465, 377)
        Me.cmdFindAgain.Name = "cmdFindAgain"
        Me.cmdFindAgain.Size = New System.Drawing.Size(75, 23)
        Me.cmdFindAgain.TabIndex = 7
        Me.cmdFindAgain.Text = "Find Again"
        Me.cmdFindAgain.UseVisualStyleBackColor = True
        '
        'frmRemittanceViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(873, 412)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdFindAgain)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.lstPatients)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.lstPayments)
        Me.Controls.Add(Me.cmdLoad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmRemittanceViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Remittance Viewer"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents lstPayments As System.Windows.Forms.ListView
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lstPatients As System.Windows.Forms.ListView
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdFindAgain As System.Windows.Forms.Button
End Class
