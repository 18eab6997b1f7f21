<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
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
        GroupBox1 = New GroupBox()
        txtOrganizationID = New TextBox()
        Label3 = New Label()
        cmdTest = New Button()
        Label2 = New Label()
        txtPassword = New TextBox()
        Label1 = New Label()
        txtUserID = New TextBox()
        cmdCancel = New Button()
        cmdSave = New Button()
        Label4 = New Label()
        txtServerUrl = New TextBox()
        GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(txtServerUrl)
        GroupBox1.Controls.Add(Label4)
        GroupBox1.Controls.Add(txtOrganizationID)
        GroupBox1.Controls.Add(Label3)
        GroupBox1.Controls.Add(cmdTest)
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(txtPassword)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Controls.Add(txtUserID)
        GroupBox1.Location = New Point(12, 12)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(283, 156)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "BRIDATOR Credentials (case sensitive)"
        ' 
        ' txtOrganizationID
        ' 
        txtOrganizationID.Location = New Point(117, 24)
        txtOrganizationID.Name = "txtOrganizationID"
        txtOrganizationID.Size = New Size(157, 22)
        txtOrganizationID.TabIndex = 2
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(3, 27)
        Label3.Name = "Label3"
        Label3.Size = New Size(106, 17)
        Label3.TabIndex = 1
        Label3.Text = "Organization ID"
        ' 
        ' cmdTest
        ' 
        cmdTest.Location = New Point(198, 128)
        cmdTest.Name = "cmdTest"
        cmdTest.Size = New Size(75, 23)
        cmdTest.TabIndex = 9
        cmdTest.Text = "Test"
        cmdTest.UseVisualStyleBackColor = True
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(3, 105)
        Label2.Name = "Label2"
        Label2.Size = New Size(69, 17)
        Label2.TabIndex = 7
        Label2.Text = "Password"
        ' 
        ' txtPassword
        ' 
        txtPassword.Location = New Point(117, 102)
        txtPassword.Name = "txtPassword"
        txtPassword.PasswordChar = "*"c
        txtPassword.Size = New Size(157, 22)
        txtPassword.TabIndex = 8
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(3, 79)
        Label1.Name = "Label1"
        Label1.Size = New Size(60, 17)
        Label1.TabIndex = 5
        Label1.Text = "Login ID"
        ' 
        ' txtUserID
        ' 
        txtUserID.Location = New Point(117, 76)
        txtUserID.Name = "txtUserID"
        txtUserID.Size = New Size(157, 22)
        txtUserID.TabIndex = 6
        ' 
        ' cmdCancel
        ' 
        cmdCancel.Location = New Point(139, 183)
        cmdCancel.Name = "cmdCancel"
        cmdCancel.Size = New Size(75, 23)
        cmdCancel.TabIndex = 11
        cmdCancel.Text = "Cancel"
        cmdCancel.UseVisualStyleBackColor = True
        ' 
        ' cmdSave
        ' 
        cmdSave.Location = New Point(220, 183)
        cmdSave.Name = "cmdSave"
        cmdSave.Size = New Size(75, 23)
        cmdSave.TabIndex = 10
        cmdSave.Text = "Save"
        cmdSave.UseVisualStyleBackColor = True
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(3, 53)
        Label4.Name = "Label4"
        Label4.Size = New Size(72, 17)
        Label4.TabIndex = 3
        Label4.Text = "Server Url"
        ' 
        ' txtServerUrl
        ' 
        txtServerUrl.Location = New Point(117, 50)
        txtServerUrl.Name = "TextBox1"
        txtServerUrl.Size = New Size(157, 22)
        txtServerUrl.TabIndex = 4
        ' 
        ' frmSetup
        ' 
        AutoScaleMode = AutoScaleMode.None
        ClientSize = New Size(306, 221)
        ControlBox = False
        Controls.Add(cmdCancel)
        Controls.Add(cmdSave)
        Controls.Add(GroupBox1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmSetup"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Setup"
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtUserID As TextBox
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdTest As Button
    Friend WithEvents txtOrganizationID As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents txtServerUrl As TextBox
    Friend WithEvents Label4 As Label

End Class
