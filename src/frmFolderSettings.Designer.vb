<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFolderSettings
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdTempFiles = New System.Windows.Forms.Button()
        Me.cmdTransmittedFiles = New System.Windows.Forms.Button()
        Me.cmdReceivedFiles = New System.Windows.Forms.Button()
        Me.cmdArchiveFiles = New System.Windows.Forms.Button()
        Me.cmdLogFiles = New System.Windows.Forms.Button()
        Me.cmdRemittanceFiles = New System.Windows.Forms.Button()
        Me.cmdReportFiles = New System.Windows.Forms.Button()
        Me.cmdUploadFiles = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTempFolder = New System.Windows.Forms.TextBox()
        Me.txtTransmittedFolder = New System.Windows.Forms.TextBox()
        Me.txtReceivedFolder = New System.Windows.Forms.TextBox()
        Me.txtArchiveFolder = New System.Windows.Forms.TextBox()
        Me.txtLogsFolder = New System.Windows.Forms.TextBox()
        Me.txtRemittanceFolder = New System.Windows.Forms.TextBox()
        Me.txtReportsFolder = New System.Windows.Forms.TextBox()
        Me.txtUploadsFolder = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSelectRoot = New System.Windows.Forms.Button()
        Me.txt7ZIPExe = New System.Windows.Forms.TextBox()
        Me.cmd7ZIPEXE = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmd7ZIPEXE)
        Me.GroupBox2.Controls.Add(Me.txt7ZIPExe)
        Me.GroupBox2.Controls.Add(Me.cmdTempFiles)
        Me.GroupBox2.Controls.Add(Me.cmdTransmittedFiles)
        Me.GroupBox2.Controls.Add(Me.cmdReceivedFiles)
        Me.GroupBox2.Controls.Add(Me.cmdArchiveFiles)
        Me.GroupBox2.Controls.Add(Me.cmdLogFiles)
        Me.GroupBox2.Controls.Add(Me.cmdRemittanceFiles)
        Me.GroupBox2.Controls.Add(Me.cmdReportFiles)
        Me.GroupBox2.Controls.Add(Me.cmdUploadFiles)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtTempFolder)
        Me.GroupBox2.Controls.Add(Me.txtTransmittedFolder)
        Me.GroupBox2.Controls.Add(Me.txtReceivedFolder)
        Me.GroupBox2.Controls.Add(Me.txtArchiveFolder)
        Me.GroupBox2.Controls.Add(Me.txtLogsFolder)
        Me.GroupBox2.Controls.Add(Me.txtRemittanceFolder)
        Me.GroupBox2.Controls.Add(Me.txtReportsFolder)
        Me.GroupBox2.Controls.Add(Me.txtUploadsFolder)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(703, 263)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Folder Structure"
        '
        'cmdTempFiles
        '
        Me.cmdTempFiles.Location = New System.Drawing.Point(672, 151)
        Me.cmdTempFiles.Name = "cmdTempFiles"
        Me.cmdTempFiles.Size = New System.Drawing.Size(25, 22)
        Me.cmdTempFiles.TabIndex = 30
        Me.cmdTempFiles.TabStop = False
        Me.cmdTempFiles.Text = "..."
        Me.cmdTempFiles.UseVisualStyleBackColor = True
        '
        'cmdTransmittedFiles
        '
        Me.cmdTransmittedFiles.Location = New System.Drawing.Point(672, 179)
        Me.cmdTransmittedFiles.Name = "cmdTransmittedFiles"
        Me.cmdTransmittedFiles.Size = New System.Drawing.Size(25, 22)
        Me.cmdTransmittedFiles.TabIndex = 25
        Me.cmdTransmittedFiles.TabStop = False
        Me.cmdTransmittedFiles.Text = "..."
        Me.cmdTransmittedFiles.UseVisualStyleBackColor = True
        '
        'cmdReceivedFiles
        '
        Me.cmdReceivedFiles.Location = New System.Drawing.Point(672, 71)
        Me.cmdReceivedFiles.Name = "cmdReceivedFiles"
        Me.cmdReceivedFiles.Size = New System.Drawing.Size(25, 22)
        Me.cmdReceivedFiles.TabIndex = 25
        Me.cmdReceivedFiles.TabStop = False
        Me.cmdReceivedFiles.Text = "..."
        Me.cmdReceivedFiles.UseVisualStyleBackColor = True
        '
        'cmdArchiveFiles
        '
        Me.cmdArchiveFiles.Location = New System.Drawing.Point(672, 19)
        Me.cmdArchiveFiles.Name = "cmdArchiveFiles"
        Me.cmdArchiveFiles.Size = New System.Drawing.Size(25, 22)
        Me.cmdArchiveFiles.TabIndex = 29
        Me.cmdArchiveFiles.TabStop = False
        Me.cmdArchiveFiles.Text = "..."
        Me.cmdArchiveFiles.UseVisualStyleBackColor = True
        '
        'cmdLogFiles
        '
        Me.cmdLogFiles.Location = New System.Drawing.Point(672, 45)
        Me.cmdLogFiles.Name = "cmdLogFiles"
        Me.cmdLogFiles.Size = New System.Drawing.Size(25, 22)
        Me.cmdLogFiles.TabIndex = 28
        Me.cmdLogFiles.TabStop = False
        Me.cmdLogFiles.Text = "..."
        Me.cmdLogFiles.UseVisualStyleBackColor = True
        '
        'cmdRemittanceFiles
        '
        Me.cmdRemittanceFiles.Location = New System.Drawing.Point(672, 97)
        Me.cmdRemittanceFiles.Name = "cmdRemittanceFiles"
        Me.cmdRemittanceFiles.Size = New System.Drawing.Size(25, 22)
        Me.cmdRemittanceFiles.TabIndex = 27
        Me.cmdRemittanceFiles.TabStop = False
        Me.cmdRemittanceFiles.Text = "..."
        Me.cmdRemittanceFiles.UseVisualStyleBackColor = True
        '
        'cmdReportFiles
        '
        Me.cmdReportFiles.Location = New System.Drawing.Point(672, 123)
        Me.cmdReportFiles.Name = "cmdReportFiles"
        Me.cmdReportFiles.Size = New System.Drawing.Size(25, 22)
        Me.cmdReportFiles.TabIndex = 26
        Me.cmdReportFiles.TabStop = False
        Me.cmdReportFiles.Text = "..."
        Me.cmdReportFiles.UseVisualStyleBackColor = True
        '
        'cmdUploadFiles
        '
        Me.cmdUploadFiles.Location = New System.Drawing.Point(672, 203)
        Me.cmdUploadFiles.Name = "cmdUploadFiles"
        Me.cmdUploadFiles.Size = New System.Drawing.Size(25, 22)
        Me.cmdUploadFiles.TabIndex = 25
        Me.cmdUploadFiles.TabStop = False
        Me.cmdUploadFiles.Text = "..."
        Me.cmdUploadFiles.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 154)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Temp files folder"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 182)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Transmitted files folder"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Received files folder"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Archive files folder"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Log files folder"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Remittance files folder"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Report files folder"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 208)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Upload files folder"
        '
        'txtTempFolder
        '
        Me.txtTempFolder.Location = New System.Drawing.Point(131, 151)
        Me.txtTempFolder.Name = "txtTempFolder"
        Me.txtTempFolder.Size = New System.Drawing.Size(535, 20)
        Me.txtTempFolder.TabIndex = 5
        '
        'txtTransmittedFolder
        '
        Me.txtTransmittedFolder.Location = New System.Drawing.Point(131, 179)
        Me.txtTransmittedFolder.Name = "txtTransmittedFolder"
        Me.txtTransmittedFolder.Size = New System.Drawing.Size(535, 20)
        Me.txtTransmittedFolder.TabIndex = 6
        '
        'txtReceivedFolder
        '
        Me.txtReceivedFolder.Location = New System.Drawing.Point(131, 73)
        Me.txtReceivedFolder.Name = "txtReceivedFolder"
        Me.txtReceivedFolder.Size = New System.Drawing.Size(535, 20)
        Me.txtReceivedFolder.TabIndex = 2
        '
        'txtArchiveFolder
        '
        Me.txtArchiveFolder.Location = New System.Drawing.Point(131, 21)
        Me.txtArchiveFolder.Name = "txtArchiveFolder"
        Me.txtArchiveFolder.Size = New System.Drawing.Size(535, 20)
        Me.txtArchiveFolder.TabIndex = 0
        '
        'txtLogsFolder
        '
        Me.txtLogsFolder.Location = New System.Drawing.Point(131, 47)
        Me.txtLogsFolder.Name = "txtLogsFolder"
        Me.txtLogsFolder.Size = New System.Drawing.Size(535, 20)
        Me.txtLogsFolder.TabIndex = 1
        '
        'txtRemittanceFolder
        '
        Me.txtRemittanceFolder.Location = New System.Drawing.Point(131, 99)
        Me.txtRemittanceFolder.Name = "txtRemittanceFolder"
        Me.txtRemittanceFolder.Size = New System.Drawing.Size(535, 20)
        Me.txtRemittanceFolder.TabIndex = 3
        '
        'txtReportsFolder
        '
        Me.txtReportsFolder.Location = New System.Drawing.Point(131, 125)
        Me.txtReportsFolder.Name = "txtReportsFolder"
        Me.txtReportsFolder.Size = New System.Drawing.Size(535, 20)
        Me.txtReportsFolder.TabIndex = 4
        '
        'txtUploadsFolder
        '
        Me.txtUploadsFolder.Location = New System.Drawing.Point(131, 205)
        Me.txtUploadsFolder.Name = "txtUploadsFolder"
        Me.txtUploadsFolder.Size = New System.Drawing.Size(535, 20)
        Me.txtUploadsFolder.TabIndex = 7
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(640, 278)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(559, 278)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 25)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdSelectRoot
        '
        Me.cmdSelectRoot.Location = New System.Drawing.Point(11, 278)
        Me.cmdSelectRoot.Name = "cmdSelectRoot"
        Me.cmdSelectRoot.Size = New System.Drawing.Size(122, 25)
        Me.cmdSelectRoot.TabIndex = 25
        Me.cmdSelectRoot.Text = "Select Base Folder"
        Me.cmdSelectRoot.UseVisualStyleBackColor = True
        '
        'txt7ZIPExe
        '
        Me.txt7ZIPExe.Location = New System.Drawing.Point(131, 231)
        Me.txt7ZIPExe.Name = "txt7ZIPExe"
        Me.txt7ZIPExe.Size = New System.Drawing.Size(535, 20)
        Me.txt7ZIPExe.TabIndex = 31
        '
        'cmd7ZIPEXE
        '
        Me.cmd7ZIPEXE.Location = New System.Drawing.Point(672, 229)
        Me.cmd7ZIPEXE.Name = "cmd7ZIPEXE"
        Me.cmd7ZIPEXE.Size = New System.Drawing.Size(25, 22)
        Me.cmd7ZIPEXE.TabIndex = 32
        Me.cmd7ZIPEXE.TabStop = False
        Me.cmd7ZIPEXE.Text = "..."
        Me.cmd7ZIPEXE.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 234)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "7ZIP Executable"
        '
        'frmFolderSettings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(727, 310)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdSelectRoot)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmFolderSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmFolderSettings"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTempFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtTransmittedFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtReceivedFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtArchiveFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtLogsFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtRemittanceFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtReportsFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtUploadsFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cmdTempFiles As System.Windows.Forms.Button
    Friend WithEvents cmdTransmittedFiles As System.Windows.Forms.Button
    Friend WithEvents cmdReceivedFiles As System.Windows.Forms.Button
    Friend WithEvents cmdArchiveFiles As System.Windows.Forms.Button
    Friend WithEvents cmdLogFiles As System.Windows.Forms.Button
    Friend WithEvents cmdRemittanceFiles As System.Windows.Forms.Button
    Friend WithEvents cmdReportFiles As System.Windows.Forms.Button
    Friend WithEvents cmdUploadFiles As System.Windows.Forms.Button
    Friend WithEvents cmdSelectRoot As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmd7ZIPEXE As System.Windows.Forms.Button
    Friend WithEvents txt7ZIPExe As System.Windows.Forms.TextBox
End Class
