' Holds the program's shared state as module-level fields: folder paths, server settings, the INI
' object, report counters and lists of file names by kind. Alongside them are helpers used across
' forms for number and string conversion, classifying claim files split on the tilde segment
' terminator, sizing ListView columns as percentages of the control's width, logging, and opening
' files. SetupListViewColumn must create a column before ResizeListViewColumns can rescale it,
' because the percentage lives in the column's Tag. ShowProcess appends timestamped lines to
' strLogFileName and frmMain.lstProcess, and PopulateTodaysLog reloads that list from the file, so
' strLogFileName has to be set first. Option Strict Off allows the implicit Double-to-Integer
' conversions and the untyped file handles used here.
Option Strict Off
Option Explicit On

Module modMain
    Public Enum ByteType
        intHex = 1
        intString = 2
    End Enum

    ''' <summary>
    ''' The file list's filter: a ClaimFileType value, or AllFiles for none.
    ''' </summary>
    Public Enum TypeOfFile
        AllFiles = 0
        MedicalClaimFiles = ITSLibrary.[Enum].ClaimType.MEDICAL
        DentalClaimFiles = ITSLibrary.[Enum].ClaimType.DENTAL
        UnknownFiles = ITSLibrary.[Enum].ClaimType.INVALID
    End Enum

    ''' <summary>
    ''' How remittance folders are named, as intRemitFolderOption stores it.
    ''' </summary>
    Public Enum enumRemitFolderOption
        rfoFULLDATE = 1
        rfoWEEKLY = 2
    End Enum

    Public Const strPelnomexITSLog As String = "PelnomexITSLog.txt"
    Public Const strReceiveZip As String = "recvfile.zip"

    Public blnDevelopmentMode As Boolean = False

    Public strApplicationFolder As String = ""
    Public strUploadFilesFolder As String = ""
    Public strLogFilesFolder As String = ""
    Public strArchiveFilesFolder As String = ""
    Public strReceivedFilesFolder As String = ""
    Public strRemittanceFilesFolder As String = ""
    Public strReportFilesFolder As String = ""
    Public strTempFilesFolder As String = ""
    Public strTransmittedFilesFolder As String = ""
    Public strResponseFilesFolder As String = ""
    Public str7ZipLocation As String = ""
    Public strCustomerIdentifyer As String = ""
    ''' <summary>
    ''' Three parallel groups of connection settings follow: this one, a DXC group and a DXC portal
    ''' group, each with URL, organization ID, user ID and password.
    ''' </summary>
    Public strServerUrl As String = ""
    Public strOrganizationID As String = ""
    Public strUserID As String = ""
    Public strPassword As String = ""
    Public strLogFileName As String = ""
    Public blnMedicalMessageTypeOnly As Boolean = False
    Public useTestServer As Boolean = False

    Public strDXCServerUrl As String = ""
    Public strDXCOrganizationID As String = ""
    Public strDXCUserID As String = ""
    Public strDXCPassword As String = ""

    Public strDXCPortalServerUrl As String = ""
    Public strDXCPortalOrganizationID As String = ""
    Public strDXCPortalUserID As String = ""
    Public strDXCPortalPassword As String = ""

    ''' <summary>
    ''' Starts as Nothing, so any use before a MyINIClass is assigned throws NullReferenceException.
    ''' </summary>
    Public objMyINI As MyINIClass = Nothing

    Public blnDidCancel As Boolean = False

    Public intERAReports As Integer = 0
    Public intEOBReports As Integer = 0
    Public intReceiptReports As Integer = 0
    Public intRemitFolderOption As Integer = 0
    Public strPathSelectorReturnValue As String = ""
    Public blnExtractNOAReports As Boolean = False
    Public intNOAReportCount As Integer = 0

    Public blnConvertNPI2EDICode As Boolean = False

    ''' <summary>
    ''' These lists start empty and are shared program-wide; each collects file names of one kind,
    ''' with separate lists for error files.
    ''' </summary>
    Public eobFileNames As List(Of String) = New List(Of String)()
    Public dentalFileNames As List(Of String) = New List(Of String)()
    Public dentalErrorFileNames As List(Of String) = New List(Of String)()
    Public medicalFileNames As List(Of String) = New List(Of String)()
    Public medicalErrorFileNames As List(Of String) = New List(Of String)()
    Public type277FileNames As List(Of String) = New List(Of String)()
    Public type999FileNames As List(Of String) = New List(Of String)()
    Public type999ErrorFileNames As List(Of String) = New List(Of String)()

    Public intScaleMode As AutoScaleMode

    ''' <summary>
    ''' Non-numeric input, including an empty string, yields 0 instead of throwing. For example,
    ''' "12.5" gives 12.5 and "abc" gives 0. IsNumeric and CDbl both follow the current culture.
    ''' </summary>
    Public Function MyVal(ByVal strValue As String) As Double
        Dim dblValue As Double = 0

        If Not IsNumeric(strValue) Then
            dblValue = 0
        Else
            dblValue = CDbl(strValue)
        End If

        MyVal = dblValue
    End Function

        ''' <summary>
        ''' Prepends zeros until the length reaches intHowLong, so "42" with 5 gives "00042". A
        ''' string already that long or longer comes back unchanged and is never cut.
        ''' </summary>
        Public Function MyZeroPad(ByVal strValue As String, ByVal intHowLong As Integer) As String
            While Len(strValue) < intHowLong
                strValue = "0" + strValue
            End While

            MyZeroPad = strValue
        End Function

    ''' <summary>
    ''' Scans backward for the last dot in what FileIO_FileNameOf returns and keeps that dot with
    ''' everything after it. For example, "report.old.txt" gives ".txt", and a name with no dot
    ''' gives an empty string.
    ''' </summary>
    Public Function ExtensionOf(ByVal strFilePath As String) As String
        Dim i As Integer = 0
        Dim strExtension As String = ""

        strFilePath = FileIO_FileNameOf(strFilePath)

        For i = Len(strFilePath) To 1 Step -1
            If Mid(strFilePath, i, 1) = "." Then
                strExtension = Mid(strFilePath, i, Len(strFilePath))
                Exit For
            End If
        Next

        ExtensionOf = strExtension
    End Function

    ''' <summary>
    ''' Pumps messages with DoEvents while polling TickCount, which counts milliseconds, so 2.5
    ''' waits until more than 2500 ms have passed. Other event handlers, including ones that call
    ''' back into the caller, can run during the wait.
    ''' </summary>
    Public Sub Wait(ByVal dblHowLong As Double)
        Dim dblStartTick As Double = 0

        dblStartTick = System.Environment.TickCount

        Do
            Application.DoEvents()
        Loop Until System.Environment.TickCount > dblStartTick + (dblHowLong * 1000)
    End Sub

    ''' <summary>
    ''' Maps each byte to the character with the same code, 0 to 255, with no encoding step, so 65
    ''' becomes "A". Each byte rebuilds the string, so the cost grows with the square of the length.
    ''' </summary>
    Public Function BytesToString(ByVal strBuffer() As Byte) As String
        Dim i As Integer = 0

        Dim strString As String = ""
        Dim strChar As String = ""

        For i = 0 To strBuffer.Length - 1
            strChar = Convert.ToChar(strBuffer(i))
            strString = strString + strChar
        Next

        BytesToString = strString
    End Function

    ''' <summary>
    ''' ReadBytes returns fewer bytes than asked near the end of the stream, so the string can be
    ''' shorter than intLength.
    ''' </summary>
    Public Function ReadStringChunk(ByRef objReader As System.IO.BinaryReader, ByVal intLength As Integer) As String
        Return BytesToString(objReader.ReadBytes(intLength))
    End Function

    ''' <summary>
    ''' Returns the payer name from the first N1*PR* or NM1*PR*2* tag in the file's opening
    ''' segments, in proper case. It returns an empty string when the file is missing or no tag is
    ''' found.
    ''' </summary>
    Public Function xPayerName(ByVal strFileName As String) As String
        Dim i As Integer = 0
        Dim strFileLines() As String = Nothing
        Dim intFileLinesMax As Integer = 0
        Dim intIndex As Integer = 0
        Dim strLine As String = ""
        Dim intStart As Integer = 0
        Dim strCustomerName As String = ""

        If System.IO.File.Exists(strFileName) Then
            strFileLines = Split(System.IO.File.ReadAllText(strFileName), "~")

            intFileLinesMax = UBound(strFileLines) + 1
            ' Only segments 0 to 10 are searched, because the payer segment is expected near the
            ' top of the file; a shorter file is searched to its end.
            For intIndex = 0 To Math.Min(10, intFileLinesMax - 1)
                strLine = strFileLines(intIndex)

                ' vbTextCompare makes the tag match regardless of letter case.
                i = InStr(strLine, "N1*PR*", vbTextCompare)

                If i > 0 Then
                    ' Offsets count from the tag, wherever it stands in the segment. "N1*PR*" is 6
                    ' characters, so the name starts 7 into it, and "NM1*PR*2*" is 9, so 10.
                    intStart = 7
                Else
                    i = InStr(strLine, "NM1*PR*2*", vbTextCompare)
                    If i > 0 Then
                        intStart = 10
                    End If
                End If

                If i > 0 Then
                    ' Example: in the segment "N1*PR*PAYER NAME*XV*123" the tag is at 1, so Mid
                    ' starts at 7 and gives "PAYER NAME*XV*123". Cutting at the next asterisk
                    ' leaves "PAYER NAME", which StrConv turns into "Payer Name".
                    strCustomerName = Mid(strLine, i + intStart - 1, Len(strLine))

                    i = InStr(strCustomerName, "*", vbBinaryCompare)

                    If i > 0 Then
                        strCustomerName = Left(strCustomerName, i - 1)
                    End If

                    strCustomerName = StrConv(strCustomerName, vbProperCase)

                    ' The first matching segment wins; later segments are not examined.
                    Exit For
                End If
            Next
        End If

        xPayerName = strCustomerName
    End Function

    ''' <summary>
    ''' Reads the whole file but matches only its first 255 characters against version identifier
    ''' codes, case-sensitively. The checks run in sequence and each match overwrites the result, so
    ''' the last matching code decides. ERA is checked last, so it wins when its code appears
    ''' alongside another.
    ''' </summary>
    Public Function ClaimFileType(ByVal strFileName As String) As ITSLibrary.[Enum].ClaimType
        Dim strTemp As String = ""

        ClaimFileType = ITSLibrary.[Enum].ClaimType.INVALID

        ' A missing file leaves strTemp empty, so no code matches and the result stays INVALID.
        If System.IO.File.Exists(strFileName) Then
            strTemp = System.IO.File.ReadAllText(strFileName)

            ' An empty or whitespace-only file returns INVALID at once.
            If Trim(strTemp) = "" Then
                ClaimFileType = ITSLibrary.[Enum].ClaimType.INVALID
                Exit Function
            End If
        End If

        strTemp = Left(strTemp, 255)

        If InStr(strTemp, "004010X097A1", vbBinaryCompare) > 0 Then
            ClaimFileType = ITSLibrary.[Enum].ClaimType.DENTAL
        End If

        If InStr(strTemp, "004010X098A1", vbBinaryCompare) > 0 Then
            ClaimFileType = ITSLibrary.[Enum].ClaimType.MEDICAL
        End If

        If InStr(strTemp, "004010X096A1", vbBinaryCompare) > 0 Then
            ClaimFileType = ITSLibrary.[Enum].ClaimType.MEDICAL
        End If

        If InStr(strTemp, "005010X224A2", vbBinaryCompare) > 0 Then
            ClaimFileType = ITSLibrary.[Enum].ClaimType.DENTAL
        End If

        If InStr(strTemp, "005010X222A1", vbBinaryCompare) > 0 Then
            ClaimFileType = ITSLibrary.[Enum].ClaimType.MEDICAL
        End If

        If InStr(strTemp, "005010X223A2", vbBinaryCompare) > 0 Then
            ClaimFileType = ITSLibrary.[Enum].ClaimType.MEDICAL
        End If

        If InStr(strTemp, "005010X221", vbBinaryCompare) > 0 Then
            ClaimFileType = ITSLibrary.[Enum].ClaimType.ERA
        End If
    End Function

    Public Function ClaimFileField(ByVal strFileName As String, ByVal intRow As Integer, ByVal intCol As Integer) As String
        Dim strLines() As String = Nothing
        Dim intMaxRows As Integer = 0
        Dim strData As String = ""

        strLines = Split(System.IO.File.ReadAllText(strFileName), "~", -1, vbTextCompare)
        intMaxRows = UBound(strLines) + 1

        ClaimFileField = strData
    End Function

    ''' <summary>
    ''' Only DENTAL, MEDICAL and ERA count as valid, and a missing file is invalid. The message box
    ''' appears only when blnDisplayError is True.
    ''' </summary>
    Public Function ValidClaimType(ByVal strFileName As String, Optional ByVal blnDisplayError As Boolean = False) As Boolean
        Dim intType As ITSLibrary.[Enum].ClaimType
        Dim blnValid As Boolean = False

        If FileIO_FileExists(strFileName) Then
            intType = ClaimFileType(strFileName)

            blnValid = (intType = ITSLibrary.[Enum].ClaimType.DENTAL Or intType = ITSLibrary.[Enum].ClaimType.MEDICAL Or intType = ITSLibrary.[Enum].ClaimType.ERA)
        End If

        If Not blnValid Then
            If blnDisplayError Then
                MsgBox("Invalid claim type!" & vbCrLf & vbCrLf & "Selected files must contain either Medical, Dental or ERA information!", vbExclamation)
            End If
        End If

        ValidClaimType = blnValid
    End Function

    ''' <summary>
    ''' Clears columns and items and sets a single-select, full-row details view with grid lines.
    ''' </summary>
    Public Sub InitializeListView(ByVal objListView As ListView)
        objListView.Columns.Clear()
        objListView.Items.Clear()

        objListView.View = View.Details
        objListView.FullRowSelect = True
        objListView.MultiSelect = False
        objListView.Items.Clear()
        objListView.GridLines = True

        ' With HideSelection False, the selected row stays highlighted when the control loses
        ' focus.
        objListView.HideSelection = False
    End Sub

    Public Sub SetupListViewColumn(ByVal objListView As ListView, ByVal strTitle As String, ByVal intPercentage As Integer, ByVal enumJustification As HorizontalAlignment)
        Dim intWidth As Integer = 0

        ' Width is the client width times the percentage, so 400 pixels at 25 gives 100. The
        ' Double result is rounded to Integer, which Option Strict Off allows. The percentage is
        ' kept in Tag so ResizeListViewColumns can recompute the width later.
        intWidth = objListView.ClientRectangle.Width * (intPercentage / 100)

        objListView.Columns.Add(strTitle, intWidth, enumJustification)
        objListView.Columns(objListView.Columns.Count - 1).Tag = intPercentage
    End Sub

    Public Sub ResizeListViewColumns(ByVal objListView As ListView)
        Dim i As Integer = 0

        Dim intPercentage As Integer = 0
        Dim intWidth As Integer = 0
        Dim intListWidth As Integer = 0

        intListWidth = objListView.ClientRectangle.Width

        For i = 0 To objListView.Columns.Count - 1
            ' A column whose Tag was never set gives CInt(Nothing), which is 0, so that column
            ' collapses to zero width.
            intPercentage = CInt(objListView.Columns(i).Tag)
            intWidth = intListWidth * (intPercentage / 100)

            objListView.Columns(i).Width = intWidth
        Next
    End Sub

    Public Sub AddOneListViewItem(ByVal objListView As ListView, ByVal ParamArray strItemList() As String)
        Dim objItem As ListViewItem = Nothing

        ' The first string becomes the item text, and the rest become its subitems in column
        ' order.
        objItem = New ListViewItem(strItemList)

        objListView.Items.Add(objItem)
    End Sub

    ''' <summary>
    ''' Adds the widths of the columns before intCol to the control's Left, giving an x position in
    ''' the parent's coordinates. With Left 10 and widths 100 and 50, column 2 starts at 160.
    ''' </summary>
    Public Function ListViewColumnLeft(ByVal objListView As ListView, ByVal intCol As Integer) As Integer
        Dim i As Integer = 0
        Dim intLastColumnEnd As Integer = 0

        For i = 0 To intCol - 1
            intLastColumnEnd = intLastColumnEnd + objListView.Columns(i).Width
        Next

        ListViewColumnLeft = objListView.Left + intLastColumnEnd
    End Function

    Public Function ListViewColumnWidth(ByVal objListView As ListView, ByVal intCol As Integer) As Integer
        Return objListView.Columns(intCol).Width
    End Function

    ''' <summary>
    ''' Creates, reads back, appends to and deletes a file in the folder, named after
    ''' Application.ProductName with a .TMP extension. The function has no path that returns False;
    ''' it returns True once all steps complete.
    ''' </summary>
    Public Function TestPermissions(ByVal strFolderPath As String) As Boolean
        Dim strTestFile As String = ""
        Dim objTestFile = Nothing
        Dim blnValid As Boolean = False
        Dim strData As String = ""

        strTestFile = strFolderPath + "\" + Application.ProductName + ".TMP"

        FileIO_OpenFileForWrite(objTestFile, strTestFile, FileIO_Operations.OpenForOuput)
        FileIO_WriteFile(objTestFile, "CREATE - THIS IS A PERMISSIONS TEST - " & Now())
        FileIO_CloseFile(objTestFile)

        FileIO_OpenFileForRead(objTestFile, strTestFile)
        FileIO_ReadFile(objTestFile, strData)
        FileIO_CloseFile(objTestFile)


        FileIO_OpenFileForWrite(objTestFile, strTestFile, FileIO_Operations.OpenForAppend)
        FileIO_WriteFile(objTestFile, "APPEND - THIS IS A PERMISSIONS TEST - " & Now())
        FileIO_WriteFile(objTestFile, "Read : " + strData & Now())
        FileIO_CloseFile(objTestFile)

        FileIO_DeleteFile(strTestFile, True)

        blnValid = True
        TestPermissions = blnValid
    End Function

    ''' <summary>
    ''' Replaces lstProcess's contents with every line of the log file, selecting each line as it is
    ''' added so the last one ends up selected and in view. Nothing changes when the log file does
    ''' not exist.
    ''' </summary>
    Public Sub PopulateTodaysLog()
        Dim objFile = Nothing
        Dim strLine As String = ""

        If FileIO_FileExists(strLogFileName) Then

            frmMain.lstProcess.Items.Clear()
            ' BeginUpdate holds off repainting while the lines are added, and EndUpdate below
            ' releases it.
            frmMain.lstProcess.BeginUpdate()

            FileIO_OpenFileForRead(objFile, strLogFileName)

            While FileIO_ReadFile(objFile, strLine)
                frmMain.lstProcess.Items.Add(strLine)
                frmMain.lstProcess.SelectedIndex = frmMain.lstProcess.Items.Count - 1
            End While

            FileIO_CloseFile(objFile)
            frmMain.lstProcess.Refresh()
            frmMain.lstProcess.EndUpdate()

        End If
    End Sub

    ''' <summary>
    ''' Writes only when blnDevelopmentMode is True, appending a timestamped line to Debug.log in
    ''' strApplicationFolder.
    ''' </summary>
    Public Sub xDebugDump(ByVal strMessage As String)
        Dim objFile = Nothing
        Dim strDumpFile As String = ""
        Dim strLine As String = ""

        If blnDevelopmentMode Then
            strLine = Now() & " - " + strMessage
            strDumpFile = strApplicationFolder + "\" + "Debug.log"

            FileIO_OpenFileForWrite(objFile, strDumpFile, FileIO_Operations.OpenForAppend)

            FileIO_WriteFile(objFile, strLine)

            FileIO_CloseFile(objFile)
        End If
    End Sub

    ''' <summary>
    ''' Each message goes to two places as the same timestamped text. It is appended to the log file
    ''' and added to lstProcess, which then selects it so the newest line stays visible. Now() is
    ''' formatted by the current culture.
    ''' </summary>
    Public Sub ShowProcess(ByVal strMessage As String)
        Dim objFile = Nothing
        Dim strLine As String = ""

        strLine = Now() & " - " + strMessage

        FileIO_OpenFileForWrite(objFile, strLogFileName, FileIO_Operations.OpenForAppend)
        FileIO_WriteFile(objFile, strLine)
        FileIO_CloseFile(objFile)

        frmMain.lstProcess.Items.Add(strLine)
        frmMain.lstProcess.SelectedIndex = frmMain.lstProcess.Items.Count - 1

        frmMain.lstProcess.Refresh()
    End Sub

    Public Sub InsertSeparator()
        ' Skips the separator on an empty list, so the list never starts with one. The 80 equals
        ' signs go through ShowProcess, so they are written to the log file too.
        If frmMain.lstProcess.Items.Count > 0 Then
            ShowProcess(StrDup(80, "="))
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after frmClaimParser closes. A missing file shows a message and returns
    ''' False. An invalid type returns False silently, because ValidClaimType is called without
    ''' blnDisplayError. An error shows its description and number, then falls out of the function,
    ''' which returns False.
    ''' </summary>
    Public Function HandleOpenInClaimParser(ByVal strFileName As String) As Boolean
        Dim strFile As String = ""
        Dim intAnswer As Long = 0

        On Error GoTo ErrorHandler

        strFile = FileIO_FileNameOf(strFileName)

        If Not FileIO_FileExists(strFileName) Then
            MsgBox("Unable to find file " + strFile + "!", vbExclamation)
            Return False
        End If

        If Not ValidClaimType(strFileName) Then
            Return False
        End If

        frmClaimParser.strFileToParse = strFileName
        frmClaimParser.ShowDialog()
        Return True

ErrorHandler:
        intAnswer = MsgBox("An error occured while opening the file " & strFile & "!" & vbCrLf & vbCrLf & Err.Description & "(" & Err.Number & ")", vbExclamation)
    End Function

    Public Sub HandleFileDblClick(ByVal strFileName As String)
        On Error GoTo ErrorHandler

        If InStr(strFileName, "http://", vbTextCompare) = 1 Then
            StartWithSystem(strFileName)
            Exit Sub
        ElseIf InStr(strFileName, "https://", vbTextCompare) = 1 Then
            StartWithSystem(strFileName)
            Exit Sub
        ElseIf FileIO_FolderExists(strFileName) Then
            StartWithSystem(strFileName)
            Exit Sub
        End If

        If frmMain.itmOpenInClaimParser.Checked Then
            If HandleOpenInClaimParser(strFileName) Then
                Exit Sub
            Else
                StartWithSystem(strFileName)
            End If
        Else
            StartWithSystem(strFileName)
        End If

        Exit Sub

ErrorHandler:
        MsgBox("An error occured while trying to launch the file!" & vbCrLf & vbCrLf & Err.Description & " (" & Err.Number & ")", vbExclamation)
    End Sub

    ''' <summary>
    ''' Hands a file, folder or web address to the program the system has for it. Off Windows that
    ''' is xdg-open, which takes a path with the system's own separator.
    ''' </summary>
    Public Sub StartWithSystem(ByVal strTarget As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Process.Start(strTarget)
        Else
            ' Backslashes become the platform's separator, and the target is wrapped in double
            ' quotes so a path with spaces reaches xdg-open as one argument.
            Process.Start("xdg-open", Chr(34) & Replace(strTarget, "\", IO.Path.DirectorySeparatorChar) & Chr(34))
        End If
    End Sub

    ''' <summary>
    ''' Only exactly 1 takes the singular word; 0, negatives and larger counts take the plural.
    ''' </summary>
    Function PluralOf(ByVal intValue As Integer, ByVal strSingleWord As String, ByVal strPluralWord As String) As String
        If intValue = 1 Then
            PluralOf = strSingleWord
        Else
            PluralOf = strPluralWord
        End If
    End Function
End Module
