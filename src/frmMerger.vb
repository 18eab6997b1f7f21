' Lists the remittance files in a folder that the library classifies as payment files, and gathers
' payer names from their payer segments into a second checked list. Two merges read these lists.
' One concatenates every checked file into a single target file. The other splits each checked
' file into ST…SE transaction sets and writes one file per checked payer, wrapping that payer's
' sets in new ISA/GS and GE/IEA envelopes. SelectFolder must run first: it fills lstFileList,
' stores the folder in its Tag, and rebuilds lstPayers.
Imports System.IO
Imports ITSLibrary

Public Class frmMerger
    ''' <summary>
    ''' Holds the folder last passed to SelectFolder; it is read only as the save dialog's starting
    ''' directory.
    ''' </summary>
    Private strSourcePath As String = ""
    ''' <summary>
    ''' Filled by LoadNPIList with one entry per CRLF-separated line of NPI.txt; the count is the
    ''' upper bound plus one.
    ''' </summary>
    Private strNPIList() As String = Nothing
    Private intNPICount As Integer = 0

    ''' <summary>
    ''' Reads one file and adds each payer name not yet listed to lstPayers. At the end it checks
    ''' every entry, including entries added from earlier files.
    ''' </summary>
    Sub AddToPayerList(ByVal strFileName As String)
        Dim strLines() As String = Nothing
        Dim i As Integer = 0
        Dim strLine As String = ""
        Dim strPayerName As String = ""
        Dim lngPos As Integer = 0
        Dim j As Integer = 0
        Dim boolAlreadyExists As Boolean = False
        Dim intStartIndex As Integer = 0
        Dim boolDoIt As Boolean = False

        ' Segments end with "~", so each array entry is one segment. Line breaks between segments
        ' are removed first, and spaces around a segment are dropped by the Trim below.
        strLines = Split(Replace(Replace(File.ReadAllText(strFileName), vbCr, ""), vbLf, ""), "~")
        For i = 0 To UBound(strLines)
            strLine = Trim(strLines(i))
            boolDoIt = False
            ' Dental payers come from N1*PR* segments. The name starts at character 7, just after
            ' the six-character prefix.
            If chkDentalPayers.Checked And InStr(strLine, "N1*PR*", vbTextCompare) = 1 Then
                intStartIndex = 7
                boolDoIt = True
            End If
            ' "NM1*PR*2*" is nine characters long, so the name starts at character 10. The two
            ' prefixes differ, so one segment can match at most one of them.
            If chkMedicalPayers.Checked And InStr(strLine, "NM1*PR*2*", vbTextCompare) = 1 Then
                intStartIndex = 10
                boolDoIt = True
            End If
            If boolDoIt Then
                ' Takes everything from the start index to the end of the segment, then cuts at
                ' the first "*". For example, "NM1*PR*2*ABC PLAN*****PI*12" gives "ABC
                ' PLAN*****PI*12" from character 10, and the first "*" at position 9 leaves "ABC
                ' PLAN".
                strPayerName = Mid(strLine, intStartIndex, Len(strLine))
                lngPos = InStr(strPayerName, "*")
                If lngPos > 0 Then
                    strPayerName = Microsoft.VisualBasic.Left(strPayerName, lngPos - 1)
                End If
                ' Upper-casing makes the duplicate check ignore case, and HandlePayerMerge
                ' compares against these upper-cased entries.
                strPayerName = UCase(strPayerName)
                boolAlreadyExists = False
                For j = 0 To lstPayers.Items.Count - 1
                    If strPayerName = lstPayers.Items.Item(j) Then
                        boolAlreadyExists = True
                        Exit For
                    End If
                Next
                If Not boolAlreadyExists Then
                    lstPayers.Items.Add(strPayerName)
                End If
            End If
        Next

        For i = 0 To lstPayers.Items.Count - 1
            lstPayers.SetItemChecked(i, True)
        Next
    End Sub


    ''' <summary>
    ''' Nothing checked means no filter. Otherwise a block qualifies when any checked payer name
    ''' occurs anywhere in it as a substring, so "ABC" also matches a block naming "ABC PLAN".
    ''' </summary>
    Function CanWriteDataBlock(ByVal strDataBlock As String) As Boolean
        ' returns TRUE if the strDataBlock contains a payer checked in lstPayers

        Dim i As Integer = 0
        Dim boolCanWrite As Boolean = False

        If lstPayers.CheckedItems.Count = 0 Then
            CanWriteDataBlock = True
            Exit Function
        End If

        boolCanWrite = False
        For i = 0 To lstPayers.Items.Count - 1
            If lstPayers.GetItemChecked(i) Then
                ' InStr gives a position, and any non-zero position counts as True.
                If InStr(strDataBlock, lstPayers.Items(i)) Then
                    boolCanWrite = True
                    Exit For
                End If
            End If
        Next

        CanWriteDataBlock = boolCanWrite
    End Function
    ''' <summary>
    ''' Clearing lstPayers here means every payer check is reset whenever the folder is rescanned.
    ''' The Tag set below is the folder that both merges put in front of each listed file name.
    ''' </summary>
    Public Sub SelectFolder(ByVal strFolderName As String)
        strSourcePath = strFolderName

        Dim strFileList() As String = Nothing
        Dim lngFileCount As Integer = 0
        Dim intFileIndex As Integer = 0
        Dim strFileName As String = ""

        lstFileList.Tag = strFolderName
        lstFileList.Items.Clear()
        lstPayers.Items.Clear()
        ' The loop runs on the count returned by the listing, not on the array's bounds.
        Call FILEIO_GetFileListing(strFolderName, strFileList, lngFileCount, "")
        For intFileIndex = 0 To lngFileCount - 1
            strFileName = Path.GetFileName(strFileList(intFileIndex))
            ' Only payment files are listed and checked, and only their payers are collected.
            If ClaimFileType(strFileList(intFileIndex)) = ITSLibrary.Enum.ClaimType.Payment Then
                lstFileList.Items.Add(strFileName)
                lstFileList.SetItemChecked(lstFileList.Items.Count - 1, True)
                Call AddToPayerList(strFileList(intFileIndex))
            End If
        Next intFileIndex

    End Sub

    ''' <summary>
    ''' Replaces each character not allowed in a file name with "_", so "A/B" becomes "A_B". Two
    ''' payers that differ only in such characters get the same file name, and the later one
    ''' overwrites the earlier.
    ''' </summary>
    Private Function PayerFileName(ByVal strPayer As String) As String
        For Each chInvalid As Char In Path.GetInvalidFileNameChars()
            strPayer = strPayer.Replace(chInvalid, "_"c)
        Next
        Return strPayer
    End Function

    ''' <summary>
    ''' Returns the zero-based "*"-separated element, or "" past the end. For "N1*PR*ABC PLAN*XV*1",
    ''' index 2 gives "ABC PLAN" and index 9 gives "".
    ''' </summary>
    Function StringPart(ByVal strOneLine As String, ByVal intIndex As Integer) As String
        Dim strColumn() As String = Nothing
        Dim intColumnCount As Integer = 0
        strColumn = Split(strOneLine, "*")
        intColumnCount = UBound(strColumn) + 1
        If intIndex < intColumnCount Then
            StringPart = strColumn(intIndex)
        Else
            StringPart = ""
        End If
    End Function

    ''' <summary>
    ''' Writes the checked files into the target in list order, with no separator between files. A
    ''' source whose full path text equals the target is skipped.
    ''' </summary>
    Public Sub NewHandleFileMerge(ByVal strTargetName As String)
        On Error GoTo ErrorHandler
        Dim intFileIndex As Integer = 0
        Dim objGSSTOutput As Object = Nothing
        Dim strSourceName As String = ""
        Dim strContents As String = ""
        Dim intPosition As Integer = 0

        Me.Cursor = Cursors.WaitCursor
        objContentProgress.Maximum = lstFileList.Items.Count
        objContentProgress.Minimum = 0

        ' The output is opened before the loop and closed after it, or in the error handler if it
        ' was opened.
        Call FileIO_OpenFileForWrite(objGSSTOutput, strTargetName, FileIO_Operations.OpenForOuput)

        For intFileIndex = 0 To lstFileList.Items.Count - 1
            objContentProgress.Value = intFileIndex

            If lstFileList.GetItemChecked(intFileIndex) Then
                lstFileList.SelectedIndex = intFileIndex
                strSourceName = lstFileList.Tag & "\" & lstFileList.Items.Item(intFileIndex)
                If strSourceName <> strTargetName Then
                    strContents = File.ReadAllText(strSourceName)
                    ' The position is taken before each replace, so the loop ends only after a
                    ' pass that finds no "~ ". Runs of spaces after "~" are therefore removed
                    ' completely, for example "~   " takes three removing passes. Line breaks
                    ' after "~" are kept.
                    Do
                        intPosition = InStr(strContents, "~ ")
                        strContents = Replace(strContents, "~ ", "~", , , vbTextCompare)
                    Loop Until intPosition = 0
                    Call objGSSTOutput.Write(strContents)
                End If

            End If
        Next
        Call FileIO_CloseFile(objGSSTOutput)

        objContentProgress.Value = lstFileList.Items.Count
        Me.Cursor = Cursors.Arrow

        MsgBox("Done!", MsgBoxStyle.Information)

        Exit Sub
' Restores the cursor and closes any open output before reporting the error.
ErrorHandler:
        Me.Cursor = Cursors.Arrow
        If objGSSTOutput IsNot Nothing Then FileIO_CloseFile(objGSSTOutput)
        MsgBox("An error occured in NewHandleFileMerge()!" _
            & vbCrLf & vbCrLf _
            & Err.Description & " (" & CStr(Err.Number) & ")", MsgBoxStyle.Exclamation)

    End Sub

    ''' <summary>
    ''' The argument is replaced, not used: output goes to the text box path plus " - ERA BY PAYER".
    ''' Every checked file is read again for each checked payer.
    ''' </summary>
    Public Sub HandlePayerMerge(ByVal strTargetFolder As String)
        On Error GoTo ErrorHandler

        Dim intPayerIndex As Integer = 0
        Dim strPayer As String = ""
        Dim strPayerCheck As String = ""
        Dim lngFileIndex As Integer = 0
        Dim intLoopIndex As Integer = 0
        Dim strContents As String = ""
        Dim strLines() As String = Nothing
        Dim intLineCount As Integer = 0
        Dim intReportIndex As Integer = 0
        Dim strOneLine As String = ""
        Dim strOneBlock As String = ""
        Dim boolInsideBlock = False
        Dim strNewReportFileName = ""
        Dim strStart As String = ""
        Dim strEnd As String = ""
        Dim ControlNumber As String = ""
        Dim ClaimDate As String = ""
        Dim ClaimTime As String = ""
        Dim intSequenceNo As Integer = 0
        Dim intLocalSEIndex As Integer = 0
        Dim strFullContent As String = ""
        Dim intSetCount As Integer = 0

        strTargetFolder = txtPath.Text & " - ERA BY PAYER"
        If Not Directory.Exists(strTargetFolder) Then
            MkDir(strTargetFolder)
        End If

        Me.Cursor = Cursors.WaitCursor
        objContentProgress.Maximum = lstPayers.Items.Count
        objContentProgress.Minimum = 0
        ' intSequenceNo is recomputed from intSetCount for each set, so this starting value never
        ' reaches the output.
        intSequenceNo = 0

        For intPayerIndex = 0 To lstPayers.Items.Count - 1
            objContentProgress.Value = intPayerIndex
            lstPayers.SelectedIndex = intPayerIndex

            If lstPayers.GetItemChecked(intPayerIndex) Then
                strPayerCheck = lstPayers.Items.Item(intPayerIndex)

                strFullContent = ""
                intSetCount = 0

                For lngFileIndex = 0 To lstFileList.Items.Count - 1

                    lstFileList.SelectedIndex = lngFileIndex

                    If lstFileList.GetItemChecked(lngFileIndex) Then
                        strContents = File.ReadAllText(lstFileList.Tag & "\" & lstFileList.Items.Item(lngFileIndex))

                        ' Splits segments the same way as AddToPayerList but without the Trim, so
                        ' a segment with leading spaces does not match "ST*835*" at position 1.
                        strLines = Split(Replace(Replace(strContents, vbCr, ""), vbLf, ""), "~")
                        intLineCount = UBound(strLines) + 1
                        intLocalSEIndex = 0

                        For intLoopIndex = 0 To intLineCount - 1
                            strOneLine = strLines(intLoopIndex) ' it does not contain the ~
                            ' An ST*835* segment opens a set. The inner loop advances the outer
                            ' index through the matching SE, so the For loop resumes after the
                            ' set.
                            If InStr(strOneLine, "ST*835*", vbTextCompare) = 1 Then
                                ' The ST control number is rewritten zero-padded to 4 places: the
                                ' payer's sets kept so far, plus one, so the kept sets run 1, 2, ...
                                intSequenceNo = intSetCount + 1
                                strOneLine = "ST*835*" & MyZeroPad(intSequenceNo, 4) & "~"
                                ' Counts the set's segments: 1 for ST, plus one for each segment
                                ' read. For ST, BPR, N1, SE, the count is 3 on reaching SE, and SE
                                ' is written with 3+1 = 4, which includes ST and SE.
                                intLocalSEIndex = 1
                                strPayer = ""

                                strOneBlock = strOneLine

                                boolInsideBlock = False

                                ' Stops after the first SE or at the file's last segment. A set
                                ' without an SE therefore takes everything up to the end of the
                                ' file.
                                Do While intLoopIndex < intLineCount - 1 And Not boolInsideBlock
                                    intLoopIndex = intLoopIndex + 1
                                    strOneLine = strLines(intLoopIndex)

                                    ' Only N1*PR* sets the payer here, whichever check boxes are
                                    ' set. A set without one keeps an empty payer.
                                    If InStr(strOneLine, "N1*PR*", vbTextCompare) = 1 Then
                                        strPayer = Trim(StringPart(strOneLine, 2))
                                    End If

                                    If InStr(strOneLine, "SE*", vbTextCompare) = 1 Then
                                        ' The rewritten SE carries the recomputed count and the
                                        ' new control number. Any further elements of the original
                                        ' SE are dropped.
                                        strOneLine = "SE*" & CStr(intLocalSEIndex + 1) & "*" & MyZeroPad(intSequenceNo, 4)
                                        boolInsideBlock = True
                                    End If

                                    ' The block always starts with ST, so a CRLF goes before each
                                    ' later segment. These pairs are removed again when the file
                                    ' is assembled.
                                    If strOneBlock <> "" Then strOneBlock = strOneBlock & vbCrLf
                                    strOneBlock = strOneBlock & strOneLine & "~"

                                    intLocalSEIndex = intLocalSEIndex + 1
                                Loop
                                ' A set is kept only when its payer text, upper-cased as the list
                                ' entries are, equals the list entry.
                                If strPayerCheck = UCase(strPayer) Then
                                    intSetCount = intSetCount + 1
                                    If strFullContent <> "" Then strFullContent = strFullContent & vbCrLf
                                    strFullContent = strFullContent & strOneBlock
                                End If
                            End If
                        Next
                    End If
                Next
                ' Only payers with at least one kept set get a file. intReportIndex counts the
                ' files written in this run, so the control numbers run 000000001, 000000002, and
                ' so on.
                If strFullContent <> "" Then
                    intReportIndex = intReportIndex + 1

                    ControlNumber = MyZeroPad(intReportIndex, 9)
                    ' The GS date and time come from the clock at write time, read in two separate
                    ' calls.
                    ClaimDate = Now.ToString("yyyyMMdd")
                    ClaimTime = Now.ToString("HHmm")

                    strStart = ""

                    ' The ISA header is a fixed template in which only the control number changes.
                    ' The IEA below repeats that same number.
                    strStart = strStart & "ISA*00*          *00*          *ZZ*123456789      *ZZ*987654321      *181004*1326*^*00501*" & ControlNumber & "*0*P*<~"
                    strStart = strStart & "GS*HP*123456789*987654321*" & ClaimDate & "*" & ClaimTime & "*1*X*005010X221A1~"

                    strEnd = ""
                    ' GE reports the payer's kept set count. The group control number is 1 in both
                    ' GS and GE.
                    strEnd = strEnd & "GE*" & CStr(intSetCount) & "*1~"
                    strEnd = strEnd & "IEA*1*" & ControlNumber & "~"

                    strContents = ""
                    strContents = strContents & strStart
                    strContents = strContents & strFullContent
                    strContents = strContents & strEnd

                    ' Removes the CRLFs that joined segments and blocks, leaving one run of
                    ' "~"-terminated segments.
                    strContents = Replace(strContents, "~" & vbCrLf, "~")

                    strNewReportFileName = strTargetFolder & "\" & PayerFileName(strPayerCheck) & ".txt"
                    ' Any earlier output for this payer is deleted and replaced.
                    If File.Exists(strNewReportFileName) Then File.Delete(strNewReportFileName)
                    Call File.WriteAllText(strNewReportFileName, strContents)
                End If
            End If
        Next intPayerIndex

        Me.Cursor = Cursors.Arrow
        objContentProgress.Value = lstPayers.Items.Count

        MsgBox("Payer merge process complete.", MsgBoxStyle.Information)

        Exit Sub
ErrorHandler:
        MsgBox("An error occured while merging the payers" & vbCrLf _
            & Err.Description & " (" & CStr(Err.Number) & ")", MsgBoxStyle.Exclamation)
    End Sub

    Public Sub _HandleMerge(ByVal strTargetName As String)

    End Sub

    ''' <summary>
    ''' Requires at least one listed file and one checked file. The default name is the current date
    ''' plus " - Merged.txt", in the source folder.
    ''' </summary>
    Private Sub cmdMerge_Click(sender As System.Object, e As System.EventArgs) Handles cmdMerge.Click
        Dim objSaveDialog As SaveFileDialog = Nothing
        Dim strTargetName As String = ""

        If lstFileList.Items.Count = 0 Then
            MsgBox("Please select a source folder!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If lstFileList.CheckedItems.Count = 0 Then
            MsgBox("Please select files to merge!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        objSaveDialog = New SaveFileDialog

        objSaveDialog.InitialDirectory = strSourcePath
        objSaveDialog.FileName = Now.ToString("yyyyMMdd") + " - Merged.txt"
        objSaveDialog.Filter = "Text Files|*.txt"

        ' Any dialog result other than Cancel starts the merge.
        If objSaveDialog.ShowDialog() <> DialogResult.Cancel Then
            strTargetName = objSaveDialog.FileName
            Call NewHandleFileMerge(strTargetName)
        End If
    End Sub
    ''' <summary>
    ''' If NPI.txt is missing, the list and count keep their earlier values. Double quotes are
    ''' stripped, and a trailing CRLF leaves a final empty entry that is counted.
    ''' </summary>
    Sub LoadNPIList()
        Dim strNPIFile As String = ""
        Dim strContents As String = ""

        strNPIFile = strApplicationFolder & "\NPI.txt"
        If File.Exists(strNPIFile) Then
            strContents = File.ReadAllText(strNPIFile)
            strContents = Replace(strContents, """", "")
            strNPIList = Split(strContents, vbCrLf)
            intNPICount = UBound(strNPIList) + 1
        End If
    End Sub

    Private Sub frmMerger_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        objMyINI.WriteString("MERGER", "Path", txtPath.Text)
    End Sub

    ''' <summary>
    ''' Restores the saved path, falling back to strRemittanceFilesFolder, and scans it only if the
    ''' folder exists.
    ''' </summary>
    Private Sub frmMerger_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtPath.Text = objMyINI.ReadString("MERGER", "Path", strRemittanceFilesFolder)
        If Directory.Exists(txtPath.Text) Then
            Call SelectFolder(txtPath.Text)
        End If
    End Sub

    ''' <summary>
    ''' Enter saves the path only if the folder exists, but rescans the trimmed text either way.
    ''' Marking the key handled keeps the carriage return out of the text box.
    ''' </summary>
    Private Sub txtPath_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPath.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            If Directory.Exists(txtPath.Text) Then
                objMyINI.WriteString("MERGER", "Path", txtPath.Text)
            End If
            SelectFolder(Trim(txtPath.Text))
        End If
    End Sub

    ''' <summary>
    ''' The payer list depends on the check boxes, so the folder is rescanned. Both lists are
    ''' rebuilt and every item is checked again.
    ''' </summary>
    Private Sub chkDentalPayers_Click(sender As Object, e As System.EventArgs) Handles chkDentalPayers.Click
        If Directory.Exists(txtPath.Text) Then
            SelectFolder(Trim(txtPath.Text))
        End If
    End Sub

    Private Sub chkMedicalPayers_Click(sender As Object, e As System.EventArgs) Handles chkMedicalPayers.Click
        If Directory.Exists(txtPath.Text) Then
            SelectFolder(Trim(txtPath.Text))
        End If
    End Sub

    ''' <summary>
    ''' The selector starts at the parent of the current or default path. The shared return value is
    ''' cleared first, so a selector that sets nothing leaves the path unchanged.
    ''' </summary>
    Private Sub cmdBrowse_Click(sender As System.Object, e As System.EventArgs) Handles cmdBrowse.Click
        Dim strPath As String = ""

        strPath = txtPath.Text
        If Not Directory.Exists(strPath) Then
            strPath = strRemittanceFilesFolder
        End If

        strPathSelectorReturnValue = ""
        frmPathSelector.Initialize("Select Directory...", Path.GetDirectoryName(strPath))
        frmPathSelector.ShowDialog()
        strPath = strPathSelectorReturnValue

        If strPath <> "" Then
            txtPath.Text = strPath
            SelectFolder(strPath)
        End If
    End Sub

    Private Sub cmdRefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefresh.Click
        If Directory.Exists(txtPath.Text) Then
            Call SelectFolder(txtPath.Text)
        Else
            MsgBox("Invalid path selected!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Acts on whichever checked list has focus. If the focused control is not a CheckedListBox,
    ''' the cast fails and the handler reports it. When the file list is active, lstPayers is
    ''' cleared first.
    ''' </summary>
    Private Sub itmSelectall_Click(sender As System.Object, e As System.EventArgs) Handles itmSelectall.Click
        On Error GoTo ErrorHandler
        Dim i As Integer = 0
        Dim objList As CheckedListBox = Nothing
        objList = Me.ActiveControl
        If objList IsNot lstPayers Then
            lstPayers.Items.Clear()
        End If
        For i = 0 To objList.Items.Count - 1
            objList.SetItemChecked(i, True)
        Next
        Exit Sub
ErrorHandler:
        MsgBox("An error occured while processing command!" _
            & vbCrLf & vbCrLf _
            & Err.Description & " (" & CStr(Err.Number) & ")", MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Focusing on mouse down makes ActiveControl name this list when a select or unselect item is
    ''' clicked.
    ''' </summary>
    Private Sub lstFileList_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lstFileList.MouseDown
        lstFileList.Focus()
    End Sub
    Private Sub lstPayers_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lstPayers.MouseDown
        lstPayers.Focus()
    End Sub

    ''' <summary>
    ''' Unchecks every item in the focused list, and clears lstPayers unless that list is the one
    ''' focused. With no payers checked, CanWriteDataBlock applies no filter.
    ''' </summary>
    Private Sub itmUnselectall_Click(sender As System.Object, e As System.EventArgs) Handles itmUnselectall.Click
        On Error GoTo ErrorHandler
        Dim i As Integer = 0
        Dim objList As CheckedListBox = Nothing
        objList = Me.ActiveControl
        For i = 0 To objList.Items.Count - 1
            objList.SetItemChecked(i, False)
        Next
        If objList Is lstPayers Then
            Exit Sub
        End If
        lstPayers.Items.Clear()
        Exit Sub
ErrorHandler:
        MsgBox("An error occured while processing command!" _
            & vbCrLf & vbCrLf _
            & Err.Description & " (" & CStr(Err.Number) & ")", MsgBoxStyle.Exclamation)
    End Sub

    Private Sub lstFileList_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstFileList.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The "" argument has no effect, because HandlePayerMerge builds its own target folder.
    ''' </summary>
    Private Sub cmdAutoMerge_Click(sender As System.Object, e As System.EventArgs) Handles cmdAutoMerge.Click
        Call HandlePayerMerge("")
    End Sub

    Private Sub chkMedicalPayers_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMedicalPayers.CheckedChanged

    End Sub

    Private Sub chkDentalPayers_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDentalPayers.CheckedChanged

    End Sub
End Class
