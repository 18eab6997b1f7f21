' Runs each exchange with the ITS submitter through ITSSubmitter.Submitter and the shared
' SubmitOptions object: credential checks, claim uploads, ERA and response downloads, and EOB
' report requests. Each exchange follows the same order. PerformCleanup first removes
' recvfile.zip, the submitter's log and the temp files. Options are then set with ErrorCode and
' RespMessage reset to "N/A", and Submit runs. Afterwards the log file must exist, and ErrorCode
' decides the outcome; most handlers treat "209" as success. Returned and sent files are moved by
' HandleArchiveFile into month folders from TodaysTargetFolder, under dated names from
' UnusedFileName. Progress goes to ShowProcess, while failures that stop a run also raise message
' boxes.
#Region " Option Statements "

Option Explicit On

#End Region

#Region " Imports "

Imports System.IO

Imports System.Text

Imports ITSLibrary

#End Region

Module modITSCommunicator

#Region " Variables "

    ''' <summary>
    ''' Set on the first miss of the NPI2EDI map and never cleared here. HandleNPI2EDICode therefore
    ''' logs the missing file once for as long as the module lives, and later claims skip the
    ''' conversion without a message.
    ''' </summary>
    Private blnDisplayedFNFError As Boolean = False

#End Region

#Region " Functions "

    ''' <summary>
    ''' Runs a program from the application folder with optional arguments and blocks until it
    ''' exits. The result is True once the process has run, whatever its exit code, because the exit
    ''' code is never read. A failure to start it goes to ErrorHandler, which logs the error, shows
    ''' a message box and returns False.
    ''' </summary>
    Public Function ExecuteApplication(strApplicationName As String, Optional strParam As String = "") As Boolean

        On Error GoTo ErrorHandler

        Dim objProcess As New Process

        objProcess.StartInfo.FileName = strApplicationFolder & "\" & strApplicationName
        ' The window is shown only in development mode, so the run can be watched; otherwise it is
        ' hidden.
        If blnDevelopmentMode Then
            objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        Else
            objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        End If
        ' An empty parameter leaves Arguments unset rather than assigning an empty string.
        If strParam <> "" Then
            objProcess.StartInfo.Arguments = strParam
        End If
        objProcess.Start()
        ' WaitForExit makes the call synchronous, so the caller continues only after the program
        ' has finished.
        objProcess.WaitForExit()
        objProcess.Close()
        objProcess = Nothing

        ' Returning here keeps the normal path from falling into ErrorHandler below.
        Return True

ErrorHandler:

        ShowProcess("Error executing " & strApplicationName & " - " & Err.Description & " (" & CStr(Err.Number) & ")")
        MsgBox("An error occured executing " & strApplicationName & ", the program can not continue!", MsgBoxStyle.Exclamation)

        Return False

    End Function

    ''' <summary>
    ''' Deletes a file if it is present. A missing file counts as success, so PerformCleanup can
    ''' pass paths that may not exist. Otherwise the result is whatever FileIO_DeleteFile returns,
    ''' and DoEvents lets the form repaint the progress line between deletions.
    ''' </summary>
    Public Function HandleDeleteFile(strFileName As String) As Boolean

        Dim blnSuccess As Boolean = False

        If FileIO_FileExists(strFileName) Then
            ShowProcess("Removing previous " & FileIO_FileNameOf(strFileName) & " file...")
            blnSuccess = FileIO_DeleteFile(strFileName, True)
            Application.DoEvents()
        Else
            blnSuccess = True
        End If

        Return blnSuccess

    End Function

    ''' <summary>
    ''' Copies the submitter's log into the progress display between two 80-character "+" rules,
    ''' prefixing each non-blank line with "&gt;&gt;". A CRLF is appended before splitting so the
    ''' last line is ended; the empty entry this adds is dropped by the blank check. Every call in
    ''' this module comes after the log's existence has been checked, since ReadAllText throws on a
    ''' missing file.
    ''' </summary>
    Public Sub DisplayPelnomexITSLog()

        Dim arrbuffer() As String = Nothing
        Dim intLoop As Integer = 0
        Dim intCount As Integer = 0

        arrbuffer = Split(File.ReadAllText(strApplicationFolder & "\PelnomexITSLog.txt") & vbCrLf, vbCrLf)
        intCount = UBound(arrbuffer) + 1
        ShowProcess(StrDup(80, "+"))
        For intLoop = 0 To intCount - 1
            If Trim(arrbuffer(intLoop)) <> "" Then
                ShowProcess(">>" & arrbuffer(intLoop))
            End If
        Next
        ShowProcess(StrDup(80, "+"))

    End Sub

    ''' <summary>
    ''' Cuts the length of ExtensionOf's result off the end of the name and appends the new
    ''' extension. If ExtensionOf returns ".txt" for "C:\x\claim.txt", passing ".zip" gives
    ''' "C:\x\claim.zip". If it returns an empty string, the new extension is simply appended.
    ''' </summary>
    Public Function ChangeExtension(strFileName As String, strNewExtension As String) As String

        Dim strCurrentExtension As String = ""

        strCurrentExtension = ExtensionOf(strFileName)

        Return Left(strFileName, Len(strFileName) - Len(strCurrentExtension)) & strNewExtension

    End Function

    ''' <summary>
    ''' Returns a per-month subfolder "&lt;target&gt;\yyyy-MM", taken from the local clock, after
    ''' asking FileIO_CreateFolder to make it. Archives and reports made in the same month therefore
    ''' share one folder.
    ''' </summary>
    Public Function TodaysTargetFolder(strTargetFolder As String) As String

        Dim strTodaysTargetFolder As String = strTargetFolder & "\" & Now.ToString("yyyy-MM")

        FileIO_CreateFolder(strTodaysTargetFolder)

        Return strTodaysTargetFolder

    End Function

    ''' <summary>
    ''' Builds "&lt;folder&gt;\yyyyMMdd [n] - &lt;name&gt;", with n counting up from 1 and padded by
    ''' MyZeroPad to width 3, and returns the first candidate that does not exist. If the names for
    ''' 1 and 2 already exist today, the name for 3 comes back. A non-empty subfolder is appended
    ''' and created first. The file itself is not created here.
    ''' </summary>
    Public Function UnusedFileName(strTargetFolder As String, strSubFolder As String, strTargetFile As String) As String

        Dim intCount As Integer = 0
        Dim strFileName As String = ""

        If strSubFolder <> "" Then
            strTargetFolder = strTargetFolder & "\" & strSubFolder
            FileIO_CreateFolder(strTargetFolder)
        End If

        ' Do...Loop While builds the name before testing it, so counter 1 is always tried, and the
        ' counter has no upper bound.
        Do
            intCount += 1
            strFileName = strTargetFolder & "\"
            strFileName = strFileName & Now.ToString("yyyyMMdd") & " [" & MyZeroPad(CStr(intCount), 3) & "] - "
            strFileName = strFileName & strTargetFile
        Loop While FileIO_FileExists(strFileName)

        Return strFileName

    End Function

    ''' <summary>
    ''' Moves a file into the month folder under strTargetFolder with a dated, numbered name.
    ''' strTargetFile, when given, supplies only the name of the archived copy; the data always
    ''' comes from strSourceFile. A missing source is logged and returns False without a message
    ''' box. An exception from the move goes to ErrorHandler, which shows a message box and returns
    ''' False.
    ''' </summary>
    Public Function HandleArchiveFile(strSourceFile As String, strTargetFolder As String, strTargetFile As String) As Boolean

        Dim blnSuccess As Boolean = False

        On Error GoTo ErrorHandler

        If FileIO_FileExists(strSourceFile) = False Then
            ShowProcess("File not found trying to archive file : " & strSourceFile)
        Else
            strTargetFolder = TodaysTargetFolder(strTargetFolder)
            Dim strFile As String = ""
            Dim strExtension As String = ""
            Dim strDestinationFile As String = ""

            If strTargetFile <> "" Then
                strFile = FileIO_FileNameOf(strTargetFile)
            Else
                strFile = FileIO_FileNameOf(strSourceFile)
            End If

            ' The extension is split off so the DXC file id can sit before it. With DXCFileID "A1"
            ' and ExtensionOf giving ".txt", "claim.txt" becomes "claim(A1).txt". An empty
            ' DXCFileID leaves the name unchanged.
            strExtension = ExtensionOf(strFile)
            strFile = Left(strFile, Len(strFile) - Len(strExtension))
            If SubmitOptions.DXCFileID <> "" Then
                strFile = strFile & "(" & SubmitOptions.DXCFileID & ")"
            End If

            ' File.Move throws when the destination exists. UnusedFileName supplies a name that
            ' does not exist yet, so archiving a second file of the same name on the same day
            ' still succeeds.
            strDestinationFile = UnusedFileName(strTargetFolder, "", strFile & strExtension)
            System.IO.File.Move(strSourceFile, strDestinationFile)
            Application.DoEvents()

            blnSuccess = True
        End If

        Return blnSuccess

ErrorHandler:

        MsgBox("An error occure while archiving the file (" & FileIO_FileNameOf(strSourceFile) & ")!" & vbCrLf & vbCrLf & Err.Description & " (" & CStr(Err.Number) & ")", MsgBoxStyle.Exclamation)
        Return False

    End Function

    ''' <summary>
    ''' Removes recvfile.zip, the submitter's log and every file FILEIO_GetFileListing reports in
    ''' the temp files folder. It stops and returns False at the first delete that fails. Every
    ''' exchange handler calls it before Submit, so files from an earlier run cannot be read as this
    ''' run's result. With zero listed files the loop does nothing.
    ''' </summary>
    Public Function PerformCleanup() As Boolean

        If HandleDeleteFile(strApplicationFolder & "\recvfile.zip") = False Then
            Return False
        End If

        If HandleDeleteFile(strApplicationFolder & "\PelnomexITSLog.txt") = False Then
            Return False
        End If

        Dim arrFiles() As String = Nothing
        Dim intCount As Integer = 0
        Dim intLoop As Integer = 0

        FILEIO_GetFileListing(strTempFilesFolder, arrFiles, intCount, "")
        For intLoop = 0 To intCount - 1
            If HandleDeleteFile(arrFiles(intLoop)) = False Then
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Runs the submitter in Validate mode with the given credentials and reports the outcome in
    ''' the display and a message box. If the log exists and ErrorCode still reads "N/A", the
    ''' credentials count as accepted. Only the user id, password, start mode, debug flag and the
    ''' two result fields are set here; all other SubmitOptions fields keep what an earlier call
    ''' left. intErrLine records the last step reached, for the error message.
    ''' </summary>
    Public Function ValidatePassword(strTestUserID As String, strTestPassword As String) As Boolean

        Dim blnSuccess As Boolean = False

        Dim strErrorCode As String = "", strRespMessage As String = ""
        Dim intErrLine As Integer = 0

        On Error GoTo ErrorHandler

        intErrLine = 10
        InsertSeparator()
        ShowProcess("Validating credientials...")

        intErrLine = 20
        ShowProcess("Performing clean up...")
        ' Clean-up deletes recvfile.zip and PelnomexITSLog.txt first, so the log check after Submit
        ' only passes when this run wrote a new log.
        If PerformCleanup() = False Then
            Return False
        End If

        intErrLine = 30
        ShowProcess("Setting configuration options...")
        SubmitOptions.UserId = strTestUserID
        SubmitOptions.Password = strTestPassword

        SubmitOptions.StartMode = [Enum].ApiMode.Validate
        SubmitOptions.ErrorCode = "N/A"
        SubmitOptions.RespMessage = "N/A"
        SubmitOptions.DebugMode = True

        intErrLine = 40
        ShowProcess("Connecting to Change Healthcare...")
        ' Unlike the claim and ERA calls, no ShowProcess callback is handed to Submit here.
        ITSSubmitter.Submitter.Submit(Nothing)

        ' A missing log is treated as a communication failure, and blnSuccess stays False.
        If FileIO_FileExists(strApplicationFolder & "\PelnomexITSLog.txt") = False Then

            ShowProcess("Communication failure -- Unable to locate PelnomexITSLog.txt!")
            MsgBox("Communication failure -- Unable to locate PelnomexITSLog.txt, the program can not continue!", MsgBoxStyle.Exclamation)

        Else

            intErrLine = 50
            strErrorCode = SubmitOptions.ErrorCode
            strRespMessage = SubmitOptions.RespMessage

            ' Any value other than the "N/A" set above came from Submit. The log is dumped to the
            ' display before the message box so the details stay visible.
            If strErrorCode <> "N/A" Then

                ShowProcess(strRespMessage & " (" & strErrorCode & ")")
                DisplayPelnomexITSLog()
                MsgBox(strRespMessage & " (" & strErrorCode & ")", MsgBoxStyle.Exclamation)

            Else

                ShowProcess("Credientials validated!")
                blnSuccess = True
                ShowProcess("Process complete.")
                MsgBox("Youe ITS Credentials appear to be valid!", MsgBoxStyle.Information)

            End If

        End If

        Return blnSuccess

' The handler shows the step and the error but has no Return, so the function ends with its
' default value, False.
ErrorHandler:

        MsgBox("An error occured in step #" & CStr(intErrLine) & ", while validating credentials!" & vbCrLf & vbCrLf & Err.Description & " (" & CStr(Err.Number) & ")", MsgBoxStyle.Exclamation)

    End Function

    ''' <summary>
    ''' Chooses the folder under strRemittanceFilesFolder that unpacked ERA reports go to.
    ''' rfoFULLDATE gives one folder per day, named yyyyMMdd. rfoWEEKLY gives one folder per
    ''' Sunday-to-Saturday week. Any other option value returns an empty string.
    ''' </summary>
    Public Function RemittanceFolderName() As String

        Dim strFolderName As String = ""
        Dim datFirstDay As Date = Nothing
        Dim datLastDay As Date = Nothing

        Select Case intRemitFolderOption

            Case enumRemitFolderOption.rfoFULLDATE
                strFolderName = strRemittanceFilesFolder & "\" & Now.ToString("yyyyMMdd")

            Case enumRemitFolderOption.rfoWEEKLY
                datFirstDay = Now.Date

                ' Weekday with its default first day returns 1 for Sunday. The loop therefore
                ' steps back one day at a time to the Sunday of the current week: a Wednesday
                ' steps back three days, and a Sunday does not move.
                Do Until Weekday(datFirstDay) <= 1
                    datFirstDay = DateAdd(DateInterval.Day, -1, datFirstDay)
                Loop

                datLastDay = datFirstDay
                datLastDay = DateAdd(DateInterval.Day, 6, datLastDay)
                ' The name has the form "<year> (MM-DD to MM-DD)", using the Sunday's year and the
                ' month and day of both ends. A week that crosses into a new year is filed under
                ' the Sunday's year.
                strFolderName = strRemittanceFilesFolder & "\" & CStr(Year(datFirstDay)) & " (" & MyZeroPad(CStr(Month(datFirstDay)), 2) & "-" & MyZeroPad(CStr(datFirstDay.Day), 2) & " to " & MyZeroPad(CStr(Month(datLastDay)), 2) & "-" & MyZeroPad(CStr(datLastDay.Day), 2) & ")"

        End Select

        Return strFolderName

    End Function

    ''' <summary>
    ''' Extracts recvfile.zip into a new timestamped temp folder with the archiver at
    ''' str7ZipLocation. Each extracted file is then rewritten into the remittance folder as an
    ''' ASCII copy under an unused dated "ERAReport.txt" name, and intERAReports counts each one.
    ''' The archiver's exit code is not read, so a failed extraction shows only as a low file count
    ''' in the log.
    ''' </summary>
    Public Sub UnpackRemittanceFile()

        Dim objProcess As Process

        Dim strParams As String = "", strSourceFile As String = ""
        Dim strTargetFolder As String = ""
        Dim strDestinationFolder As String = ""
        Dim arrFiles() As String = Nothing
        Dim intFileCount As Integer = 0, intLoop As Integer = 0, strFileBuffer As String = ""
        Dim strNewFileName As String = ""

        ShowProcess("Retrieving ERA Reports...")

        ShowProcess("Creating necessary folders...")
        strSourceFile = strApplicationFolder & "\recvfile.zip"
        ' The folder name is computed once, so every report from one zip lands in the same day or
        ' week folder.
        strTargetFolder = RemittanceFolderName()
        If Directory.Exists(strTargetFolder) = False Then
            Directory.CreateDirectory(strTargetFolder)
        End If

        ' The seconds timestamp gives each unpack its own folder, unless two unpacks start in the
        ' same second, so files from an earlier zip are not listed again.
        strDestinationFolder = strTempFilesFolder & "\Remittance-" & Now.ToString("yyyyMMdd-HHmmss")
        If Directory.Exists(strDestinationFolder) = False Then
            Directory.CreateDirectory(strDestinationFolder)
        End If

        ShowProcess("Extracting content from recvfile.zip...")

        ' "e" extracts all files without their folder paths, "-y" answers yes to every prompt, and
        ' "-o" names the output folder with no space after the switch. 7-Zip takes the paths with
        ' the system's own separator.
        strParams = Replace("e " & Chr(34) & strSourceFile & Chr(34) & " -y -o" & Chr(34) & strDestinationFolder & Chr(34), "\", IO.Path.DirectorySeparatorChar)

        objProcess = New Process

        objProcess.StartInfo.FileName = str7ZipLocation
        ' The archiver window is visible in development mode or when the form's debug menu item is
        ' checked.
        If blnDevelopmentMode Or frmMain.itmDebugMode.Checked Then
            objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        Else
            objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        End If
        If strParams <> "" Then
            objProcess.StartInfo.Arguments = strParams
        End If
        objProcess.Start()
        objProcess.WaitForExit()
        objProcess.Close()
        objProcess = Nothing

        FILEIO_GetFileListing(strDestinationFolder, arrFiles, intFileCount, "")
        ShowProcess(CStr(intFileCount) & " report files found.")

        For intLoop = 0 To intFileCount - 1

            strSourceFile = arrFiles(intLoop)

            strFileBuffer = My.Computer.FileSystem.ReadAllText(strSourceFile)
            ' Removing CR and LF joins the file into one line; segment ends stay marked by "~".
            strFileBuffer = Replace(strFileBuffer, vbCr, "")
            strFileBuffer = Replace(strFileBuffer, vbLf, "")
            ' // Remove trailing spaces from each segment

            Dim iPos As Integer
            ' Each pass turns every "~ " into "~", and the loop repeats until none is left, so a
            ' run of spaces shrinks by one per pass. "~  NM1" becomes "~ NM1", then "~NM1".
            Do
                iPos = InStr(strFileBuffer, "~ ")
                If iPos = 0 Then
                    Exit Do
                End If
                strFileBuffer = Replace(strFileBuffer, "~ ", "~", , , CompareMethod.Text)
            Loop
            strNewFileName = UnusedFileName(strTargetFolder, "", "ERAReport.txt")
            ShowProcess("Saving " & Path.GetFileName(strNewFileName))
            ' Encoding.ASCII writes any non-ASCII character as "?". The name from UnusedFileName
            ' does not exist yet, so nothing earlier is overwritten.
            My.Computer.FileSystem.WriteAllText(strNewFileName, strFileBuffer, False, Encoding.ASCII)
            intERAReports += 1

        Next

        On Error Resume Next

        ShowProcess("Reports extracted...")

    End Sub

    ''' <summary>
    ''' Reads ITSUserList.txt, one account per CRLF-separated line in the form "description,user
    ''' id,password", and runs the ERA/response request for each. Lines starting with "#" and empty
    ''' lines are skipped. The first request that returns False ends the whole list. When the file
    ''' does not exist, nothing happens.
    ''' </summary>
    Public Sub ProcessAllITSUsers(submitTo As [Enum].SubmitTo)
        Dim strITSUserListFileName As String = ""
        Dim arrUserList() As String = Nothing
        Dim intLoop As Integer = 0
        Dim strCurrentRow As String = ""
        Dim arrValues() As String = Nothing

        strITSUserListFileName = strApplicationFolder & "\ITSUserList.txt"

        If File.Exists(strITSUserListFileName) Then

            ShowProcess("Processing ITS User list...")

            arrUserList = Split(File.ReadAllText(strITSUserListFileName), vbCrLf)
            For intLoop = 0 To UBound(arrUserList)

                strCurrentRow = arrUserList(intLoop)
                If Left(strCurrentRow, 1) <> "#" Then
                    If strCurrentRow <> "" Then
                        arrValues = Split(strCurrentRow, ",")
                        ' Exactly three fields are required, so a comma inside a password makes
                        ' four and the line is logged as invalid and skipped. Spaces around the
                        ' fields are trimmed by the callee.
                        If UBound(arrValues) + 1 = 3 Then
                            If Not HandleRequestERAReportsAndResponses(arrValues(0), arrValues(1), arrValues(2), submitTo) Then
                                Exit Sub
                            End If
                        Else
                            ShowProcess("Invalid ITS User Data! (" & strCurrentRow & ")")
                        End If
                    End If
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Uses the stored credentials for submitTo, taken from GetUserID and GetPassword, instead of
    ''' values from the user list.
    ''' </summary>
    Public Function HandleRequestERAReportsAndResponses(strDescription As String, submitTo As [Enum].SubmitTo) As Boolean

        Return HandleRequestERAReportsAndResponses(strDescription,
                                                   GetUserID(submitTo),
                                                   GetPassword(submitTo),
                                                   submitTo)
    End Function

    ''' <summary>
    ''' Downloads ERA reports (Medical) or response files (Dental) through the submitter in Receive
    ''' mode. The two form checkboxes choose the receive type, and a choice the target cannot serve
    ''' returns False before cleanup. After Submit the log must exist. ErrorCode "4390" for a
    ''' non-Dental target offers to turn ERA download off, "209" is logged as success, and any other
    ''' code except "N/A" is shown with the log. On success, Medical unpacks and archives
    ''' recvfile.zip, while Dental turns its 277 and 999 response files into CSV summaries.
    ''' </summary>
    Public Function HandleRequestERAReportsAndResponses(strDescription As String, strITSUserID As String, strITSPassword As String, submitTo As [Enum].SubmitTo) As Boolean

        Dim blnSuccess As Boolean = False
        Dim strErrorCode As String = "", strRespMessage As String = ""
        Dim intErrLine As Integer = 0, strTitle As String = ""

        On Error GoTo ErrorHandler

        strDescription = Trim(strDescription)
        strITSUserID = Trim(strITSUserID)
        strITSPassword = Trim(strITSPassword)

        intErrLine = 10
        InsertSeparator()

        Dim receivingType As [Enum].ReceiveType = [Enum].ReceiveType.ALL

        Dim operationTitle As String = "Downloading ERA reports and requesting response files"
        ' Only the 999 box checked means responses only and requires Dental. Only the 835 box
        ' checked means ERA only and requires Medical. With both or neither checked,
        ' ReceiveType.ALL and the default title stay.
        If frmMain.chkRequest999s.Checked And Not frmMain.chkRequest835s.Checked Then
            If submitTo <> [Enum].SubmitTo.Dental Then
                ShowProcess("Can only request responses from DentalXChange")
                Return False
            End If
            operationTitle = "Requesting response files"
            receivingType = [Enum].ReceiveType.RESPONSE_ONLY
        ElseIf Not frmMain.chkRequest999s.Checked And frmMain.chkRequest835s.Checked Then
            If submitTo <> [Enum].SubmitTo.Medical Then
                ShowProcess("Can only request ERA Reports from ChangeHealthCare")
                Return False
            End If
            operationTitle = "Downloading ERA reports"
            receivingType = [Enum].ReceiveType.ERA_ONLY
        End If
        ShowProcess(operationTitle & "...")

        intErrLine = 20
        ShowProcess("Performing pre-request clean up...")
        If PerformCleanup() = False Then
            Return False
        End If

        ' The description header appears only for Medical requests with a non-empty description,
        ' such as rows from ITSUserList.txt.
        If submitTo = [Enum].SubmitTo.Medical And strDescription <> "" Then
            intErrLine = 25
            ShowProcess("")
            ShowProcess("Checking for ERA Reports for...")
            ShowProcess(strDescription)
            ShowProcess("")
        End If

        intErrLine = 30
        ShowProcess("Setting configuration options...")

        Dim receiveFile As String = ""
        ' Dental sets server, organisation, test-server flag, folders and receive type. Medical
        ' sets only the "ERA" message type and a temp receive file, so its receivingType is not
        ' passed on. A target that is neither sets none of these and leaves receiveFile empty.
        ' Fields not assigned keep their earlier SubmitOptions values.
        If submitTo = [Enum].SubmitTo.Dental Then
            SubmitOptions.ServerUrl = GetServerURL(submitTo)
            SubmitOptions.OrganizationId = GetOrganizationID(submitTo)
            SubmitOptions.UseTestServer = useTestServer
            SubmitOptions.RemittanceFilesFolder = strRemittanceFilesFolder
            SubmitOptions.ReceivedFilesFolder = strReceivedFilesFolder
            SubmitOptions.ReceiveType = receivingType
        ElseIf submitTo = [Enum].SubmitTo.Medical Then
            SubmitOptions.MessageType = "ERA"
            receiveFile = strTempFilesFolder & "\ERAReport.tmp"
            SubmitOptions.ReceiveFile = receiveFile
        End If
        SubmitOptions.UserId = strITSUserID
        SubmitOptions.Password = strITSPassword
        SubmitOptions.SubmitTo = submitTo
        SubmitOptions.StartMode = [Enum].ApiMode.Receive
        SubmitOptions.ErrorCode = "N/A"
        SubmitOptions.RespMessage = "N/A"
        SubmitOptions.ClaimFile = ""
        SubmitOptions.DebugMode = True
        ' DXCFileID is cleared so that HandleArchiveFile does not add an id left from an earlier
        ' submission to the names of this run's archived files.
        SubmitOptions.DXCFileID = ""

        intErrLine = 40
        ShowProcess("Connecting with " & SubmissionPartner.GetDentalName(submitTo) & " Server...")
        ' GetDentalName supplies the partner name for every target here. ShowProcess is passed so
        ' that Submit can report its progress.
        ITSSubmitter.Submitter.Submit(AddressOf ShowProcess)

        If Not FileIO_FileExists(strApplicationFolder & "\PelnomexITSLog.txt") Then

            ShowProcess("Communication failure -- Unable to locate PelnomexITSLog.txt!")
            MsgBox("Communication failure -- Unable to locate PelnomexITSLog.txt, the program can not continue!", MsgBoxStyle.Exclamation)

        Else

            intErrLine = 50
            strErrorCode = SubmitOptions.ErrorCode
            strRespMessage = SubmitOptions.RespMessage

            ' "4390" counts only for non-Dental targets. Answering Yes unchecks the ERA box and
            ' writes REQUEST_REMITTANCE = False to the OPTIONS section of the INI file. blnSuccess
            ' stays False either way.
            If submitTo <> [Enum].SubmitTo.Dental And strErrorCode = "4390" Then

                ShowProcess(strRespMessage & " (" & strErrorCode & ")")
                If MsgBox("The message received from Change Healthcare indicates that you are not approved to download electronic remittance reports." & vbCrLf & vbCrLf & "Would you like to disable this function for now?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                    frmMain.chkRequest835s.Checked = False
                    objMyINI.WriteBoolean("OPTIONS", "REQUEST_REMITTANCE", False)
                    ShowProcess("Remittance report download function disabled.")
                End If

            Else

                intErrLine = 60
                ' "209" is logged and rewritten to "N/A" so the success path below runs. For
                ' Medical the function returns True at once, without checking the receive file or
                ' unpacking; Dental goes on to process its response files.
                If strErrorCode = "209" Then
                    ShowProcess(strRespMessage)
                    strErrorCode = "N/A"
                    blnSuccess = True
                    If submitTo = [Enum].SubmitTo.Medical Then
                        Return blnSuccess
                    End If
                End If

                If strErrorCode <> "N/A" Then

                    ShowProcess(strRespMessage & " (" & strErrorCode & ")")
                    DisplayPelnomexITSLog()
                    MsgBox(strRespMessage & " (" & strErrorCode & "), the program can not continue!", MsgBoxStyle.Exclamation)

                Else

                    intErrLine = 70
                    If submitTo = [Enum].SubmitTo.Medical Then
                        ' A missing receive file returns False with a message box, leaving
                        ' recvfile.zip for the next cleanup to delete.
                        If FileIO_FileExists(receiveFile) = False Then
                            ShowProcess("Unable to locate " & FileIO_FileNameOf(receiveFile) & "!")
                            MsgBox("Unable to locate " & FileIO_FileNameOf(receiveFile) & ", the program can not continue!", MsgBoxStyle.Exclamation)
                            Return blnSuccess
                        End If

                        ' Without recvfile.zip only a line is logged. The archive call below then
                        ' logs its own not-found line, the temp receive file is still deleted, and
                        ' the run still ends as a success.
                        If IO.File.Exists(strApplicationFolder & "\recvfile.zip") Then
                            UnpackRemittanceFile()
                        Else
                            ShowProcess("Unable to locate " & strApplicationFolder & "\recvfile.zip")
                        End If

                        ' Archiving follows unpacking because HandleArchiveFile moves the zip out
                        ' of the application folder.
                        HandleArchiveFile(strApplicationFolder & "\recvfile.zip", strReceivedFilesFolder, "ERAReport.zip")
                        HandleDeleteFile(receiveFile)
                    End If

                    If submitTo = [Enum].SubmitTo.Dental Then
                        intErrLine = 71
                        ShowProcess("Processing 277 response files...")
                        Dim result277 As String = ""
                        ' The 277 summary goes to response_277_detail.csv in the received files
                        ' folder. If X12Manipulator.IsFileInUse reports that file in use, the call
                        ' returns False before any processing.
                        result277 = strReceivedFilesFolder + "\response_277_detail.csv"
                        If X12Manipulator.IsFileInUse(result277) Then
                            ShowProcess("Either cannot create " & result277 & " or it is in use. Cannot proceed!")
                            Return blnSuccess
                        End If
                        ' A False from Process277ResponseFiles only skips the pointer line; the
                        ' run continues to the 999 step.
                        If X12Manipulator.Process277ResponseFiles(strReceivedFilesFolder, result277, type277FileNames) Then
                            ShowProcess("Please check " & result277 & " file for details!")
                        End If
                    End If

                    If submitTo = [Enum].SubmitTo.Dental Then
                        intErrLine = 72
                        Dim parser999 As New ResponseUtilityFor999Files.ParserFor999Files
                        Dim resultList999 As New List(Of Tuple(Of Boolean, String, String))
                        Dim acceptanceString As String
                        Dim successCount As Integer = 0
                        ShowProcess("Processing 999 response files...")
                        ' Each result tuple holds the acceptance flag, the 999 file path and its
                        ' CSV path. Accepted names go to type999FileNames and rejected ones to
                        ' type999ErrorFileNames, both as bare file names. A False from the parser
                        ' ends the call with False.
                        If parser999.Process999FileOnTheFly(strArchiveFilesFolder, strReceivedFilesFolder, resultList999) Then
                            For Each aCheckValue In resultList999
                                If aCheckValue.Item1 Then
                                    successCount += 1
                                    acceptanceString = "accepted."
                                    type999FileNames.Add(Path.GetFileName(aCheckValue.Item2))
                                Else
                                    acceptanceString = "rejected."
                                    type999ErrorFileNames.Add(Path.GetFileName(aCheckValue.Item2))
                                End If
                                ShowProcess("" & aCheckValue.Item2 & " is " & acceptanceString)
                                ShowProcess("CSV file is at " & aCheckValue.Item3 & ".")
                            Next

                            ' The rejected count is the total minus successCount: 5 files with 3
                            ' accepted report 2 rejected.
                            ShowProcess("# of 999 files for this run: " & resultList999.Count.ToString() & ". # accepted: " & successCount.ToString() & ". # rejected: " & (resultList999.Count - successCount).ToString() & ".")
                        Else
                            ShowProcess("Error in opening csv file!")
                            Return blnSuccess
                        End If
                    End If

                    blnSuccess = True
                    ShowProcess("Process complete.")

                End If

            End If

        End If

        Return blnSuccess

' No Return follows, so the function gives False. operationTitle names the operation that was
' under way when the error happened.
ErrorHandler:

        MsgBox("An error occured while " & operationTitle & " (Step #" & CStr(intErrLine) & ")" & vbCrLf & vbCrLf & Err.Description & " (" & CStr(Err.Number) & ")", MsgBoxStyle.Exclamation)

    End Function

    ''' <summary>
    ''' Copies the pages of a report that contain "(CP-O-NOA-P)" into one NOA report file. Capture
    ''' starts at the line holding the marker, which is included, and stops at the next line holding
    ''' a form feed, which is not. Once anything has been captured, every form feed adds a blank
    ''' line and an 80-character "#" rule, even after a page that was not captured. If nothing
    ''' matched, no file is written and intNOAReportCount is unchanged.
    ''' </summary>
    Public Sub ExtractNOAReports(strSource As String)

        Dim intLineCounter As Integer = 0, strLine As String = "", blnContinue As Boolean = False
        Dim arrAllLines() As String = Nothing, strContent As String = ""

        arrAllLines = Split(File.ReadAllText(strSource), vbCrLf)
        For intLineCounter = 0 To UBound(arrAllLines)
            strLine = arrAllLines(intLineCounter)
            ' The text compare matches the marker in any letter case. When the marker and a form
            ' feed share a line, the form feed check runs second and wins, so that line is not
            ' captured.
            If InStr(strLine, "(CP-O-NOA-P)", CompareMethod.Text) > 0 Then
                blnContinue = True
            End If
            If InStr(strLine, vbFormFeed, CompareMethod.Text) > 0 Then
                If strContent <> "" Then
                    strContent &= vbCrLf & vbCrLf & StrDup(80, "#") & vbCrLf
                End If
                blnContinue = False
            End If
            If blnContinue = True Then
                If strContent <> "" Then
                    strContent &= vbCrLf
                End If
                strContent &= strLine
            End If
        Next

        If strContent <> "" Then
            ' The file goes under "<report folder>\yyyy-MM\NOA Reports" with an unused dated name.
            File.WriteAllText(UnusedFileName(TodaysTargetFolder(strReportFilesFolder), "NOA Reports", "NOAReport.txt"), strContent)
            intNOAReportCount += 1
        End If

    End Sub

    ''' <summary>
    ''' Requests EOB reports in Receive mode with MessageType "MCD" and the Medical credentials
    ''' strUserID and strPassword. The receive file name is fixed in advance under "EOB Reports" in
    ''' this month's report folder. On a clean result it counts and records the report if that file
    ''' exists, optionally extracts NOA pages, and archives recvfile.zip. ErrorCode "209" is logged
    ''' and returns True without looking for a report file.
    ''' </summary>
    Public Function HandleRequestEOBReports() As Boolean

        Dim blnSuccess As Boolean = False
        Dim strErrorCode As String = "", strRespMessage As String = ""
        Dim intErrLine As Integer = 0, strReportFile As String = ""

        On Error GoTo ErrorHandler

        intErrLine = 10
        InsertSeparator()
        ShowProcess("Requesting EOB Reports...")

        intErrLine = 20
        ShowProcess("Performing clean up...")
        If PerformCleanup() = False Then
            Return False
        End If

        intErrLine = 30

        intErrLine = 40
        ShowProcess("Setting configuration options...")
        ' UnusedFileName does not create the file. The existence check after Submit decides
        ' whether a report is counted.
        strReportFile = UnusedFileName(TodaysTargetFolder(strReportFilesFolder), "EOB Reports", "EOBReport.txt")

        SubmitOptions.UserId = strUserID
        SubmitOptions.Password = strPassword
        SubmitOptions.StartMode = [Enum].ApiMode.Receive
        SubmitOptions.ErrorCode = "N/A"
        SubmitOptions.RespMessage = "N/A"
        SubmitOptions.DebugMode = True
        SubmitOptions.MessageType = "MCD"
        SubmitOptions.ClaimFile = ""
        SubmitOptions.ReceiveFile = strReportFile
        SubmitOptions.DXCFileID = ""

        intErrLine = 50
        ShowProcess("Connecting with Change Healthcare ITS Server...")
        ITSSubmitter.Submitter.Submit(Nothing)

        If FileIO_FileExists(strApplicationFolder & "\PelnomexITSLog.txt") = False Then

            ShowProcess("Communication failure -- Unable to locate PelnomexITSLog.txt!")
            MsgBox("Communication failure -- Unable to locate PelnomexITSLog.txt, the program can not continue!", MsgBoxStyle.Exclamation)

        Else

            intErrLine = 60
            strErrorCode = SubmitOptions.ErrorCode
            strRespMessage = SubmitOptions.RespMessage

            If strErrorCode = "209" Then
                ShowProcess(strRespMessage)
                strErrorCode = "N/A"
                blnSuccess = True

            ElseIf strErrorCode <> "N/A" Then
                ShowProcess(strRespMessage & " (" & strErrorCode & ")")
                DisplayPelnomexITSLog()
                MsgBox(strRespMessage & " (" & strErrorCode & ")", MsgBoxStyle.Exclamation)

            Else

                If FileIO_FileExists(strReportFile) Then
                    eobFileNames.Add(Path.GetFileName(strReportFile))
                    intEOBReports += 1
                    ShowProcess("Saved : " & FileIO_FileNameOf(strReportFile))
                    If blnExtractNOAReports Then
                        ExtractNOAReports(strReportFile)
                    End If
                End If

                intErrLine = 70
                ' The archive result is ignored. If no recvfile.zip came back, HandleArchiveFile
                ' only logs a not-found line and success still stands.
                HandleArchiveFile(strApplicationFolder & "\recvfile.zip", strReceivedFilesFolder, "EOBReport.zip")

                blnSuccess = True
                ShowProcess("Process complete.")

            End If

        End If

        Return blnSuccess

' No Return follows, so the function gives False.
ErrorHandler:

        MsgBox("An error occure in step #" & CStr(intErrLine) & ", while downloading estimation of benefits reports!" & vbCrLf & vbCrLf & Err.Description & " (" & CStr(Err.Number) & ")", MsgBoxStyle.Exclamation)

    End Function

    ''' <summary>
    ''' Returns True only when the old submitter id no longer appears anywhere in the file's text.
    ''' HandleSubmitClaim calls it right after X12Manipulator.ReplaceSubmitterId to confirm the
    ''' change.
    ''' </summary>
    Public Function ValidIDChange(strFileName As String) As Boolean

        Return (InStr(File.ReadAllText(strFileName), "911294999") = 0)

    End Function

    ''' <summary>
    ''' Works the same way for the receiver id, after X12Manipulator.ReplaceReceiverId.
    ''' </summary>
    Public Function ValidRecIDChange(strFileName As String) As Boolean

        Return (InStr(File.ReadAllText(strFileName), "133052274") = 0)

    End Function

    ''' <summary>
    ''' Rewrites values in payer name segments of a claim using the pairs in NPI2EDI.txt, and writes
    ''' the result to a "-modified.txt" path. Each map line has the form "old,new"; both sides are
    ''' trimmed, and each old value is replaced by its new value. When the map file is missing, the
    ''' routine returns without writing anything.
    ''' </summary>
    Public Sub HandleNPI2EDICode(strFileName As String)

        Dim strNPI2EDIFile As String = ""

        strNPI2EDIFile = strApplicationFolder & "\NPI2EDI.txt"

        If IO.File.Exists(strNPI2EDIFile) = False Then
            If blnDisplayedFNFError = False Then
                ShowProcess("NPI2EDI file missing!")
            End If
            blnDisplayedFNFError = True
            ' // Does not exist - must have changed networks, so skip code and just generate file with original npi values

            Exit Sub
        End If

        Dim arrBAddVal() As String = Nothing
        Dim arrWAddVal() As String = Nothing
        Dim intRowNum As Integer = 0
        Dim intLoop As Integer = 0
        Dim strMyBAddVal As String = "", strMyWAddVal As String = ""
        Dim intCommaLoc As Integer = 0
        Dim objFileRef As Object = Nothing
        Dim objCSVAddVal As String = ""

        FileIO_OpenFileForRead(objFileRef, strNPI2EDIFile)
        Do While FileIO_ReadFile(objFileRef, objCSVAddVal) = True

            ' Splits on the first comma only, so the right-hand value may itself contain commas. A
            ' line with no comma closes the list and ends the routine, and no modified file is
            ' written.
            intCommaLoc = InStr(objCSVAddVal, ",")
            If intCommaLoc > 0 Then
                strMyBAddVal = Trim(Left(objCSVAddVal, intCommaLoc - 1))
                strMyWAddVal = Trim(Mid(objCSVAddVal, intCommaLoc + 1, Len(objCSVAddVal)))

                ' Each ReDim keeps one spare slot past the last row. Only the first intRowNum
                ' entries are read below.
                ReDim Preserve arrBAddVal(intRowNum + 1)
                ReDim Preserve arrWAddVal(intRowNum + 1)

                arrBAddVal(intRowNum) = strMyBAddVal
                arrWAddVal(intRowNum) = strMyWAddVal

                intRowNum += 1
            Else
                ShowProcess("Invalid NPI2EDI Entry : " & objCSVAddVal)
                FileIO_CloseFile(objFileRef)
                Exit Sub
            End If

        Loop
        FileIO_CloseFile(objFileRef)

        Dim strModifiedClaimFileName As String = ""
        Dim strClaimFileBuffer As String = ""
        Dim arrAllSegments() As String = Nothing
        Dim intSegmentLoop As Integer = 0
        Dim strEachSegment As String = ""

        ' Replace changes every ".txt" in the path, case-sensitively. When the name holds none,
        ' both names match and the result is written over the claim itself; HandleSubmitClaim
        ' tests for that before copying.
        strModifiedClaimFileName = Replace(strFileName, ".txt", "-modified.txt")
        strClaimFileBuffer = IO.File.ReadAllText(strFileName)
        ' Splitting on "~" gives one entry per segment plus whatever follows the last terminator.
        arrAllSegments = Split(strClaimFileBuffer, "~")
        strClaimFileBuffer = ""

        For intSegmentLoop = 0 To UBound(arrAllSegments)
            strEachSegment = arrAllSegments(intSegmentLoop)
            ' // Do Replace here.
            If InStr(strEachSegment, "NM1*PR*2*", CompareMethod.Text) = 1 Then
                For intLoop = 0 To intRowNum - 1
                    strEachSegment = Replace(strEachSegment, arrBAddVal(intLoop), arrWAddVal(intLoop))
                Next
            End If
            ' The piece after the last "~" gets none, so the copy ends as the claim file does.
            strClaimFileBuffer &= strEachSegment & If(intSegmentLoop < UBound(arrAllSegments), "~", "")
        Next

        IO.File.WriteAllText(strModifiedClaimFileName, strClaimFileBuffer)

    End Sub

    ''' <summary>
    ''' Prepares one claim file, sends it and archives it. First come cleanup and, for Dental or
    ''' MedicalAndDental, pre-submission validation into problem_837_detail.csv beside the claim.
    ''' Next come submitter id replacement and unique transaction set control numbers. Dental
    ''' targets also get a receiver id replacement, and the NPI2EDI conversion is optional. Each
    ''' replacement is checked by reading the claim file again. Any failed check, or an unknown
    ''' claim type, returns False before Submit.
    ''' </summary>
    Public Function HandleSubmitClaim(strClaimFileName As String, submitTo As [Enum].SubmitTo) As Boolean

        Dim blnSuccess As Boolean = False
        Dim strCompressedClaimFileName As String = ""
        Dim strErrorCode As String = "", strRespMessage As String = ""
        Dim intErrLine As Integer = 0

        On Error GoTo ErrorHandler

        intErrLine = 10
        InsertSeparator()
        ShowProcess("Submitting claim file : " & FileIO_FileNameOf(strClaimFileName))

        intErrLine = 20
        ShowProcess("Performing pre-submit clean up...")
        ' A stale log or receipt left behind would be taken for this run's.
        If PerformCleanup() = False Then Return blnSuccess

        ' MedicalAndDental counts as dental for validation and for the receiver id, but not for
        ' the mode choice below.
        If submitTo = [Enum].SubmitTo.Dental Or submitTo = [Enum].SubmitTo.MedicalAndDental Then
            intErrLine = 21
            ShowProcess("Performing pre-submission validation...")
            Dim claimsFolder As String = Path.GetDirectoryName(strClaimFileName)
            Dim preValidationResultFile = ""
            preValidationResultFile = claimsFolder + "\problem_837_detail.csv"
            ' A True from IsFileInUse ends the call with False before the claim is touched.
            If X12Manipulator.IsFileInUse(preValidationResultFile) Then
                ShowProcess("Either cannot create " & preValidationResultFile & " or it is in use. Cannot proceed!")
                Return blnSuccess
            End If
            If Not X12Manipulator.PreSubmissionValidation(strClaimFileName, preValidationResultFile) Then
                ShowProcess("Failed claim pre-submission validation, claim will not be submitted!")
                ShowProcess("Please check " & preValidationResultFile & " for more details.")
                Return blnSuccess
            End If
        End If

        intErrLine = 30
        ShowProcess("Updating submitter id to from 911294999 to 911294888...")
        X12Manipulator.ReplaceSubmitterId(strClaimFileName, "911294999", "911294888")
        If ValidIDChange(strClaimFileName) = False Then

            ShowProcess("Submitter id change failed, claim will not be submitted!")

        Else

            ShowProcess("Submitter id change verified.")
            intErrLine = 31
            ' Each replaced old number is logged; an empty list logs nothing.
            Dim listOfOldNumbers = X12Manipulator.ReplaceTransactionNumbersWithUniqueIdentifier(strClaimFileName)
            For Each aValue In listOfOldNumbers
                ShowProcess(String.Format("Updating transaction set control number to be unique... ({0})", aValue))
            Next

            If submitTo = [Enum].SubmitTo.Dental Or submitTo = [Enum].SubmitTo.MedicalAndDental Then

                intErrLine = 32
                ShowProcess("Updating receiver id to from 133052274 to 330989922...")
                X12Manipulator.ReplaceReceiverId(strClaimFileName, "133052274", "330989922")
                If ValidRecIDChange(strClaimFileName) = False Then

                    ShowProcess("Receiver id change failed, claim will not be submitted!")
                    Return blnSuccess

                End If

                ShowProcess("Receiver id change verified.")

            End If

            If (blnConvertNPI2EDICode) Then
                HandleNPI2EDICode(strClaimFileName)
                ' The converted copy takes the claim's place, so its text is what is sent and
                ' archived, and no copy is left behind to be sent again.
                Dim strModifiedClaimFileName As String = Replace(strClaimFileName, ".txt", "-modified.txt")
                ' The inequality guard skips the copy when no "-modified" name could be formed,
                ' because the claim was already written over.
                If strModifiedClaimFileName <> strClaimFileName And FileIO_FileExists(strModifiedClaimFileName) Then
                    File.Copy(strModifiedClaimFileName, strClaimFileName, True)
                    File.Delete(strModifiedClaimFileName)
                End If
            End If

            intErrLine = 40

            intErrLine = 50
            ShowProcess("Setting configuration options...")

            ' Only Dental gets ApiMode.Both; every other target, MedicalAndDental included, gets
            ' Send.
            Dim mode As [Enum].ApiMode = [Enum].ApiMode.Send
            If submitTo = [Enum].SubmitTo.Dental Then
                mode = [Enum].ApiMode.Both
            End If
            ' For anything other than Medical or Dental, the Get* helpers return the portal
            ' settings.
            SubmitOptions.ServerUrl = GetServerURL(submitTo)
            SubmitOptions.OrganizationId = GetOrganizationID(submitTo)
            SubmitOptions.UserId = GetUserID(submitTo)
            SubmitOptions.Password = GetPassword(submitTo)
            SubmitOptions.SubmitTo = submitTo
            SubmitOptions.UseTestServer = useTestServer
            SubmitOptions.StartMode = mode
            SubmitOptions.ErrorCode = "N/A"
            SubmitOptions.RespMessage = "N/A"
            SubmitOptions.DebugMode = True

            ' ClaimFileType decides the message type. MEDICAL sends "MCD". DENTAL sends "DCD"
            ' unless blnMedicalMessageTypeOnly forces "MCD". UNKNOWN logs a line and ends with
            ' False without calling Submit.
            Dim claimType As [Enum].ClaimType = Nothing
            claimType = ClaimFileType(strClaimFileName)
            If claimType = [Enum].ClaimType.UNKNOWN Then

                ShowProcess("Claim type unknown, unable to submit this file!")

            Else
                If claimType = [Enum].ClaimType.MEDICAL Then
                    ShowProcess("This file contains medical claims...")
                    ShowProcess("MessageType = MCD.")
                    SubmitOptions.MessageType = "MCD"
                End If
                If claimType = [Enum].ClaimType.DENTAL Then
                    ShowProcess("This file contains dental claims...")
                    If blnMedicalMessageTypeOnly Then
                        ShowProcess("Sending using MessageType MCD.")
                        SubmitOptions.MessageType = "MCD"
                    Else
                        ShowProcess("Sending using MessageType DCD.")
                        SubmitOptions.MessageType = "DCD"
                    End If
                End If

                SubmitOptions.ClaimFile = strClaimFileName
                SubmitOptions.DXCFileID = ""
                ' The receipt gets a fresh dated name under "Receipt Reports" in this month's
                ' report folder. DXCFileID is cleared here, and HandleArchiveFile below appends
                ' whatever value it holds after Submit to the archived names.
                SubmitOptions.ReceiveFile = UnusedFileName(TodaysTargetFolder(strReportFilesFolder), "Receipt Reports", "Receipt.txt")

                intErrLine = 60
                Dim submitPartner As Object
                If claimType = [Enum].ClaimType.MEDICAL Then
                    submitPartner = SubmissionPartner.GetMedicalName(submitTo)
                Else
                    submitPartner = SubmissionPartner.GetDentalName(submitTo)
                End If
                ShowProcess("Connecting with " & submitPartner & " Server...")
                ITSSubmitter.Submitter.Submit(AddressOf ShowProcess)

                If FileIO_FileExists(strApplicationFolder & "\PelnomexITSLog.txt") = False Then

                    ShowProcess("Communication failure -- Unable to locate PelnomexITSLog.txt!")
                    MsgBox("Communication failure -- Unable to locate PelnomexITSLog.txt, the program can not continue!", MsgBoxStyle.Exclamation)

                Else

                    intErrLine = 70
                    strErrorCode = SubmitOptions.ErrorCode
                    strRespMessage = SubmitOptions.RespMessage

                    ' As in the other handlers, "209" is logged and rewritten to "N/A", so the
                    ' claim is archived as a success.
                    If strErrorCode = "209" Then
                        ShowProcess(strRespMessage)
                        strErrorCode = "N/A"
                    End If

                    If strErrorCode <> "N/A" Then

                        ShowProcess(strRespMessage & " (" & strErrorCode & ")")
                        DisplayPelnomexITSLog()
                        MsgBox(strRespMessage & " (" & strErrorCode & ")", MsgBoxStyle.Exclamation)

                    Else

                        ShowProcess("Transmission complete, archiving files...")
                        intErrLine = 80
                        ShowProcess("Archiving text verson claim file...")
                        ' The text claim is moved into the archive folder, and the empty target
                        ' name keeps its own name.
                        HandleArchiveFile(strClaimFileName, strArchiveFilesFolder, "")
                        ' A zip beside the claim with the same base name, if present, goes to the
                        ' transmitted files folder.
                        strCompressedClaimFileName = ChangeExtension(strClaimFileName, ".zip")

                        If FileIO_FileExists(strCompressedClaimFileName) Then
                            ShowProcess("Archiving compressed version of claim file...")
                            HandleArchiveFile(strCompressedClaimFileName, strTransmittedFilesFolder, "")
                        End If

                        ' The receipt counter rises on every successful submission, whether or not
                        ' a receipt file came back.
                        intReceiptReports += 1

                        If FileIO_FileExists(strApplicationFolder & "\recvfile.zip") Then
                            ShowProcess("Archiving receipt file...")
                            HandleArchiveFile(strApplicationFolder & "\recvfile.zip", strReceivedFilesFolder, "RcptReport.zip")
                        End If

                        blnSuccess = True
                        ShowProcess("Process complete.")

                    End If

                End If

            End If

        End If

        Return blnSuccess

' Unlike the other handlers, this one also logs the step and the error to the display. No Return
' follows, so the result is False.
ErrorHandler:

        Dim strMyFileName As String = ""
        Dim strMyDescription As String = ""

        strMyFileName = "An error occurred in step #" & CStr(intErrLine) & ", while uploading claim files!"
        ShowProcess(strMyFileName)
        strMyDescription = "Error: " & Err.Description & " (" & CStr(Err.Number) & ")"
        ShowProcess(strMyDescription)
        MsgBox(strMyFileName & vbCrLf & strMyDescription, MsgBoxStyle.Exclamation)

    End Function

    ''' <summary>
    ''' Medical takes the primary settings and Dental the DXC settings. Any other value, such as
    ''' MedicalAndDental, takes the portal settings. The three helpers below follow the same
    ''' mapping.
    ''' </summary>
    Private Function GetServerURL(submitTo As [Enum].SubmitTo) As String
        Dim serverURL As String
        If submitTo = [Enum].SubmitTo.Medical Then
            serverURL = strServerUrl
        ElseIf submitTo = [Enum].SubmitTo.Dental Then
            serverURL = strDXCServerUrl
        Else
            serverURL = strDXCPortalServerUrl
        End If
        Return serverURL
    End Function

    Private Function GetOrganizationID(submitTo As [Enum].SubmitTo) As String
        Dim organizationID As String
        If submitTo = [Enum].SubmitTo.Medical Then
            organizationID = strOrganizationID
        ElseIf submitTo = [Enum].SubmitTo.Dental Then
            organizationID = strDXCOrganizationID
        Else
            organizationID = strDXCPortalOrganizationID
        End If
        Return organizationID
    End Function

    Private Function GetUserID(submitTo As [Enum].SubmitTo) As String
        Dim userID As String
        If submitTo = [Enum].SubmitTo.Medical Then
            userID = strUserID
        ElseIf submitTo = [Enum].SubmitTo.Dental Then
            userID = strDXCUserID
        Else
            userID = strDXCPortalUserID
        End If
        Return userID
    End Function

    Private Function GetPassword(submitTo As [Enum].SubmitTo) As String
        Dim password As String
        If submitTo = [Enum].SubmitTo.Medical Then
            password = strPassword
        ElseIf submitTo = [Enum].SubmitTo.Dental Then
            password = strDXCPassword
        Else
            password = strDXCPortalPassword
        End If
        Return password
    End Function
#End Region

End Module
