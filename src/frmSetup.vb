' A setup dialog edits the server URL, organization ID, user ID and password for one of three
' login sets. The caller picks the set through SetClearingHouse before the form is shown. Load
' copies the matching shared settings into the text boxes and decrypts the stored password. Save
' checks the input, encrypts the password, updates the same shared variables and writes them to
' the matching INI section. blnDidCancel tells the caller whether the dialog ended by Save or
' Cancel.
Imports ITSLibrary.Encrypt
Imports ITSLibrary.Enum

Public Class frmSetup
    ''' <summary>
    ''' Any value other than the two portal-specific ones selects the default set in both Load and
    ''' Save.
    ''' </summary>
    Private clearingHouseSubmitTo As SubmitTo = Nothing
    ''' <summary>
    ''' Must run before the form loads, because Load reads this field to choose the title, the
    ''' values and whether the test button shows.
    ''' </summary>
    Public Sub SetClearingHouse(clearingHouse As SubmitTo)
        clearingHouseSubmitTo = clearingHouse
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        blnDidCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the user ID and password are required, and Trim makes whitespace-only input count as
    ''' empty, so the server URL and organization ID may be saved blank.
    ''' </summary>
    Function CanSave() As Boolean
        If Trim(txtUserID.Text) = "" Then
            MsgBox("Missing user id!", MsgBoxStyle.Exclamation)
            Return False
        ElseIf Trim(txtPassword.Text) = "" Then
            MsgBox("Missing password!", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Not CanSave() Then Return
        If clearingHouseSubmitTo = SubmitTo.DentalXChange Then
            strDXCServerUrl = txtServerUrl.Text
            strDXCOrganizationID = txtOrganizationID.Text
            strDXCUserID = txtUserID.Text
            ' The shared variable and the INI file both get the encrypted form, never the typed
            ' text, so Load must decrypt whatever it reads back.
            strDXCPassword = MachineSpecificEncrypt(txtPassword.Text)
            objMyINI.WriteString("SECURITY_DXC", "SERVER_URL", strDXCServerUrl)
            objMyINI.WriteString("SECURITY_DXC", "ORGANIZATION_ID", strDXCOrganizationID)
            objMyINI.WriteString("SECURITY_DXC", "USER_ID", strDXCUserID)
            objMyINI.WriteString("SECURITY_DXC", "PASSWORD", strDXCPassword)
        ElseIf clearingHouseSubmitTo = SubmitTo.DxcPortal Then
            strDXCPortalServerUrl = txtServerUrl.Text
            strDXCPortalOrganizationID = txtOrganizationID.Text
            strDXCPortalUserID = txtUserID.Text
            strDXCPortalPassword = MachineSpecificEncrypt(txtPassword.Text)
            objMyINI.WriteString("SECURITY_DXCPORTAL", "SERVER_URL", strDXCPortalServerUrl)
            objMyINI.WriteString("SECURITY_DXCPORTAL", "ORGANIZATION_ID", strDXCPortalOrganizationID)
            objMyINI.WriteString("SECURITY_DXCPORTAL", "USER_ID", strDXCPortalUserID)
            objMyINI.WriteString("SECURITY_DXCPORTAL", "PASSWORD", strDXCPortalPassword)
        Else
            strServerUrl = txtServerUrl.Text
            strOrganizationID = txtOrganizationID.Text
            strUserID = txtUserID.Text
            strPassword = MachineSpecificEncrypt(txtPassword.Text)
            objMyINI.WriteString("SECURITY", "SERVER_URL", strServerUrl)
            objMyINI.WriteString("SECURITY", "ORGANIZATION_ID", strOrganizationID)
            objMyINI.WriteString("SECURITY", "USER_ID", strUserID)
            objMyINI.WriteString("SECURITY", "PASSWORD", strPassword)
        End If
        ' This is reached only after every value is written, so the caller sees False only for a
        ' completed save.
        blnDidCancel = False
        Me.Close()
    End Sub

    Private Sub frmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AutoScaleMode = intScaleMode
        ' Untyped, so it is an Object and the Length and decrypt calls below are late-bound.
        Dim storedPassword
        If clearingHouseSubmitTo = SubmitTo.DentalXChange Then
            Me.Text = "Setup for DentalXChange"
            txtServerUrl.Text = strDXCServerUrl
            txtOrganizationID.Text = strDXCOrganizationID
            txtUserID.Text = strDXCUserID
            storedPassword = strDXCPassword
            ' No need for testing here
            cmdTest.Hide()
        ElseIf clearingHouseSubmitTo = SubmitTo.DxcPortal Then
            Me.Text = "Setup for DentalXChange Portal"
            txtServerUrl.Text = strDXCPortalServerUrl
            txtOrganizationID.Text = strDXCPortalOrganizationID
            txtUserID.Text = strDXCPortalUserID
            storedPassword = strDXCPortalPassword
            cmdTest.Hide()
        Else
            Me.Text = "Setup for Change Healthcare"
            txtServerUrl.Text = strServerUrl
            txtOrganizationID.Text = strOrganizationID
            txtUserID.Text = strUserID
            storedPassword = strPassword
            ' The one form serves every login, so the button hidden for another one comes back.
            cmdTest.Show()
        End If
        ' An empty stored password skips decryption and leaves the field blank.
        If storedPassword.Length > 0 Then
            Try
                storedPassword = MachineSpecificDecrypt(storedPassword)
            Catch ex As Exception
                ' Clearing the field makes the user type the password again, and the next save
                ' stores it freshly encrypted.
                MsgBox("Could not decrypt existing password, please enter the password again", MsgBoxStyle.Information)
                storedPassword = ""
            End Try
        End If
        txtPassword.Text = storedPassword
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        If (Trim(txtUserID.Text) = "") Or (Trim(txtPassword.Text) = "") Then
            MsgBox("Please enter both the user id and password before testing!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Checks the values typed in the form, not the saved ones, so a login can be tried before
        ' saving.
        modITSCommunicator.ValidatePassword(txtUserID.Text, txtPassword.Text)
    End Sub
End Class
