Imports ITSLibrary
Imports ITSLibrary.Enum

''' <summary>
''' Main window: keeps settings in the INI, refreshes the upload-folder file list, and runs one
''' processing pass (reports, claims, remittances, responses) while the controls are disabled. Combo
''' indexes are used directly as SubmitTo values, so the combo item order must match that enum.
''' </summary>
Public Class frmMain

  Private isProcessing As Boolean = False
  Private isFormLoaded As Boolean = False

  Private intFileNum As Integer = 0

  Private strLastFolder As String = ""

  Private submitToDental As SubmitTo = SubmitTo.DentalXChange
  Private submitToMedical As SubmitTo = SubmitTo.DentalXChange

  Private Sub frmMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    If Not isFormLoaded Then
      isFormLoaded = True
    End If

    ' Credentials are read again on every activation, so values saved in the setup dialog take
    ' effect once the main window regains focus.
    frmMain_ReadCHCSystemCredentials()
    frmMain_ReadDXCSystemCredentials()
    frmMain_ReadDXCPortalSystemCredentials()
  End Sub

  Public Function frmMain_ValidateCHCSystemCredentials() As Boolean
    frmMain_ReadCHCSystemCredentials()
    ' The setup dialog opens when any of the four values is empty. The function returns False only
    ' if blnDidCancel is set afterwards; what was entered is not checked again here.
    If (strServerUrl = "" Or strOrganizationID = "" Or strUserID = "" Or strPassword = "") Then
      Me.Show()
      MsgBox("You must first enter ITS Credentials before using the program!", vbExclamation)
      frmSetup.SetClearingHouse(SubmitTo.ChangeHealthcare)
      frmSetup.ShowDialog()
      If blnDidCancel Then
        Return False
      End If
    End If
    Return True
  End Function

  Public Function frmMain_ValidateDXCSystemCredentials() As Boolean
    frmMain_ReadDXCSystemCredentials()
    If (strDXCServerUrl = "" Or strDXCOrganizationID = "" Or strDXCUserID = "" Or strDXCPassword = "") Then
      Me.Show()
      MsgBox("You must first enter ITS Credentials for DentalXChange before using the program!", vbExclamation)
      frmSetup.SetClearingHouse(SubmitTo.DentalXChange)
      frmSetup.ShowDialog()
      If blnDidCancel Then
        Return False
      End If
    End If
    Return True
  End Function

  Public Function frmMain_ValidateDXCPortalSystemCredentials() As Boolean
    frmMain_ReadDXCPortalSystemCredentials()
    If (strDXCPortalServerUrl = "" Or strDXCPortalOrganizationID = "" Or strDXCPortalUserID = "" Or strDXCPortalPassword = "") Then
      Me.Show()
      MsgBox("You must first enter ITS Credentials for DentalExchange Portal before using the program!", vbExclamation)
      frmSetup.SetClearingHouse(SubmitTo.DentalXChangePortal)
      frmSetup.ShowDialog()
      If blnDidCancel Then
        Return False
      End If
    End If
    Return True
  End Function


  Public Function frmMain_ReadCHCSystemCredentials() As Boolean

    strServerUrl = Trim$(objMyINI.ReadString("SECURITY", "SERVER_URL", ""))
    strOrganizationID = Trim$(objMyINI.ReadString("SECURITY", "ORGANIZATION_ID", ""))
    strUserID = Trim$(objMyINI.ReadString("SECURITY", "USER_ID", ""))
    strPassword = Trim$(objMyINI.ReadString("SECURITY", "PASSWORD", ""))
    ' A password stored with the "_equal_" marker is turned back into "=" and saved. From then on
    ' the INI holds the plain form, so this conversion runs only once.
    If strPassword.Contains("_equal_") Then
      strPassword = strPassword.Replace("_equal_", "=")
      objMyINI.WriteString("SECURITY", "PASSWORD", strPassword)
    End If
    Return True

  End Function

  Public Function frmMain_ReadDXCSystemCredentials() As Boolean

    strDXCServerUrl = Trim$(objMyINI.ReadString("SECURITY_DXC", "SERVER_URL", ""))
    strDXCOrganizationID = Trim$(objMyINI.ReadString("SECURITY_DXC", "ORGANIZATION_ID", ""))
    strDXCUserID = Trim$(objMyINI.ReadString("SECURITY_DXC", "USER_ID", ""))
    strDXCPassword = Trim$(objMyINI.ReadString("SECURITY_DXC", "PASSWORD", ""))
    If strDXCPassword.Contains("_equal_") Then
      strDXCPassword = strDXCPassword.Replace("_equal_", "=")
      objMyINI.WriteString("SECURITY_DXC", "PASSWORD", strDXCPassword)
    End If
    Return True

  End Function

  Public Function frmMain_ReadDXCPortalSystemCredentials() As Boolean

    strDXCPortalServerUrl = Trim$(objMyINI.ReadString("SECURITY_DXCPORTAL", "SERVER_URL", ""))
    strDXCPortalOrganizationID = Trim$(objMyINI.ReadString("SECURITY_DXCPORTAL", "ORGANIZATION_ID", ""))
    strDXCPortalUserID = Trim$(objMyINI.ReadString("SECURITY_DXCPORTAL", "USER_ID", ""))
    strDXCPortalPassword = Trim$(objMyINI.ReadString("SECURITY_DXCPORTAL", "PASSWORD", ""))
    If strDXCPortalPassword.Contains("_equal_") Then
      strDXCPortalPassword = strDXCPortalPassword.Replace("_equal_", "=")
      objMyINI.WriteString("SECURITY_DXCPORTAL", "PASSWORD", strDXCPortalPassword)
    End If
    Return True

  End Function


  Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    ' Every close request is cancelled whether or not processing is running; the window has no
    ' control box.
    If isProcessing Then
      e.Cancel = True
      Exit Sub
    End If

    e.Cancel = True
    Exit Sub

  End Sub

  Private Sub frmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    Dim dlgResult As Long

    'F5 is the form level "refresh" btn
    If e.KeyCode = Keys.F5 Then
      PopulateUploadFileData()
      HandleGhosting()
      Exit Sub
    End If

    'Escape is a "force unlock" btn
    If e.KeyCode = Keys.Escape Then
      If isProcessing Then
        ' Answering Yes only clears isProcessing and re-enables the controls. A submission lock
        ' file stays held until CloseLockFile runs.
        dlgResult = MsgBox("Unlock form, are you sure?", vbQuestion + vbYesNo + vbDefaultButton2, Nothing)
        If dlgResult = vbNo Then
          isProcessing = True
        Else
          isProcessing = False
        End If
        HandleGhosting()
        Exit Sub
      End If
    End If

  End Sub

  Public Sub ValidateApplication(strApplicationName As String, strVersion As String)

    Dim strFileName As String = ""
    Dim strAppVersion As String = ""

    'Check to see that applicaiton exists...
    strFileName = strApplicationFolder & "\" & strApplicationName
    If Not FileIO_FileExists(strFileName) Then
      MsgBox("Unable to locate " & strApplicationName & "!" & vbCrLf & vbCrLf & "Program can not continue!", vbExclamation)
      End
    End If

    'Verify the version....
    strAppVersion = FILEIO_VersionInfo(strFileName)
    ' Exact string comparison: the file's version text must match strVersion character for
    ' character.
    If (strAppVersion <> strVersion) Then
      MsgBox("Incorrect version for " & strApplicationName & "!" & vbCrLf & vbCrLf & "Found : " & strAppVersion & vbCrLf & "Expecting:" & strVersion & vbCrLf & vbCrLf & "Program can not continue!", vbExclamation)
      End
    End If

  End Sub

  Public Function ReadOneFolderSetting(strSetting As String, strDefaultValue As String) As String

    Dim strPath As String = ""

    ' The setting is written back at once, so a missing key is saved with its default path.
    strPath = objMyINI.ReadString("FolderStructure", strSetting, strDefaultValue)
    objMyINI.WriteString("FolderStructure", strSetting, strPath)

    'Check to see if we have a valid folder....
    If Not (FileIO_FolderExists(strPath)) Then
      ' A folder that cannot be created, or that fails the permission test, ends the program
      ' rather than running with it missing.
      If Not FileIO_CreateFolder(strPath) Then
        MsgBox("An error occured while attempting to create the folder!" & vbCrLf & vbCrLf & Err().Description & " (" & Err().Number & ")", vbExclamation)
        End
      End If
    End If

    'Test permission....
    If Not TestPermissions(strPath) Then
      End
    End If

    Return strPath

  End Function


  Public Sub InitializeLinkMenuItem(strKey As String, strDefault As String)

    ' If the URL doesn't exists in the INI file, then build the default for them...
    If objMyINI.ReadString("SETTINGS", strKey, "") = "" Then
      objMyINI.WriteString("SETTINGS", strKey, strDefault)
    End If

  End Sub

  Public Sub InitializeLinks()

    InitializeLinkMenuItem("VISION_SUITE_SITE", "http://access.emdeon.com/")
    InitializeLinkMenuItem("TAXOMONY_CODES", "http://www.wpc-edi.com/reference/codelists/healthcare/health-care-provider-taxonomy-code-set/")
    InitializeLinkMenuItem("PAYER_LIST", "https://www.emdeon.com/payerlists/")
    InitializeLinkMenuItem("PAYER_FORMS", "http://www.emdeon.com/resourcelibrary/")
    InitializeLinkMenuItem("WEB_INTERFACE", "https://its.changehealthcare.com/Webclient/ITSWebClient.aspx")

  End Sub

  ' ******************************************************
  ' Moves the execution path to the application folder...
  '
  Public Sub ChangeDirectory()

    On Error Resume Next

    ChDir(strApplicationFolder)
    If Not Err().Number = 0 Then
      MsgBox("An error occured trying to set root folder!" & vbCrLf & vbCrLf & Err().Description & " (" & Err().Number & ")" & vbCrLf & vbCrLf & "The program can not continue!", vbExclamation)
      End
    End If

  End Sub

  Public Sub UpdateINIFile(strFileName As String)
    Dim strData As String = ""
    If System.IO.File.Exists(strFileName) Then
      strData = System.IO.File.ReadAllText(strFileName)
      ' Only a whole value of -1 or 0 is an old-style flag; 0042 and the like stay as they are.
      strData = System.Text.RegularExpressions.Regex.Replace(strData, "^([^=\r\n]*)=-1(?=\r?$)", "$1=True", System.Text.RegularExpressions.RegexOptions.Multiline)
      strData = System.Text.RegularExpressions.Regex.Replace(strData, "^([^=\r\n]*)=0(?=\r?$)", "$1=False", System.Text.RegularExpressions.RegexOptions.Multiline)
      System.IO.File.WriteAllText(strFileName, strData)
    End If
  End Sub

  ' ******************************************************
  ' The start of the entire program...
  ' Make sure all the critical files that MUST exist on tehe file system
  ' before the program can proceed (and other routines we'll need to prepare everything).
  '
  Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Dim strFileName As String = ""
    Dim intPos As Integer = 0
    Dim blnOk As Boolean = False

    'Build the program header
    Me.Text = Application.ProductName & " - " & Application.ProductVersion

    'Figure out who we are...
    strApplicationFolder = Application.StartupPath

    'The development mode is activated when the app is running from the "~source" folder.
    intPos = InStr(strApplicationFolder, "~source", vbTextCompare)
    If intPos > 0 Then
      ' Cuts off the backslash before "~source" and everything after it. For example,
      ' "C:\Apps\Bridge\~source\bin" gives InStr 16 and Left 14, which is "C:\Apps\Bridge".
      strApplicationFolder = Strings.Left(strApplicationFolder, intPos - 2)
      blnDevelopmentMode = True
    End If

    'Make sure nothing is showing in the process caption area at this point.
    lblProcess.Text = ""

    'Change to the application folder...
    ChangeDirectory()

    'Verify that we have permissions to read/write in the root folder.
    blnOk = TestPermissions(strApplicationFolder)
    ' End stops the process at once; no further Load steps or form events run.
    If Not blnOk Then End

    'Once we have figure out where we should be, we must make certain that the INI file
    'exists and any settings are valid in the INI file, before anything else should run...
    strFileName = strApplicationFolder & "\" & Application.ProductName & ".ini"

    'Check the INI file for "old style" T/F flags and turn them into "new style" Boolean flags
    UpdateINIFile(strFileName)
    objMyINI = New MyINIClass(strFileName)

    'Scale mode has to be REMOVED from the INI file if set to aviod the upgrade problem...
    objMyINI.DeleteEntry("OPTIONS", "SCALE_MODE")

    'This procedure initializes all the "links" on the menu bar that we will use later.
    InitializeLinks()

    ' Every setting below needs objMyINI, so none of them can move above the line that creates it.
    itmOpenInClaimParser.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "OPEN_IN_PARSER", False)

    ' Only 1 (daily) and 2 (weekly) are valid; any other stored value falls back to daily.
    intRemitFolderOption = objMyINI.ReadInteger("OPTIONS", "RemitFolderOption", enumRemitFolderOption.rfoFULLDATE)
    If (intRemitFolderOption < enumRemitFolderOption.rfoFULLDATE Or intRemitFolderOption > enumRemitFolderOption.rfoWEEKLY) Then intRemitFolderOption = enumRemitFolderOption.rfoFULLDATE
    itmRemittanceByDay.Checked = (intRemitFolderOption = enumRemitFolderOption.rfoFULLDATE)
    itmRemittanceByWeek.Checked = (intRemitFolderOption = enumRemitFolderOption.rfoWEEKLY)

    submitToDental = objMyINI.ReadInteger("OPTIONS", "CLEARING_HOUSE_DENTAL", SubmitTo.DentalXChange)
    submitToMedical = objMyINI.ReadInteger("OPTIONS", "CLEARING_HOUSE_MEDICAL", SubmitTo.DentalXChange)
    ' This fires SelectedIndexChanged, which returns early because the form is not yet activated.
    ' Each stored value must be a valid index for its combo: 0 to 2 for dental, 0 to 1 for
    ' medical.
    comboDental.SelectedIndex = submitToDental
    comboMedical.SelectedIndex = submitToMedical

    chkSubmitClaims.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "SUBMIT_CLAIMS", True)

    chkRequestReports.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "REQUEST_REPORTS", True)

    chkRequest835s.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "REQUEST_REMITTANCE", False)

    chkRequest999s.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "REQUEST_RESPONSES", False)

    itmUseMedicalMessageType.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "USE_MEDICAL_MESSAGETYPE", False)
    blnMedicalMessageTypeOnly = itmUseMedicalMessageType.Checked

    itmUseTestServer.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "USE_TEST_SERVER", False)
    useTestServer = itmUseTestServer.Checked

    itmAutoRenameFiles.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "AUTO_RENAME", False)

    itmAutoRefreshFileList.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "AUTO_REFRESH", False)

    'Build a "Multi-User Mode" into the system -
    'If set "true" in the INI then lock on operations such as processing or ERA downloading.
    itmMultiUserMode.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "MULTIUSER_MODE", False)
    ' The value just read is written straight back, so the key appears in the INI with its default
    ' even when it was missing.
    objMyINI.WriteTrueBoolean("OPTIONS", "MULTIUSER_MODE", itmMultiUserMode.Checked)

    'ERA downloads can be disabled from the INI file - check to see if it is set Or missing...
    Dim blnAllowERADownload As Boolean = objMyINI.ReadTrueBoolean("OPTIONS", "ALLOW_ERA_DOWNLOAD", True)
    objMyINI.WriteTrueBoolean("OPTIONS", "ALLOW_ERA_DOWNLOAD", blnAllowERADownload)
    'Downloads are disabled - hide the download option.
    If Not blnAllowERADownload Then
      chkRequest835s.Checked = False
      chkRequest835s.Visible = False
    End If

    'Should we extract NOA reports?
    itmExtractNOAReports.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "ExtractNOAReports", False)
    blnExtractNOAReports = itmExtractNOAReports.Checked

    'Should we convert NPI2EDI code lists?
    itmConvertNPI2EDICode.Checked = objMyINI.ReadTrueBoolean("OPTIONS", "CONVERTNPI2EDICode", False)
    blnConvertNPI2EDICode = itmConvertNPI2EDICode.Checked


    'Before accessing any of the ITS Credentials from the INI file, let us make certain that those entries that we
    'don't expect to see manually modified in the INI file are ok, such as the URL...
    strCustomerIdentifyer = objMyINI.ReadString("IDENTIFICATION", "SCHOOL", "UNKNOWN")
    objMyINI.WriteString("IDENTIFICATION", "SCHOOL", strCustomerIdentifyer)

    itmFixOrderProvider.Visible = True

    itmRemittanceViewer.Visible = blnDevelopmentMode

    'Make sure all the folders that we will need are in place before getting started:
    strArchiveFilesFolder = ReadOneFolderSetting("ArchiveFolder", strApplicationFolder & "\" & "Archive Files")

    strLogFilesFolder = ReadOneFolderSetting("LogsFolder", strApplicationFolder & "\" & "Log Files")

    strReceivedFilesFolder = ReadOneFolderSetting("ReceivedFolder", strApplicationFolder & "\" & "Received Files")

    strRemittanceFilesFolder = ReadOneFolderSetting("RemittanceFolder", strApplicationFolder & "\" & "Remittance Files")

    strReportFilesFolder = ReadOneFolderSetting("ReportsFolder", strApplicationFolder & "\" & "Report Files")

    strTempFilesFolder = ReadOneFolderSetting("TempFolder", strApplicationFolder & "\" & "Temp Files")

    strTransmittedFilesFolder = ReadOneFolderSetting("TransmittedFolder", strApplicationFolder & "\" & "Transmitted Files")

    strUploadFilesFolder = ReadOneFolderSetting("UploadsFolder", strApplicationFolder & "\" & "Upload Files")

    'Where is 7Zip located on the file system, if it EVEN exists?
    str7ZipLocation = objMyINI.ReadString("FolderStructure", "7ZIPLocation", "")
    ' Lookup order: the INI path, then the 32-bit install folder, then the 64-bit one. If none
    ' exists, the location becomes empty. The result is saved so later reads skip the search.
    If Not System.IO.File.Exists(str7ZipLocation) Then str7ZipLocation = "C:\Program Files (x86)\7-Zip\7z.exe"
    If Not System.IO.File.Exists(str7ZipLocation) Then str7ZipLocation = "C:\Program Files\7-Zip\7z.exe"
    'We didn't find any version of 7Zip on the file system, so set the 7Zip Location to empty.
    If Not System.IO.File.Exists(str7ZipLocation) Then str7ZipLocation = ""
    objMyINI.WriteString("FolderStructure", "7ZIPLocation", str7ZipLocation)

    'Modify the form OPTION to handle 7ZIP not existing on our local file system.
    If (str7ZipLocation = "") Then chkRequest835s.Checked = False

    'Build a log file name for the day.
    Dim strPath As String = TodaysTargetFolder(strLogFilesFolder)
    Dim strDelimiter As String = "\LogFile-"
    Dim dtToday As Date = Now()
    dtToday = dtToday.Date()
    ' One log file per calendar day: LogFile- followed by an eight-digit yyyyMMdd stamp.
    strLogFileName = strPath & strDelimiter & dtToday.ToString("yyyyMMdd") & ".txt"

    'Make sure that 7Zip exists on the system - if missing, disable the ERA download option on the form.
    If Not (System.IO.File.Exists(str7ZipLocation)) Then chkRequest835s.Checked = False

    HandleGhosting()

    ' This reloads all four checkboxes from the INI and enables them. Any Checked state set
    ' earlier in Load is replaced by the stored values, but ERA stays off where it was turned off.
    HandleClearingHouseChange()

    objUploadFilesTimer.Interval = 1000
    objUploadFilesTimer.Enabled = itmAutoRefreshFileList.Checked
    ' Calling the tick directly fills the file list once at startup, whatever the auto-refresh
    ' setting.
    objUploadFilesTimer_Tick(Nothing, Nothing)

  End Sub

  ' ******************************************************
  ' "Ghost" the form when form has been front-loaded with attributes.
  ' Example: If the chkSubmitClaims.Checked is false, then cmdProcess should be disabled...


  Sub HandleGhosting()

    ' Process is disabled when none of the four actions is ticked, and also while a run is in
    ' progress. Menus and checkboxes follow isProcessing alone.
    cmdProcess.Enabled = True

    If chkSubmitClaims.Checked = False And chkRequestReports.Checked = False And chkRequest835s.Checked = False And chkRequest999s.Checked = False Then
      cmdProcess.Enabled = False
    End If

    If isProcessing Then
      cmdProcess.Enabled = False
    End If

    mnuFile.Enabled = (Not isProcessing)
    mnuFolders.Enabled = (Not isProcessing)
    mnuTools.Enabled = (Not isProcessing)
    mnuView.Enabled = (Not isProcessing)
    mnuOptions.Enabled = (Not isProcessing)
    mnuLinks.Enabled = (Not isProcessing)
    mnuHelp.Enabled = (Not isProcessing)

    chkSubmitClaims.Enabled = (Not isProcessing)
    chkRequestReports.Enabled = (Not isProcessing)
    chkRequest835s.Enabled = (Not isProcessing)
    chkRequest999s.Enabled = (Not isProcessing)

  End Sub


  ' ******************************************************
  ' This will enable us to setup that part of the system...
  '
  Private Sub itmCHCSetup_Click(sender As Object, e As EventArgs) Handles itmCHCSetup.Click

    'Tell the setup form to load in the stored CHC credentails...
    frmSetup.SetClearingHouse(SubmitTo.ChangeHealthcare)

    'Show the form...
    frmSetup.ShowDialog()

  End Sub

  ' ******************************************************
  ' This will enable us to setup that part of the system...
  '
  Private Sub itmDXCSetup_Click(sender As Object, e As EventArgs) Handles itmDXCSetup.Click

    'Tell the setup form to load in the stored DXC credentails...
    frmSetup.SetClearingHouse(SubmitTo.DentalXChange)

    'Show the form...
    frmSetup.ShowDialog()

  End Sub

  ' ******************************************************
  ' This will enable us to setup that part of the system...
  '
  Private Sub itmDXCPortalSetup_Click(sender As Object, e As EventArgs) Handles itmDXCPortalSetup.Click

    'Tell the setup form to load in the stored DXC Portal credentails...
    frmSetup.SetClearingHouse(SubmitTo.DentalXChangePortal)

    'Show the form...
    frmSetup.ShowDialog()

  End Sub

  Private Sub chkSubmitClaims_Click(sender As Object, e As EventArgs) Handles chkSubmitClaims.Click

    objMyINI.WriteBoolean("OPTIONS", "SUBMIT_CLAIMS", chkSubmitClaims.Checked)
    HandleGhosting()

  End Sub

  Private Sub chkRequestReports_Click(sender As Object, e As EventArgs) Handles chkRequestReports.Click

    objMyINI.WriteBoolean("OPTIONS", "REQUEST_REPORTS", chkRequestReports.Checked)
    HandleGhosting()

  End Sub

  Private Sub chkRequest835s_Click(sender As Object, e As EventArgs) Handles chkRequest835s.Click
    Dim msg As String = ""

    ' Display enrollment notice only if checked was triggered, cancelled if enrolment is required but not confirmed.
    If chkRequest835s.Checked Then
      ' Click fires after the box has toggled, so Checked = True here means the user just ticked
      ' it. It is unticked first and ticked again only after confirmation.
      chkRequest835s.Checked = False

      msg = ""
      ' Index 0 is the first clearing house in both combos. The enrollment prompt applies when
      ' either claim type uses it.
      If (comboDental.SelectedIndex = 0 Or comboMedical.SelectedIndex = 0) Then
        msg = msg &
            "Before you can download electronic remittance reports, you must first register for the service with " &
            GetDentalSubmissionPartnerName(SubmitTo.ChangeHealthcare) & "."
        msg = msg & vbCrLf & vbCrLf
        msg = msg &
            "If you're already registered, click Ok to proceed."
        msg = msg & vbCrLf & vbCrLf
        msg = msg &
            "For more information regarding this service; please contact the axiUm technical support department."
        If MsgBox(msg, vbInformation Or vbOKCancel Or vbDefaultButton2) = vbOK Then
          If comboDental.SelectedIndex = 0 And Not System.IO.File.Exists(str7ZipLocation) Then
            MsgBox("Unable to locate the 7ZIP Program - Download of ERA files is not permitted!" & vbCrLf & vbCrLf & str7ZipLocation, vbExclamation)
            ' Leaving here skips the INI write, so the stored REQUEST_REMITTANCE value keeps its
            ' earlier state.
            Exit Sub
          End If
          chkRequest835s.Checked = True
        End If
      Else
        chkRequest835s.Checked = True
      End If
    End If
    objMyINI.WriteBoolean("OPTIONS", "REQUEST_REMITTANCE", chkRequest835s.Checked)
    HandleGhosting()

  End Sub

  Private Sub chkRequest999s_Click(sender As Object, e As EventArgs) Handles chkRequest999s.Click

    objMyINI.WriteBoolean("OPTIONS", "REQUEST_RESPONSES", chkRequest999s.Checked)
    HandleGhosting()

  End Sub

  ' ******************************************************
  ' There is a file named "LockFile.txt" at the root level of the system.
  ' A time in which the user can not cancel if they hit cancel an a continue mount same action will occur until the command is accepeted...
  ' There is a Three (3) counter which users will approach the prompt A+ IF the counter gets past 3 the system
  ' will inform the user unable to obtain system lock meaning another user is performing an actiion in the application...
  ' Example: Retriving your System Reports from XI6 will lock the application until retriving request is complete...
  Public Function OpenLockFile() As Boolean
    Dim intCounter As Integer = 0
    Dim dlgResult As Long = 0
    Dim strText As String = ""
    Dim intError As Long = 0

    strText = Me.Text

    Do
      Err().Clear()
      On Error Resume Next
      ' intFileNum is a class field so that CloseLockFile releases this exact handle.
      intFileNum = FreeFile()
      ' LockReadWrite sharing makes a second copy's FileOpen fail while this handle is open. That
      ' error is the only sign that another user holds the submission lock.
      FileOpen(intFileNum, strApplicationFolder & "\LockFile.txt", OpenMode.Binary, OpenAccess.Default, OpenShare.LockReadWrite)
      Lock(intFileNum)
      intError = Err.Number
      If intError Then
        ' The failed try's handle is closed, so the next try can open the file again.
        FileClose(intFileNum)
        intCounter = intCounter + 1
        ' The countdown reads 3, 2, 1 over the failed attempts, since the first failure sets
        ' intCounter to 1.
        lblProcess.Text = "Obtaining submission lock (" & CStr(4 - intCounter) & "), please wait..."
        lblProcess.Refresh()
        ' Attempts are 5 seconds apart, so the user is asked after about 15 seconds. Answering OK
        ' resets the counter and starts another three tries; only Cancel gives up and returns
        ' False.
        Wait(5)
        Me.Text = strText
        If intCounter = 3 Then
          lblProcess.Text = ""
          ShowProcess("Unable to obtain submission lock!")
          intCounter = 0
          dlgResult = MsgBox("Unable to obtain submission lock in order to submit claims." & vbCrLf & vbCrLf & "This generally means that someone else is in the middle of submitting claims and you will have to wait until they are finished." & vbCrLf & vbCrLf & "If you feel you've received this message in error, please close all copies of the ITS Bridge and try again.", vbInformation Or vbOKCancel Or vbDefaultButton2)
          If dlgResult = vbCancel Then Return False
        End If
      End If
    Loop Until intError = 0

    lblProcess.Text = ""

    Return True

  End Function

  ' ******************************************************
  ' Releases the lock on the file named "LockFile.txt" at the root level of the system.
  '
  Public Function CloseLockFile()

    On Error Resume Next

    ' Errors are ignored here, so this is harmless when no lock was opened or the handle is
    ' already closed.
    Unlock(intFileNum)
    FileClose(intFileNum)

    lblProcess.Text = ""

    Return True

  End Function

  ' ******************************************************
  ' Handles the event when the process button is clicked on.
  '
  Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click

    'Make sure there IS something to send
    If (lstFileList.Items.Count = 0 And chkSubmitClaims.Checked = True And chkRequestReports.Checked = False And chkRequest835s.Checked = False And chkRequest999s.Checked = False) Then
      MsgBox("There are no claims to send, cannot proceed.", vbExclamation)
      Exit Sub
    End If

    Dim strSourceFileName As String = ""
    Dim intLoop As Integer = 0

    Dim strDidWhat As String = ""

    Dim intTotalClaimFilesCount As Integer = 0
    Dim intUnknownCount As Integer = MyVal(lblUnknownCount.Text)

    Dim dlgResult As Long

    'Blank out the process badge.
    lblProcess.Text = ""

    'Before we start processing, make sure the user really wants to submit claims and/or request reports...
    strDidWhat = ""
    'REQUEST EOB REPORTS
    If chkRequestReports.Checked = True Then
      ' "[and]" marks the join before the newest item. Each later item turns earlier marks into
      ' commas, and the last one becomes "and". For example, reports, claims and ERA give "Request
      ' EOB Reports, Submit Claims and Request ERA Reports."
      If strDidWhat <> "" Then strDidWhat = strDidWhat & " [and] "
      strDidWhat = strDidWhat & "Request EOB Reports"
    End If
    ' The counters are reset here so the closing message counts only this run.
    intERAReports = 0
    intEOBReports = 0
    intReceiptReports = 0
    intNOAReportCount = 0

    'SUBMIT CLAIMS
    'Type issue... MyVal returns a Dbl, but ints are needed here...
    intTotalClaimFilesCount = MyVal(lblMedicalCount.Text) + MyVal(lblDentalCount.Text)
    If (intTotalClaimFilesCount > 0 And chkSubmitClaims.Checked = True) Then
      strDidWhat = Replace(strDidWhat, "[and]", ",", 1, -1, CompareMethod.Text)
      If strDidWhat <> "" Then strDidWhat = strDidWhat & " [and] "
      strDidWhat = strDidWhat & "Submit Claims"
    End If

    'REQUEST RECEIPT/REMITTANCE/ERA REPORTS
    If chkRequest835s.Checked = True Then
      strDidWhat = Replace(strDidWhat, " [and] ", ", ", 1, -1, CompareMethod.Text)
      If strDidWhat <> "" Then strDidWhat = strDidWhat & " [and] "
      strDidWhat = strDidWhat & "Request ERA Reports"
    End If

    'REQUEST RESPONSES
    If chkRequest999s.Checked = True Then
      strDidWhat = Replace(strDidWhat, " [and] ", ", ", 1, -1, CompareMethod.Text)
      If strDidWhat <> "" Then strDidWhat = strDidWhat & " [and] "
      strDidWhat = strDidWhat & "Request Responses"
    End If

    strDidWhat = Replace(strDidWhat, " [and] ", " and ", 1, -1, CompareMethod.Text)
    ' With nothing else to report and only unknown files present, the prompt still has a phrase to
    ' show.
    If (strDidWhat = "" And intTotalClaimFilesCount = 0 And intUnknownCount > 0) Then
      strDidWhat = "process an unknown file"
    End If

    strDidWhat = strDidWhat & "."
    dlgResult = MsgBox("You are about to " & strDidWhat & vbCrLf & vbCrLf & "Are you sure you want to continue?", vbQuestion + vbYesNo + vbDefaultButton2, Nothing)
    If (dlgResult = vbNo) Then Exit Sub

    isProcessing = True
    HandleGhosting()

    'Stop the auto refersh timer until the processing is complete!!!!
    objUploadFilesTimer.Enabled = False

    'Clean up the process window...
    InsertSeparator()
    ShowProcess(Me.Text & " / Machine : " & Environment.MachineName & " / User : " & Environment.UserName)

    ' Obtain the multi-user submission lock...
    If itmMultiUserMode.Checked Then
      If Not OpenLockFile() Then
        ' Nothing was done, so the window is handed back as it was before the run.
        objUploadFilesTimer.Enabled = itmAutoRefreshFileList.Checked
        isProcessing = False
        HandleGhosting()
        Exit Sub
      End If
      ShowProcess("Obtained submission lock.")
    End If


    ' Make sure that there are working credentials before we begin processing CHC/DXC jobs...

    If comboDental.SelectedIndex = 0 Or comboMedical.SelectedIndex = 0 Then
      If Not frmMain_ValidateCHCSystemCredentials() Then
        ShowProcess("Failed to setup required credentials for Change Healthcare")
        MsgBox("Failed to setup required credentials for Change Healthcare, cannot proceed.", vbExclamation)
        GoTo StopProcessingNow
      End If
    End If

    If comboDental.SelectedIndex = 1 Or comboMedical.SelectedIndex = 1 Then
      If Not frmMain_ValidateDXCSystemCredentials() Then
        ShowProcess("Failed to setup required credentials for DentalXChange")
        MsgBox("Failed to setup required credentials for DentalXChange, cannot proceed.", vbExclamation)
        GoTo StopProcessingNow
      End If
    End If

    If comboDental.SelectedIndex = 2 Then
      If Not frmMain_ValidateDXCPortalSystemCredentials() Then
        ShowProcess("Failed to setup required credentials for DentalXChange Portal.")
        MsgBox("Failed to setup required credentials for DentalXChange Portal, cannot proceed.", vbExclamation)
        GoTo StopProcessingNow
      End If
    End If


    ' We will request EOB reports before submitting Claim files, so that users cannot
    ' alter or clobber each other's requests or submissions. This way, a user always request
    ' reports for their own claim submissions first.

    If chkRequestReports.Checked Then
      '
      ' REQUEST EOB REPORTS ONLY WORKS FOR CHC!!!
      '
      ShowProcess("")
      If (comboDental.SelectedIndex = 0 Or comboMedical.SelectedIndex = 0) Then
        If Not HandleRequestEOBReports() Then
          MsgBox("An error occured while requesting remittance reports from " & GetDentalSubmissionPartnerName(SubmitTo.ChangeHealthcare) & "!" & vbCrLf & vbCrLf & "Please see log for more details.", vbExclamation)
          GoTo StopProcessingNow
        End If
      Else
        ShowProcess("Can only request EOB Reports from Change Healthcare")
      End If
    End If


    ' Submit each claim file to the clearing house selected for its claim type (dental or medical).
    ' Processing stops at the first submission error.

    If chkSubmitClaims.Checked Then
      ShowProcess("")
      For intLoop = 0 To lstFileList.Items.Count - 1
        ' Selecting each row shows the user which file is being sent.
        lstFileList.SelectedIndex = intLoop
        strSourceFileName = strUploadFilesFolder & "\" & lstFileList.Items(intLoop)
        Select Case ClaimFileType(strSourceFileName)
          Case ClaimType.DentalClaim
            If (Not HandleSubmitClaim(strSourceFileName, submitToDental)) Then
              dentalErrorFileNames.Add(System.IO.Path.GetFileName(strSourceFileName))
              MsgBox("An error occured while submitting your claim files to " & GetDentalSubmissionPartnerName(submitToDental) & "!" & vbCrLf & vbCrLf & "Please see log for more details.", vbExclamation)
              ' The first failed submission ends the run; the files after it in the list are not
              ' sent.
              GoTo StopProcessingNow
            Else
              dentalFileNames.Add(System.IO.Path.GetFileName(strSourceFileName))
            End If
          Case ClaimType.MedicalClaim
            If (Not HandleSubmitClaim(strSourceFileName, submitToMedical)) Then
              medicalErrorFileNames.Add(System.IO.Path.GetFileName(strSourceFileName))
              MsgBox("An error occured while submitting your claim files to " & GetMedicalSubmissionPartnerName(submitToMedical) & "!" & vbCrLf & vbCrLf & "Please see log for more details.", vbExclamation)
              GoTo StopProcessingNow
            Else
              medicalFileNames.Add(System.IO.Path.GetFileName(strSourceFileName))
            End If
          ' A file of unknown type is only logged and skipped; the loop carries on with the next
          ' file.
          Case Else
            InsertSeparator()
            ShowProcess("Claim type unknown, unable to submit this file: " & strSourceFileName)
            ShowProcess("File will be skipped!")
            MsgBox("Claim type unknown, unable to submit this file: " & strSourceFileName, vbExclamation)
        End Select
      Next
    End If


    ' Request Remittance Reports (ERA) only from the requested clearing house.
    ' XI6 allows only one clearing house per user account session login.

    If chkRequest835s.Checked Or chkRequest999s.Checked Then
      ShowProcess("")

      'Use dental
      If submitToDental <> SubmitTo.DentalXChangePortal Then
        If Not HandleRequestERAReportsAndResponses("", submitToDental) Then
          Dim msg = "remittance reports and responses"
          If chkRequest999s.Checked And Not chkRequest835s.Checked Then
            msg = "responses"
          ElseIf Not chkRequest999s.Checked And chkRequest835s.Checked Then
            msg = "remittance reports"
          End If
          MsgBox("An error occured while requesting " & msg & " from " & GetDentalSubmissionPartnerName(submitToDental) & "!" & vbCrLf & vbCrLf & "Please see log for more details.", vbExclamation)
          GoTo StopProcessingNow
        Else
          If Not chkRequest999s.Checked Then
            ProcessAllITSUsers(submitToDental)
          End If
        End If
      End If

      ' use medical
      If submitToMedical <> submitToDental Then
        If Not HandleRequestERAReportsAndResponses("", submitToMedical) Then
          Dim msg = "remittance reports and responses"
          If chkRequest999s.Checked And Not chkRequest835s.Checked Then
            msg = "responses"
          ElseIf Not chkRequest999s.Checked And chkRequest835s.Checked Then
            msg = "remittance reports"
          End If
          MsgBox("An error occured while requesting " & msg & " from " & GetMedicalSubmissionPartnerName(submitToMedical) & "!" & vbCrLf & vbCrLf & "Please see log for more details.", vbExclamation)
        Else
          If Not chkRequest999s.Checked Then
            ProcessAllITSUsers(submitToMedical)
          End If
        End If
      End If

    End If

' Every exit after the lock is taken comes through here, so the controls are re-enabled and the
' lock released in one place.
StopProcessingNow:

    'All processing is stopped!
    objUploadFilesTimer.Enabled = itmAutoRefreshFileList.Checked
    isProcessing = False
    HandleGhosting()

    ' Release the submission lock...
    If itmMultiUserMode.Checked Then
      CloseLockFile()
      ShowProcess("Cleared submission lock.")
    End If

    ' NOA counts are shown only when ERA or EOB reports were also downloaded.
    If (intERAReports > 0) Or (intEOBReports > 0) Then
      strDidWhat = ""
      If (intERAReports > 0) Then
        If (strDidWhat <> "") Then strDidWhat = strDidWhat & vbCrLf & vbCrLf
        strDidWhat = strDidWhat & FormatNumber(intERAReports, 0) & " Electronic Remittance " & PluralOf(intERAReports, "report file was", "report files were") & " downloaded."
      End If
      If (intEOBReports > 0) Then
        If (strDidWhat <> "") Then strDidWhat = strDidWhat & vbCrLf & vbCrLf
        strDidWhat = strDidWhat & FormatNumber(intEOBReports, 0) & " Estimate Of Benefits " & PluralOf(intEOBReports, "report file was", "report files were") & " downloaded."
      End If
      If (intNOAReportCount > 0) Then
        If (strDidWhat <> "") Then strDidWhat = strDidWhat & vbCrLf & vbCrLf
        strDidWhat = strDidWhat & FormatNumber(intNOAReportCount, 0) & " NOA Reports " & PluralOf(intNOAReportCount, "report file was", "report files were") & " downloaded."
      End If

      MsgBox(strDidWhat)
    End If
    ' Runs after the lock is released, and empties the name lists so the next run starts clean.
    ReportSummary()
  End Sub

  ' ******************************************************
  ' Return the file type as a suffix
  Public Function Suffix(strFileName As String) As String

    Dim intPos As Integer = 0
    Dim strSuffix As String = ""

    intPos = Len(strFileName)
    Do Until intPos < 1
      If Mid$(strFileName, intPos, 1) = "." Then
        strSuffix = Mid$(strFileName, intPos, Len(strFileName))
        Exit Do
      End If
      intPos = intPos - 1
    Loop

    Return strSuffix

  End Function

  ' ******************************************************
  ' This routine will find any files named without a suffix (unknown) and
  ' rename with claim files with a "txt" suffix, which ther ITS system requires.
  '
  Public Sub HandleRenameFiles()
    Dim strFileListing() As String = Nothing
    Dim intTotalFiles As Integer = 0
    Dim intLoop As Integer = 0
    Dim strFileName As String = ""
    Dim strNewFileName As String = ""
    Dim strExt As String = ""

    Dim strWhatHappened As String = ""

    ' Any error jumps to the handler, which ends the whole pass; files after it wait for the next
    ' tick.
    On Error GoTo HandleRenameBad

    'Handle getting the list of files now
    strWhatHappened = "while building file list"
    ReDim strFileListing(0)
    intTotalFiles = 0
    FILEIO_GetFileListing(strUploadFilesFolder, strFileListing, intTotalFiles, "")

    'Rename the file now...
    For intLoop = 0 To intTotalFiles - 1

      strExt = IO.Path.GetExtension(strFileListing(intLoop))

      'Find files that have no extension and rename them with a .txt
      If InStr(strExt, ".zip", CompareMethod.Text) <> 0 Then Continue For ' skip zip files
      If InStr(strExt, ".txt", CompareMethod.Text) <> 0 Then Continue For ' skip txt files

      strWhatHappened = "while getting file name"
      strFileName = System.IO.Path.GetFileName(strFileListing(intLoop))

      ' Replace extensions and append ".txt"
      If strExt <> "" Then
        ' Replace changes every occurrence of the extension text in the name, not only the final
        ' one.
        strNewFileName = Replace(strFileName, strExt, ".txt",,, CompareMethod.Text)
      Else
        strNewFileName = strFileName & ".txt"
      End If

      ' If there is a file name, followed by no extension, then rename that file to txt.
      strFileName = strUploadFilesFolder & "\" & strFileName
      strNewFileName = strUploadFilesFolder & "\" & strNewFileName
      ' An existing .txt of the same name is never overwritten; the source file is left as it is.
      If Not FileIO_FileExists(strNewFileName) Then
        strWhatHappened = "while renaming file"
        Rename(strFileName, strNewFileName)
      End If
      If Err().Number <> 0 And itmDebugMode.Checked Then MsgBox("An error occured while trying to rename the file called..." & vbCrLf & vbCrLf & strFileName & vbCrLf & vbCrLf & Err().Description & " (" & Err().Number & ")", vbExclamation)
    Next

    Exit Sub

HandleRenameBad:

    MsgBox("An error occured in HandleRenameFiles " & strWhatHappened & vbCrLf & vbCrLf & Err().Description & " (" & Err().Number & ")", vbExclamation)

  End Sub

  ' ******************************************************
  ' Populates the data on the screen...
  '
  Public Sub PopulateUploadFileData()

    Dim strFileListing() As String = Nothing
    Dim intTotalFiles As Integer = 0
    Dim intLoop As Integer = 0
    Dim strFileName As String = ""
    Dim strReselectIt As String = ""

    Dim intMedicalClaimCount As Integer = 0
    Dim intDentalClaimCount As Integer = 0
    Dim intUnknownClaimCount As Integer = 0

    Dim strWhatHappened As String = ""

    On Error GoTo PopulateUploadFileDataBad

    'Handle getting the list of files now
    strWhatHappened = "while building file list"
    ReDim strFileListing(0)
    intTotalFiles = 0
    ' Only .txt files are listed, so renaming must happen first for other files to show up.
    FILEIO_GetFileListing(strUploadFilesFolder, strFileListing, intTotalFiles, ".txt")

    'Remember the selected file name, we will need to reselect the file at the end of this process...
    If (lstFileList.SelectedIndex >= 0) Then strReselectIt = lstFileList.Text

    'Bound this information below to the list box
    lstFileList.BeginUpdate()
    lstFileList.Items.Clear()
    For intLoop = 0 To intTotalFiles - 1

      'Get and display the file name in our list [unattached]
      strFileName = FileIO_FileNameOf(strFileListing(intLoop))
      strWhatHappened = "while getting claim type"
      Select Case (ClaimFileType(strUploadFilesFolder & "\" & strFileName))
        Case (ClaimType.DentalClaim)
          intDentalClaimCount = intDentalClaimCount + 1
        Case (ClaimType.MedicalClaim)
          intMedicalClaimCount = intMedicalClaimCount + 1
        Case Else
          intUnknownClaimCount = intUnknownClaimCount + 1
      End Select
      lstFileList.Items.Add(strFileName)
      If LCase$(strFileName) = LCase$(strReselectIt) Then lstFileList.SelectedIndex = lstFileList.Items.Count - 1
      If Err().Number <> 0 And itmDebugMode.Checked Then MsgBox("An error occured while trying to parse the file called..." & vbCrLf & vbCrLf & strFileName & vbCrLf & vbCrLf & Err().Description & " (" & Err().Number & ")", vbExclamation)
    Next

    'Just in case we have not made a selection on the box...
    If (lstFileList.SelectedIndex < 0 And lstFileList.Items.Count > 0) Then lstFileList.SelectedIndex = 0

    lstFileList.EndUpdate()

    'Display the # of each type of claim file in the upload files folder.
    lblMedicalCount.Text = MyZeroPad(CStr(intMedicalClaimCount), 2)
    lblDentalCount.Text = MyZeroPad(CStr(intDentalClaimCount), 2)
    lblUnknownCount.Text = MyZeroPad(CStr(intUnknownClaimCount), 2)

    Exit Sub

PopulateUploadFileDataBad:

    MsgBox("An error occured in PopulateUploadFileData " & strWhatHappened & vbCrLf & vbCrLf & Err().Description & " (" & Err().Number & ")", vbExclamation)

  End Sub

  Private Sub objUploadFilesTimer_Tick(sender As Object, e As EventArgs) Handles objUploadFilesTimer.Tick

    'Disable the time so that we don't trigger another one while we are in the middle of running the routin that this
    'object triggers on.
    objUploadFilesTimer.Enabled = False

    'File renaming...
    If itmAutoRenameFiles.Checked Then HandleRenameFiles()

    'Repopulate the data on the form.
    PopulateUploadFileData()

    ' The timer runs again only when auto refresh is on; startup and the other direct calls
    ' refresh the list once.
    objUploadFilesTimer.Enabled = itmAutoRefreshFileList.Checked

  End Sub

  Private Sub itmRefresh_Click(sender As Object, e As EventArgs)
    lstProcess.ClearSelected()
    PopulateTodaysLog()
    lstFileList.Items.Clear()
    objUploadFilesTimer_Tick(Nothing, Nothing)
  End Sub

  Private Sub lblMedicalCount_Click(sender As Object, e As EventArgs) Handles lblMedicalCount.Click
    frmFileList.PopulateListBox(strUploadFilesFolder, TypeOfFile.MedicalClaimFiles)
    frmFileList.ShowDialog()
  End Sub

  Private Sub lblDentalCount_Click(sender As Object, e As EventArgs) Handles lblDentalCount.Click
    frmFileList.PopulateListBox(strUploadFilesFolder, TypeOfFile.DentalClaimFiles)
    frmFileList.ShowDialog()
  End Sub

  Private Sub lblUnknownCount_Click(sender As Object, e As EventArgs) Handles lblUnknownCount.Click
    frmFileList.PopulateListBox(strUploadFilesFolder, TypeOfFile.UnknownFiles)
    frmFileList.ShowDialog()
  End Sub

  Private Sub itmLogFiles_Click(sender As Object, e As EventArgs) Handles itmLogFiles.Click
    frmFileList.PopulateListBox(strLogFilesFolder, TypeOfFile.AllFiles)
    frmFileList.ShowDialog()
  End Sub

  Private Sub itmUploadFiles_Click(sender As Object, e As EventArgs) Handles itmUploadFiles.Click
    frmFileList.PopulateListBox(strUploadFilesFolder, TypeOfFile.AllFiles)
    frmFileList.ShowDialog()
  End Sub

  Private Sub itmReportFiles_Click(sender As Object, e As EventArgs) Handles itmReportFiles.Click
    frmFileList.PopulateListBox(strReportFilesFolder, TypeOfFile.AllFiles)
    frmFileList.ShowDialog()
  End Sub

  Private Sub itmRemittanceFiles_Click(sender As Object, e As EventArgs) Handles itmRemittanceFiles.Click
    frmFileList.PopulateListBox(strRemittanceFilesFolder, TypeOfFile.AllFiles)
    frmFileList.ShowDialog()
  End Sub

  Private Sub itmBrowse_Click(sender As Object, e As EventArgs) Handles itmBrowse.Click
    HandleFileDblClick(strApplicationFolder)
  End Sub

  ' ******************************************************
  ' Clears out the the log dispaly
  '
  Private Sub itmClearLog_Click(sender As Object, e As EventArgs) Handles itmClearLog.Click

    Dim dlgResult As Long

    'Before clearing the log display, prompt the user to let them know that it is about to be cleared.
    dlgResult = MsgBox("Clear log screen, are you sure?", vbQuestion + vbYesNo + vbDefaultButton2, Nothing)
    If dlgResult = vbYes Then lstProcess.Items.Clear()

  End Sub

  Private Sub itmCopyLog_Click(sender As Object, e As EventArgs) Handles itmCopyLog.Click

    Dim strData As String = ""
    Dim intCount As Integer = 0

    If (lstProcess.Items.Count = 0) Then
      Exit Sub
    End If

    For intCount = 0 To lstProcess.Items.Count - 1
      ' Lines are joined with CRLF and no line break is added after the last one.
      If strData <> "" Then strData = strData & vbCrLf
      strData = strData & lstProcess.Items(intCount)
    Next

    Clipboard.Clear()
    Clipboard.SetText(strData)
    MsgBox("Log copied!", vbInformation)

  End Sub


  Private Sub objProcessMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles objProcessMenu.Opening

    itmCopyLog.Enabled = (lstProcess.Items.Count > 0)
    itmClearLog.Enabled = (lstProcess.Items.Count > 0)

  End Sub

  Private Sub itmFolderSetup_Click(sender As Object, e As EventArgs) Handles itmFolderSetup.Click

    frmFolderSettings.ShowDialog()

  End Sub

  Private Sub lstFileList_DoubleClick(sender As Object, e As EventArgs) Handles lstFileList.DoubleClick

    Dim intIndex As Integer = 0

    intIndex = lstFileList.SelectedIndex
    If (intIndex < 0) Then Exit Sub

    HandleFileDblClick(strUploadFilesFolder & "\" & lstFileList.Items(intIndex))

  End Sub

  Private Sub itmAbout_Click(sender As Object, e As EventArgs) Handles itmAbout.Click

    frmAbout.ShowDialog()

  End Sub

  Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click

    Dim dlgResult As Long

    dlgResult = MsgBox("Are you sure you want to exit?", vbQuestion + vbYesNo + vbDefaultButton2, Nothing)
    If dlgResult = vbNo Then Exit Sub

    Me.Close()
    Me.Dispose()

  End Sub

  ' ITS Web Site

  Private Sub itmVisionSuite_Click(sender As Object, e As EventArgs) Handles itmVisionSuite.Click

    HandleFileDblClick(objMyINI.ReadString("SETTINGS", "VISION_SUITE_SITE", "http://access.emdeon.com/"))

  End Sub

  Private Sub itmWebInterface_Click(sender As Object, e As EventArgs) Handles itmWebInterface.Click

    HandleFileDblClick(objMyINI.ReadString("SETTINGS", "WEB_INTERFACE", "https://its.changehealthcare.com/Webclient/ITSWebClient.aspx"))

  End Sub

  Private Sub itmTaxomonyCodeList_Click(sender As Object, e As EventArgs) Handles itmTaxomonyCodeList.Click

    HandleFileDblClick(objMyINI.ReadString("SETTINGS", "TAXOMONY_CODES", "http://www.wpc-edi.com/reference/codelists/healthcare/health-care-provider-taxonomy-code-set/"))

  End Sub

  Private Sub itmSupportPortal_Click(sender As Object, e As EventArgs) Handles itmSupportPortal.Click

    HandleFileDblClick(objMyINI.ReadString("SETTINGS", "PELNOMEX_SUPPORT", "http://support.vendor.example/"))

  End Sub

  Private Sub itmPayerList_Click(sender As Object, e As EventArgs) Handles itmPayerList.Click

    HandleFileDblClick(objMyINI.ReadString("SETTINGS", "PAYER_LIST", "https://www.emdeon.com/payerlists/"))

  End Sub

  Private Sub itmTest_Click(sender As Object, e As EventArgs)

    DisplayPelnomexITSLog()

  End Sub

  Private Sub itmClaimFileParser_Click(sender As Object, e As EventArgs) Handles itmClaimFileParser.Click

    Dim frmParse As New frmClaimParser
    With frmParse
      .strFileToParse = ""
      .SetupForm()
      .Show()
    End With

  End Sub

  Private Sub itmResponseParser_Click(sender As Object, e As EventArgs) Handles itmResponseParser.Click

    Dim frmParse As New frmResponseParser
    With frmParse
      .Show()
    End With

  End Sub

  Private Sub itmArchiveFiles_Click(sender As Object, e As EventArgs) Handles itmArchiveFiles.Click
    frmFileList.PopulateListBox(strArchiveFilesFolder, TypeOfFile.AllFiles)
    frmFileList.ShowDialog()
  End Sub

  Private Sub itmViewInClaimParser_Click(sender As Object, e As EventArgs) Handles itmViewInClaimParser.Click
    Dim intIndex As Integer = 0
    Dim strFileName As String = ""

    intIndex = lstFileList.SelectedIndex
    If (intIndex < 0) Then Exit Sub

    strFileName = lstFileList.Items(intIndex)
    strFileName = strUploadFilesFolder & "\" & strFileName
    HandleOpenInClaimParser(strFileName)

  End Sub

  Private Sub itmDelete_Click(sender As Object, e As EventArgs) Handles itmDelete.Click
    Dim intIndex As Integer = 0
    Dim strFileName As String = ""

    intIndex = lstFileList.SelectedIndex
    If (intIndex < 0) Then Exit Sub

    strFileName = lstFileList.Items(intIndex)
    If (MsgBox("Delete file named " & strFileName & ", are you sure?", vbQuestion + vbYesNo + vbDefaultButton2, Nothing) <> vbYes) Then Exit Sub

    strFileName = strUploadFilesFolder & "\" & strFileName

    ' The timer is paused so that a tick cannot rebuild the list between removing the entry and
    ' deleting the file.
    objUploadFilesTimer.Enabled = False
    lstFileList.Items.RemoveAt(intIndex)
    FileIO_DeleteFile(strFileName, False)

    ' The item above the deleted one is selected, or the first item when row 0 was removed.
    intIndex = intIndex - 1
    If (intIndex < 0) Then intIndex = 0

    If (lstFileList.Items.Count > 0) Then lstFileList.SelectedIndex = intIndex
    objUploadFilesTimer.Enabled = itmAutoRefreshFileList.Checked
  End Sub

  Private Sub objFileListMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles objFileListMenu.Opening
    Dim intIndex As Integer = 0
    Dim strFileName As String = ""

    itmViewInClaimParser.Enabled = False
    itmDelete.Enabled = (lstFileList.Items.Count > 0)
    intIndex = lstFileList.SelectedIndex
    If (intIndex < 0) Then Exit Sub

    strFileName = strUploadFilesFolder & "\" & lstFileList.Items(intIndex)
    ' The parser entry is enabled only for a file whose claim type is recognized; with no
    ' selection it stays disabled.
    itmViewInClaimParser.Enabled = ValidClaimType(strFileName, False)
  End Sub

  ' Options

  Private Sub itmOpenInClaimParser_Click(sender As Object, e As EventArgs) Handles itmOpenInClaimParser.Click

    itmOpenInClaimParser.Checked = (Not itmOpenInClaimParser.Checked)
    objMyINI.WriteBoolean("OPTIONS", "OPEN_IN_PARSER", itmOpenInClaimParser.Checked)

  End Sub

  ' Links

  Private Sub itmPayerForms_Click(sender As Object, e As EventArgs) Handles itmPayerForms.Click

    HandleFileDblClick(objMyINI.ReadString("SETTINGS", "PAYER_FORMS", "http://www.emdeon.com/resourcelibrary/"))

  End Sub


  Private Sub lstProcess_DoubleClick(sender As Object, e As EventArgs) Handles lstProcess.DoubleClick

    Dim strData As String = ""

    strData = Trim$(lstProcess.Text)
    If (strData = "") Then Exit Sub

    frmLogDisplay.txtLogLine.Text = strData
    frmLogDisplay.ShowDialog()

  End Sub


  Private Sub cmdLoadTodaysLog_Click(sender As Object, e As EventArgs)

    PopulateTodaysLog()

  End Sub

  Private Sub itmUseMedicalMessageType_Click(sender As Object, e As EventArgs) Handles itmUseMedicalMessageType.Click

    Dim dlgResult As Long

    ' Confirmation is asked only when switching the option on; switching it off needs none.
    If itmUseMedicalMessageType.Checked = False Then
      dlgResult = MsgBox("This option should Not be activated unless advised to so so by the axiUm techncal support department." & vbCrLf & vbCrLf & "Are you sure you want to turn on this option?", vbQuestion + vbYesNo + vbDefaultButton2, Nothing)
      If dlgResult = vbNo Then Exit Sub
    End If

    itmUseMedicalMessageType.Checked = (Not itmUseMedicalMessageType.Checked)
    blnMedicalMessageTypeOnly = itmUseMedicalMessageType.Checked

    objMyINI.WriteBoolean("OPTIONS", "USE_MEDICAL_MESSAGETYPE", itmUseMedicalMessageType.Checked)

  End Sub

  Sub HandleAutoscaleClick(intScaleMode As System.Windows.Forms.AutoScaleMode)

    Me.AutoScaleMode = intScaleMode

  End Sub




  Private Sub itmAutoScaleDPI_Click(sender As Object, e As EventArgs)
    HandleAutoscaleClick(AutoScaleMode.Dpi)
  End Sub

  Private Sub itmAutoScaleNone_Click(sender As Object, e As EventArgs)
    HandleAutoscaleClick(AutoScaleMode.None)
  End Sub

  Private Sub itmAutoScaleFont_Click(sender As Object, e As EventArgs)
    HandleAutoscaleClick(AutoScaleMode.Font)
  End Sub

  Private Sub itmAutoScaleInherit_Click(sender As Object, e As EventArgs)
    HandleAutoscaleClick(AutoScaleMode.Inherit)
  End Sub

  Private Sub itmTodaysLog_Click(sender As Object, e As EventArgs) Handles itmTodaysLog.Click

    If FileIO_FileExists(strLogFileName) Then
      StartWithSystem(strLogFileName)
    Else
      MsgBox("Today's log file not found", vbExclamation)
    End If

  End Sub

  Private Sub itmTransmissionLog_Click(sender As Object, e As EventArgs) Handles itmTransmissionLog.Click

    Dim strLogFileName As String = ""

    strLogFileName = strApplicationFolder & "\PelnomexITSLog.txt"
    If FileIO_FileExists(strLogFileName) Then
      StartWithSystem(strLogFileName)
    Else
      MsgBox("File not found (PelnomexITSLog.txt)!", vbExclamation)
    End If

  End Sub

  Private Sub itmDebugMode_Click(sender As Object, e As EventArgs) Handles itmDebugMode.Click

    itmDebugMode.Checked = (Not (itmDebugMode.Checked))

  End Sub

  Private Sub itmFIXEraFiles_Click(sender As Object, e As EventArgs) Handles itmFIXEraFiles.Click
    Dim frmTemp As OpenFileDialog = Nothing
    Dim strFileName As String = ""
    Dim strNewFileName As String = ""
    Dim strBigText As String = ""
    Dim intFoundPos As Integer = 0

    If (strLastFolder = "") Then strLastFolder = strApplicationFolder

    frmTemp = New OpenFileDialog
    frmTemp.InitialDirectory = strLastFolder
    frmTemp.Filter = "All Files |*.*"

    If (frmTemp.ShowDialog() = DialogResult.Cancel) Then Exit Sub

    strFileName = frmTemp.FileName()

    If Not System.IO.File.Exists(strFileName) Then Exit Sub

    strBigText = System.IO.File.ReadAllText(strFileName)

    'The magic happens right here...
    strBigText = Replace(strBigText, vbCr, "")
    strBigText = Replace(strBigText, vbLf, "")
    Do
      intFoundPos = InStr(strBigText, "~ ")
      strBigText = Replace(strBigText, "~ ", "~", 1, -1, CompareMethod.Text)
    Loop Until intFoundPos = 0

    'Make a new name for the file...
    strNewFileName = System.IO.Path.GetFileNameWithoutExtension(strFileName)
    ' The result is written next to the source with an .ERA extension; the source file is not
    ' changed.
    strNewFileName = System.IO.Path.GetDirectoryName(strFileName) & "\" & strNewFileName & ".ERA"

    'Write the contents of the file to a new text file
    System.IO.File.WriteAllText(strNewFileName, strBigText)

    strLastFolder = FileIO_PathOf(strNewFileName)

    MsgBox("Process complete, file saved as..." & vbCrLf & vbCrLf & System.IO.Path.GetFileName(strNewFileName), vbInformation)

  End Sub

  Private Sub itmUnpackERAFile_Click(sender As Object, e As EventArgs) Handles itmUnpackERAFile.Click

    Dim frmTemp As Windows.Forms.OpenFileDialog = Nothing
    Dim strFileName As String = ""

    '1. Ask the user to find a file to UNPACK.
    '2. UNPACK each file into a folder named after the ZIP file itself within the UNPACK folder
    '3. Grab each of the file found in the "temp" folder
    '4. BLAST each file cleaning the carrage and hard return out of it.
    '5. Copy to the "Remittance Files\ManuallyExtracted\<ZIP file name>" folder.

    '1. Ask the user to find a file to UNPACK.
    If Not System.IO.File.Exists(str7ZipLocation) Then
      MsgBox("Unable to locate 7ZIP application file!" & vbCrLf & vbCrLf & "Please verify file exists on system and path set in INI file!", vbExclamation)
      Exit Sub
    End If

    frmTemp = New Windows.Forms.OpenFileDialog
    frmTemp.InitialDirectory = strApplicationFolder
    frmTemp.Filter = "ZIP Files |*.zip"

    If (frmTemp.ShowDialog() = DialogResult.Cancel) Then Exit Sub

    strFileName = frmTemp.FileName()

    If strFileName = "" Then Exit Sub

    Dim strFiles() As String = Nothing
    Dim intTotalFiles As Integer = 0
    Dim intLoop As Integer = 0

    Me.Cursor = Cursors.WaitCursor

    ' The temp folder is emptied first so that only this archive's files are picked up below.
    FILEIO_GetFileListing(strTempFilesFolder, strFiles, intTotalFiles, "")
    For intLoop = 0 To intTotalFiles - 1
      IO.File.Delete(strFiles(intLoop))
      Application.DoEvents()
    Next

    'Uzip the ERA file into temp folder.

    Dim strParams As String = ""
    Dim objProcess As System.Diagnostics.Process

    strParams = ""
    ' "e" extracts without folder paths, "-y" answers yes to prompts, and "-o" sets the temp
    ' folder as the target. 7-Zip takes the paths with the system's own separator.
    strParams = Replace("e " & Chr(34) & strFileName & Chr(34) & " -y" & " -o" & Chr(34) & strTempFilesFolder & Chr(34), "\", IO.Path.DirectorySeparatorChar)

    objProcess = New System.Diagnostics.Process
    objProcess.StartInfo.FileName = str7ZipLocation
    If (blnDevelopmentMode Or itmDebugMode.Checked) Then
      objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
    Else
      objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
    End If
    If Not strParams = "" Then objProcess.StartInfo.Arguments = strParams
    objProcess.Start()
    ' Blocks the UI thread until extraction ends; the files are read only after that.
    objProcess.WaitForExit()
    objProcess.Close()
    objProcess = Nothing


    'BLAS the carrage return line feeds from the file.

    Dim strFileData As String = ""
    Dim strDestiFolder As String = ""
    Dim strSourceFile As String = ""
    Dim strDestiFile As String = ""

    'Make sure the destination folder exists.
    strDestiFolder = (strRemittanceFilesFolder & "\" & "ManuallyExtracted")
    ' Output goes to ManuallyExtracted\<archive name without extension> inside the remittance
    ' folder.
    strDestiFolder = strDestiFolder & "\" & System.IO.Path.GetFileNameWithoutExtension(strFileName)
    If Not IO.Directory.Exists(strDestiFolder) Then IO.Directory.CreateDirectory(strDestiFolder)

    'Get the list of files from the TEMP folder.

    ' FILEIO_GetFileListing appends, so the deleted files' list is dropped first.
    strFiles = Nothing
    FILEIO_GetFileListing(strTempFilesFolder, strFiles, intTotalFiles, "")

    For intLoop = 0 To intTotalFiles - 1

      strSourceFile = strFiles(intLoop)

      'Read in the contents of the file.
      strFileData = My.Computer.FileSystem.ReadAllText(strSourceFile)
      'Remove the carriage returns and line feeds
      strFileData = Replace(strFileData, vbCr, "")
      strFileData = Replace(strFileData, vbLf, "")

      'Write to a new file in the destination folder and delete the TEMP file so that it doesn't need to
      'be handled again the next time an ERA is unpacked.
      strDestiFile = UnusedFileName(strDestiFolder, "", "ERAReport.txt")
      ' Each file is written as ASCII with line breaks removed. The temp copy is deleted next, so
      ' the following unpack starts with an empty folder.
      My.Computer.FileSystem.WriteAllText(strDestiFile, strFileData, False, System.Text.Encoding.ASCII)

      System.IO.File.Delete(strSourceFile)
      Application.DoEvents()

    Next

    Me.Cursor = Cursors.Arrow

    ' The count is the number of files found in the temp folder after extraction.
    MsgBox(FormatNumber(intTotalFiles, 0) & " reports were extracted!", vbInformation)


  End Sub

  Private Sub itmMergeERAReports_Click(sender As Object, e As EventArgs) Handles itmMergeERAReports.Click

    frmMerger.ShowDialog()

  End Sub

  Private Sub itmFixOrderProvider_Click(sender As Object, e As EventArgs) Handles itmFixOrderProvider.Click

    frmFixOrderingProvider.ShowDialog()

  End Sub

  Private Sub itmRemittanceViewer_Click(sender As Object, e As EventArgs) Handles itmRemittanceViewer.Click

    frmRemittanceViewer.ShowDialog()

  End Sub

  Private Sub itmAutoRenameFiles_Click(sender As Object, e As EventArgs) Handles itmAutoRenameFiles.Click

    itmAutoRenameFiles.Checked = Not itmAutoRenameFiles.Checked
    objMyINI.WriteTrueBoolean("OPTIONS", "AUTO_RENAME", itmAutoRenameFiles.Checked)

  End Sub

  Private Sub itmMultiUserMode_Click(sender As Object, e As EventArgs) Handles itmMultiUserMode.Click

    itmMultiUserMode.Checked = Not itmMultiUserMode.Checked
    objMyINI.WriteTrueBoolean("OPTIONS", "MULTIUSER_MODE", itmMultiUserMode.Checked)

  End Sub

  Private Sub itmRefreshList_Click(sender As Object, e As EventArgs) Handles itmRefreshList.Click

    PopulateUploadFileData()

  End Sub

  Private Sub itmAutoRefreshFileList_Click(sender As Object, e As EventArgs) Handles itmAutoRefreshFileList.Click

    itmAutoRefreshFileList.Checked = Not itmAutoRefreshFileList.Checked
    objMyINI.WriteTrueBoolean("OPTIONS", "AUTO_REFRESH", itmAutoRefreshFileList.Checked)
    objUploadFilesTimer.Enabled = itmAutoRefreshFileList.Checked

  End Sub

  Private Sub itmRemittanceByDay_Click(sender As Object, e As EventArgs) Handles itmRemittanceByDay.Click
    itmRemittanceByDay.Checked = True
    itmRemittanceByWeek.Checked = False
    ' 1 means daily and 2 means weekly, the same range accepted at load.
    objMyINI.WriteInteger("OPTIONS", "RemitFolderOption", enumRemitFolderOption.rfoFULLDATE)
    intRemitFolderOption = enumRemitFolderOption.rfoFULLDATE
  End Sub

  Private Sub itmRemittanceByWeek_Click(sender As Object, e As EventArgs) Handles itmRemittanceByWeek.Click
    itmRemittanceByWeek.Checked = True
    itmRemittanceByDay.Checked = False
    objMyINI.WriteInteger("OPTIONS", "RemitFolderOption", enumRemitFolderOption.rfoWEEKLY)
    intRemitFolderOption = enumRemitFolderOption.rfoWEEKLY
  End Sub

  Private Sub itmExtractNOAReports_Click(sender As Object, e As EventArgs) Handles itmExtractNOAReports.Click
    itmExtractNOAReports.Checked = Not itmExtractNOAReports.Checked
    blnExtractNOAReports = itmExtractNOAReports.Checked
    objMyINI.WriteTrueBoolean("OPTIONS", "ExtractNOAReports", itmExtractNOAReports.Checked)
  End Sub

  Private Sub lstFileList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFileList.SelectedIndexChanged

  End Sub

  Private Sub itmConvertNPI2EDICode_Click(sender As Object, e As EventArgs) Handles itmConvertNPI2EDICode.Click
    itmConvertNPI2EDICode.Checked = Not itmConvertNPI2EDICode.Checked
    blnConvertNPI2EDICode = itmConvertNPI2EDICode.Checked
    objMyINI.WriteTrueBoolean("OPTIONS", "CONVERTNPI2EDICode", itmConvertNPI2EDICode.Checked)
  End Sub

  Private Sub itmConvertNPIToEDI_Click(sender As Object, e As EventArgs) Handles itmConvertNPIToEDI.Click
    Dim frmTemp As OpenFileDialog = Nothing

    frmTemp = New OpenFileDialog
    frmTemp.InitialDirectory = strApplicationFolder

    If (frmTemp.ShowDialog() = DialogResult.Cancel) Then Exit Sub

    HandleNPI2EDICode(frmTemp.FileName)

    MsgBox("Done!", vbInformation)
  End Sub


  Private Sub comboDental_SelectedIndexChanged(sender As Object, e As EventArgs) Handles comboDental.SelectedIndexChanged
    HandleDentalClearingHouseCheckedChanged()
  End Sub

  Private Sub comboMedical_SelectedIndexChanged(sender As Object, e As EventArgs) Handles comboMedical.SelectedIndexChanged
    HandleMedicalClearingHouseCheckedChanged()
  End Sub

  Private Sub HandleClearingHouseChange()
    Dim reports = objMyINI.ReadTrueBoolean("OPTIONS", "REQUEST_REPORTS", True)
    Dim claims = objMyINI.ReadTrueBoolean("OPTIONS", "SUBMIT_CLAIMS", True)
    ' ERA downloads stay off where the INI disallows them or 7-Zip is missing, as Load set them.
    Dim remittance = objMyINI.ReadTrueBoolean("OPTIONS", "REQUEST_REMITTANCE", False) And objMyINI.ReadTrueBoolean("OPTIONS", "ALLOW_ERA_DOWNLOAD", True) And System.IO.File.Exists(str7ZipLocation)
    Dim responses = objMyINI.ReadTrueBoolean("OPTIONS", "REQUEST_RESPONSES", False)

    chkRequestReports.Enabled = True
    chkSubmitClaims.Enabled = True
    chkRequest835s.Enabled = True
    chkRequest999s.Enabled = True

    chkRequestReports.Checked = reports
    chkSubmitClaims.Checked = claims
    chkRequest835s.Checked = remittance
    chkRequest999s.Checked = responses
  End Sub

  Private Sub HandleDentalClearingHouseCheckedChanged()
    ' isFormLoaded is first set in Activated, which runs after Load. Setting the combo indexes
    ' during Load therefore never writes them back to the INI.
    If Not isFormLoaded Then Return
    ' SelectedIndex is stored as a SubmitTo value. Index 2 exists only in comboDental.
    submitToDental = comboDental.SelectedIndex
    HandleClearingHouseChange()
    objMyINI.WriteInteger("OPTIONS", "CLEARING_HOUSE_DENTAL", submitToDental)
  End Sub

  Private Sub HandleMedicalClearingHouseCheckedChanged()
    If Not isFormLoaded Then Return
    submitToMedical = comboMedical.SelectedIndex
    HandleClearingHouseChange()
    objMyINI.WriteInteger("OPTIONS", "CLEARING_HOUSE_MEDICAL", submitToMedical)
  End Sub

  Private Function GetDentalSubmissionPartnerName(SubmitTo As SubmitTo)
    Return SubmissionPartner.GetDentalName(SubmitTo)
  End Function

  Private Function GetMedicalSubmissionPartnerName(SubmitTo As SubmitTo)
    Return SubmissionPartner.GetMedicalName(SubmitTo)
  End Function

  Private Sub SubmitToTestServerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles itmUseTestServer.Click
    ' Confirmation is asked only when switching the option on; switching it off needs none.
    If Not itmUseTestServer.Checked Then
      Dim dlgResult As Long
      dlgResult =
          MsgBox("This option should Not be activated unless advised to so so by the axiUm techncal support department." & vbCrLf & vbCrLf & "Are you sure you want to turn on this option?",
                 vbQuestion + vbYesNo + vbDefaultButton2, Nothing)
      If dlgResult = vbNo Then Exit Sub
    End If
    itmUseTestServer.Checked = Not itmUseTestServer.Checked
    useTestServer = itmUseTestServer.Checked
    objMyINI.WriteBoolean("OPTIONS", "USE_TEST_SERVER", itmUseTestServer.Checked)
  End Sub

  Private Sub ReportSummary()
    Dim summary As String = ""

    If eobFileNames.Count <> 0 Then
      summary = summary & Environment.NewLine & "# of EOB files received: " & eobFileNames.Count.ToString & Environment.NewLine
      ConstructFileList(summary, eobFileNames)
    End If

    If dentalFileNames.Count <> 0 Then
      summary = summary & Environment.NewLine & "# of dental claim files submitted: " & dentalFileNames.Count.ToString & Environment.NewLine
      ConstructFileList(summary, dentalFileNames)
    End If

    If dentalErrorFileNames.Count <> 0 Then
      summary = summary & Environment.NewLine & "# of dental claim files not submitted: " & dentalErrorFileNames.Count.ToString & Environment.NewLine
      ConstructFileList(summary, dentalErrorFileNames)
    End If

    If medicalFileNames.Count <> 0 Then
      summary = summary & Environment.NewLine & "# of medical claim files submitted: " & medicalFileNames.Count.ToString & Environment.NewLine
      ConstructFileList(summary, medicalFileNames)
    End If

    If medicalErrorFileNames.Count <> 0 Then
      summary = summary & Environment.NewLine & "# of medical claim files not submitted: " & medicalErrorFileNames.Count.ToString & Environment.NewLine
      ConstructFileList(summary, medicalErrorFileNames)
    End If

    If type277FileNames.Count <> 0 Then
      summary = summary & Environment.NewLine & "# of type 277 files received: " & type277FileNames.Count.ToString & Environment.NewLine
      ConstructFileList(summary, type277FileNames)
    End If

    If type999FileNames.Count <> 0 Then
      summary = summary & Environment.NewLine & "# of type 999 files (accepted) received: " & type999FileNames.Count.ToString & Environment.NewLine
      ConstructFileList(summary, type999FileNames)
    End If

    If type999ErrorFileNames.Count <> 0 Then
      summary = summary & Environment.NewLine & "# of type 999 files (rejected) received: " & type999ErrorFileNames.Count.ToString & Environment.NewLine
      ConstructFileList(summary, type999ErrorFileNames)
    End If

    If summary.Length <> 0 Then
      summary = "Process Result Summary:" & Environment.NewLine & summary

      MsgBox(summary)

    End If

    eobFileNames.Clear()
    dentalFileNames.Clear()
    dentalErrorFileNames.Clear()
    medicalFileNames.Clear()
    medicalErrorFileNames.Clear()
    type277FileNames.Clear()
    type999FileNames.Clear()
    type999ErrorFileNames.Clear()
  End Sub

  ''' <summary>
  ''' ByRef so each call appends to the caller's summary; a blank line follows each block.
  ''' </summary>
  Private Sub ConstructFileList(ByRef summary As String, fileList As List(Of String))
    For Each fileName As String In fileList
      summary = summary & Environment.NewLine & "   " & fileName
    Next
    summary = summary & Environment.NewLine
  End Sub

End Class
