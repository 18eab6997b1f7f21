''' <summary>
''' Views a text file of "~"-separated segments whose fields are split on "*". cmdLoad stores the
''' path in strCurFileName, and NewPopulatePatientList lists one row per CLP claim segment.
''' Selecting a claim re-reads the file and lists its SVC service lines and CAS adjustments up to
''' the next claim, ending with a total row. The row is green when the paid sum matches the claim's
''' PAID column, and yellow otherwise, which also sets blnWantStop. cmdTest uses that flag to halt
''' while it walks every claim, and Find and Find Again search the claim rows' text.
''' </summary>
Public Class frmRemittanceViewer

    ''' <summary>
    ''' Path of the loaded file; both list builders read it again from disk each time they run.
    ''' </summary>
    Dim strCurFileName As String = ""
    ''' <summary>
    ''' Set by the selection handler when a claim's totals differ; cmdTest clears it before each row
    ''' and stops once it is set.
    ''' </summary>
    Dim blnWantStop As Boolean = False
    ''' <summary>
    ''' Last non-empty search text, offered as the default in the Find prompt and reused by Find
    ''' Again.
    ''' </summary>
    Dim strLastSearch As String = ""

    Sub SetupForm()
        ' The first column of each list holds the index of the source segment in the split file,
        ' not a value read from it.
        InitializeListView(lstPatients)
        SetupListViewColumn(lstPatients, "ID", 0, HorizontalAlignment.Center)
        SetupListViewColumn(lstPatients, "INDEX", 20, HorizontalAlignment.Right)
        SetupListViewColumn(lstPatients, "NAME", 20, HorizontalAlignment.Left)
        SetupListViewColumn(lstPatients, "TOTAL", 20, HorizontalAlignment.Right)
        SetupListViewColumn(lstPatients, "PAID", 20, HorizontalAlignment.Right)
        SetupListViewColumn(lstPatients, "LEFT", 20, HorizontalAlignment.Right)
        lstPatients.MultiSelect = False

        InitializeListView(lstPayments)
        SetupListViewColumn(lstPayments, "ID", 0, HorizontalAlignment.Center)
        SetupListViewColumn(lstPayments, "CODE", 25, HorizontalAlignment.Right)
        SetupListViewColumn(lstPayments, "VALUE", 25, HorizontalAlignment.Right)
        SetupListViewColumn(lstPayments, "PAID", 25, HorizontalAlignment.Right)
        SetupListViewColumn(lstPayments, "DIFF", 25, HorizontalAlignment.Right)
        lstPayments.MultiSelect = False

    End Sub

    ''' <summary>
    ''' Field 0 is the segment tag, and an index past the last field gives "". For example,
    ''' "CLP*A1*1*100*80" with index 3 gives "100" and with index 9 gives "".
    ''' </summary>
    Function SegmentField(ByVal strSegment As String, ByVal intWordIndex As Integer) As String
        Dim arrSegments() As String = Nothing
        Dim intSegmentCount As Integer = 0
        Dim strReturnValue As String = ""

        arrSegments = Split(strSegment, "*")
        intSegmentCount = UBound(arrSegments) + 1

        If intWordIndex < intSegmentCount Then
            strReturnValue = arrSegments(intWordIndex)
        End If
        Return strReturnValue

    End Function

    Sub NewPopulatePatientList()
        Dim arrLines() As String = Nothing
        Dim intI As Integer = 0
        Dim strLine As String = ""
        Dim strName As String = ""
        Dim strID As String = ""

        lstPatients.Items.Clear()
        lstPayments.Items.Clear()

        ' Each array entry is one segment; a tag is matched only when it starts the entry, and
        ' CompareMethod.Text ignores case.
        arrLines = Split(System.IO.File.ReadAllText(strCurFileName), "~")

        For intI = 0 To UBound(arrLines)

            strLine = arrLines(intI)
            If InStr(strLine, "CLP*", CompareMethod.Text) = 1 Then

                strID = SegmentField(strLine, 1)
                ' The name comes from the segment right after the claim: fields 3 and 4, joined
                ' with a comma after a leading asterisk, so "NM1*QC*1*AAA*BBB" gives "*AAA, BBB".
                strLine = arrLines(intI + 1)
                strName = "*" & SegmentField(strLine, 3) & ", " & SegmentField(strLine, 4)

                ' The ID column holds the segment index. TOTAL and PAID are the claim's charge and
                ' payment (CLP03 and CLP04); LEFT starts at 0.00.
                AddOneListViewItem(lstPatients, New String() {intI, strID, strName, _
                                                          FormatNumber(MyVal(SegmentField(arrLines(intI), 3)), 2), _
                                                          FormatNumber(MyVal(SegmentField(arrLines(intI), 4)), 2), _
                                                          FormatNumber(0, 2)})

            End If

        Next

        ResizeListViewColumns(lstPatients)

    End Sub

    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click
        Dim win As OpenFileDialog = Nothing
        Dim strFileName As String = ""

        win = New OpenFileDialog
        win.InitialDirectory = "C:\My Files\My Desktop\Development\BRIDATOR Bridge V4\OBRENIX-temp"
        win.Filter = "Text Files|*.txt"
        If win.ShowDialog() = DialogResult.Cancel Then
            Exit Sub
        End If

        strFileName = win.FileName
        If strFileName = "" Then Exit Sub
        ' A missing file leaves the previous file name and both lists as they were.
        If Not System.IO.File.Exists(strFileName) Then Exit Sub

        strCurFileName = strFileName
        ' When the list holds rows, selecting the first raises SelectedIndexChanged, which fills
        ' the payments list for that claim.
        NewPopulatePatientList()
        If lstPatients.Items.Count > 0 Then
            lstPatients.Items(0).Selected = True
        End If

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmRemittanceViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetupForm()
    End Sub

    Private Sub lstPatients_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPatients.Click

    End Sub

    Private Sub lstPatients_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPatients.KeyUp
        Application.DoEvents()
        lstPatients_Click(Nothing, Nothing)
    End Sub

    Private Sub frmRemittanceViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeListViewColumns(lstPatients)
        ResizeListViewColumns(lstPayments)

    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Dim intI As Integer = 0

        ' Each selection runs SelectedIndexChanged for that claim, so this walks every claim and
        ' halts on the first whose paid sum differs from its PAID column.
        For intI = 0 To lstPatients.Items.Count - 1
            blnWantStop = False
            lstPatients.Items(intI).Selected = True
            lstPatients.Items(intI).EnsureVisible()
            lstPatients_Click(Nothing, Nothing)
            ' Repaints the list so each row shows as selected while the loop runs.
            lstPatients.Refresh()
            If blnWantStop Then Exit For
        Next

    End Sub

    ''' <summary>
    ''' Searches from the selected row downward, that row included, through every column but ID,
    ''' using trimmed, lower-cased text and Like "*text*". Characters such as ? # [ in the search
    ''' act as Like patterns. A row must already be selected, because SelectedItems(0) is read
    ''' first.
    ''' </summary>
    Sub HandleFind(ByVal strSearch As String)
        Dim intI As Integer = 0
        Dim intJ As Integer = 0
        Dim blnFound As Boolean = False

        For intI = lstPatients.SelectedItems(0).Index To lstPatients.Items.Count - 1
            For intJ = 1 To lstPatients.Items(intI).SubItems.Count - 1
                If LCase(Trim(lstPatients.Items(intI).SubItems(intJ).Text)) Like "*" & strSearch & "*" Then
                    lstPatients.Items(intI).Selected = True
                    lstPatients.Items(intI).EnsureVisible()
                    Application.DoEvents()
                    blnFound = True
                    ' The first match ends both loops and leaves blnFound set.
                    GoTo Found
                End If
            Next
        Next
Found:
        If Not blnFound Then
            MsgBox("No records found matching """ & strSearch & """", MsgBoxStyle.Exclamation)
        End If
        lstPatients.Focus()

    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        Dim strSearch As String = ""

        strSearch = InputBox("Find what?", "Find", strLastSearch)

        If strSearch <> "" Then
            strLastSearch = strSearch
            strSearch = LCase(Trim(strSearch))

            If lstPatients.Items.Count = 0 Then Exit Sub

            ' Selecting row 0 starts the search at the top of the list, which also loads that
            ' claim's payments.
            lstPatients.Items(0).Selected = True

            HandleFind(strSearch)

        End If

    End Sub

    Private Sub cmdFindAgain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindAgain.Click
        Dim intI As Integer = 0

        ' On the last row, Items(intI) raises an error that is skipped. HandleFind then searches
        ' from the still-selected last row and finds the same match again.
        On Error Resume Next
        If lstPatients.SelectedItems.Count > 0 Then
            intI = lstPatients.SelectedItems(0).Index
            ' The search includes its starting row, so the selection moves one row ahead to avoid
            ' matching the current row again.
            intI = intI + 1
            lstPatients.Items(intI).Selected = True
            HandleFind(strLastSearch)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the payments list for the selected claim by finding its CLP segment and walking the
    ''' segments after it up to the next CLP or the end of the file.
    ''' </summary>
    Private Sub lstPatients_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPatients.SelectedIndexChanged

        Dim intI As Integer = 0
        Dim intFound As Integer = 0
        Dim sngTotal As Single = 0
        Dim strClaimID As String = ""

        ' The event also fires while the selection is cleared between rows, when nothing is
        ' selected.
        If lstPatients.SelectedItems.Count = 0 Then Exit Sub

        intI = lstPatients.SelectedItems(0).Index

        intFound = MyVal(lstPatients.Items(intI).SubItems(1).Text)
        ' The claim ID comes from the INDEX column, and the expected total from the PAID column
        ' (SubItems(4)).
        strClaimID = lstPatients.Items(intI).SubItems(1).Text
        sngTotal = MyVal(lstPatients.Items(intI).SubItems(4).Text)

        lstPayments.Items.Clear()

        Dim arrLines() As String = Nothing
        Dim intMaxLine As Integer = 0
        Dim intJ As Integer = 0
        Dim strLine As String = ""
        Dim arrWords() As String = Nothing
        Dim intSegmentCount As Integer

        arrLines = Split(System.IO.File.ReadAllText(strCurFileName), "~")
        intMaxLine = UBound(arrLines) + 1

        Dim strCode As String = ""
        Dim sngAmount As Single = 0
        Dim sngTotalPaid As Single = 0
        Dim sngCharged As Single = 0
        Dim sngPaid As Single = 0
        Dim intK As Integer = 0
        Dim intL As Integer = 0

        intFound = 0
        For intJ = 0 To intMaxLine - 1
            strLine = arrLines(intJ)
            ' Takes the first CLP segment whose claim ID is the selected one.
            If InStr(strLine, "CLP*" & strClaimID & "*", CompareMethod.Text) = 1 Then
                intFound = intJ
                Exit For
            End If
        Next

        ' Zero means no CLP segment carried this claim ID.
        If intFound = 0 Then
            MsgBox("Unable to correctly locate payment line!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Only one pass of this loop does any work. The inner scan from intJ either meets the next
        ' CLP or runs to the end, and both paths leave through Finished. If the segment right
        ' after the claim is itself a CLP, the Exit For reaches Finished with no service rows.
        For intJ = intFound + 1 To intMaxLine - 1
            strLine = arrLines(intJ)
            If InStr(strLine, "CLP*", CompareMethod.Text) = 1 Then
                Exit For
            End If
            For intK = intJ To intMaxLine - 1
                strLine = arrLines(intK)
                If InStr(strLine, "CLP*", CompareMethod.Text) = 1 Then
                    GoTo Finished
                End If
                ' SVC fields are 1 for the code, 2 for the charge and 3 for the paid amount; only
                ' paid amounts add to the total.
                If InStr(strLine, "SVC*", CompareMethod.Text) = 1 Then
                    arrWords = Split(strLine, "*")
                    intSegmentCount = UBound(arrWords) + 1
                    sngCharged = MyVal(FormatNumber(arrWords(2), 2))
                    sngPaid = MyVal(FormatNumber(arrWords(3), 2))
                    sngTotalPaid = sngTotalPaid + sngPaid
                    ' The code drops its first three characters, so "HC:A100" shows as "A100".
                    AddOneListViewItem(lstPayments,
                                       New String() {intJ, Mid(arrWords(1), 4, Len(arrWords(1))),
                                        FormatNumber(arrWords(2), 2), FormatNumber(arrWords(3), 2)})
                    ' Collects CAS adjustments under this service until the next SVC or CLP
                    ' segment.
                    For intL = intK + 1 To intMaxLine - 1
                        strLine = arrLines(intL)
                        If InStr(strLine, "CLP*", CompareMethod.Text) = 1 Then
                            GoTo Finished
                        End If
                        If InStr(strLine, "SVC*", CompareMethod.Text) = 1 Then
                            Exit For
                        End If
                        ' CAS field 2 fills CODE and field 3 fills VALUE. DIFF is the amount minus
                        ' this service's charge, so a charge of 100 with an adjustment of 20 shows
                        ' -80.00.
                        If InStr(strLine, "CAS*", CompareMethod.Text) = 1 Then
                            arrWords = Split(strLine, "*")
                            intSegmentCount = UBound(arrWords) + 1
                            Dim strGroupCode As String = arrWords(1)
                            strCode = arrWords(2)
                            sngAmount = MyVal(arrWords(3))
                            AddOneListViewItem(lstPayments,
                                       New String() {intL, strCode,
                                        FormatNumber(sngAmount, 2), "", FormatNumber(MyVal(sngAmount - sngCharged), 2)})
                        End If
                    Next
                    ' The outer Next steps onto the SVC segment that ended the scan.
                    intK = intL - 1
                End If
            Next
            ' The scan above reached the end of the file.
            GoTo Finished
        Next
Finished:
        ' The total row puts the summed paid amounts in the PAID column. Its ID column gets intJ
        ' wherever the loops stopped.
        AddOneListViewItem(lstPayments, New String() {intJ, "", "", FormatNumber(sngTotalPaid, 2)})

        intI = lstPayments.Items.Count - 1

        ' Comparing two-decimal strings ignores Single rounding below a cent. A PAID of 80.00
        ' against services paying 50.00 and 30.00 matches and turns green; any other sum turns
        ' yellow and sets blnWantStop.
        If FormatNumber(sngTotal, 2) = FormatNumber(sngTotalPaid, 2) Then
            lstPayments.Items(intI).BackColor = Color.LightGreen
        Else
            lstPayments.Items(intI).BackColor = Color.LightYellow
            blnWantStop = True
        End If

        ResizeListViewColumns(lstPayments)

    End Sub

End Class
