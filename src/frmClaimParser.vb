Option Explicit On

Imports System.IO

Public Class frmClaimParser

    ''' <summary>
    ''' Set this before showing the form so that the file is parsed on the first activation.
    ''' </summary>
    Public strFileToParse As String = ""

    Private blnFormLoaded As Boolean = False
    ''' <summary>
    ''' Empty means no search has been made yet, and Find Next then opens Find instead.
    ''' </summary>
    Private strSearch As String = ""

    ''' <summary>
    ''' Index of the list item where the next search begins.
    ''' </summary>
    Private intStart As Integer = 0

    Private strLastFolder As String = ""

    Public Sub SetupForm()

        'Initialize the listview
        Call InitializeListView(objListView)
        'Add the columns to the listview
        Call SetupListViewColumn(objListView, "ID", 0, HorizontalAlignment.Right)
        Call SetupListViewColumn(objListView, "LINE", 10, HorizontalAlignment.Right)
        Call SetupListViewColumn(objListView, "DATA", 99, HorizontalAlignment.Left)
        'Set listview properties
        objListView.MultiSelect = True

    End Sub

    Private Sub frmClaimParser_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        If blnFormLoaded = False Then
            blnFormLoaded = True
            ' Activated fires every time the form regains focus, so the flag limits parsing to the
            ' first activation after the form is shown.
            If strFileToParse <> "" Then
                Call ParseDataFile(strFileToParse)
            End If
        End If
    End Sub

    Private Sub frmClaimParser_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clearing the flag makes the next showing of the form parse strFileToParse again.
        blnFormLoaded = False
    End Sub

    Private Sub frmClaimParser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Reset scale mode of form
        Me.AutoScaleMode = intScaleMode

        Call HandleFormResize()

    End Sub

    Public Sub ParseDataFile(strFileName As String)

        Dim strData(0) As String
        Dim intRecords As Integer = 0
        Dim intRecordCount As Integer = 0
        Dim strNewData As String = ""
        Dim intTempPos As Integer = 0

        On Error GoTo ErrorHandler
        Dim lngLineNumber As Long = 0

        'Set Caption of form
        Me.Text = "Claim File Parser : " & FileIO_FileNameOf(strFileName)

        'Set up the parser form
        Call SetupForm()
        'Clear the listview
        objListView.Items.Clear()
        ' A new file's search starts from its top.
        intStart = 0

        'Set Cursor for long task
        Me.Cursor = Cursors.WaitCursor

        'Get the data
        strData = Split(File.ReadAllText(strFileName), "~")
        'Get the record count
        intRecords = UBound(strData) + 1

        For intRecordCount = 0 To intRecords - 1
            'Update progressbar
            objProgressbar.Maximum = intRecords
            ' Value runs from 0 to intRecords - 1, so it stays within Maximum.
            objProgressbar.Value = intRecordCount
            'Set new data portion
            strNewData = strData(intRecordCount)
            'Trim away excessive spaces around the SE-elements seperator
            Do
                ' Replace removes every "* " in one pass, but a run of spaces needs several
                ' passes, e.g. "A*  B" becomes "A* B" and then "A*B". The loop ends only when no
                ' "* " is left.
                intTempPos = InStr(strNewData, "* ")
                If intTempPos > 0 Then
                    strNewData = Replace(strNewData, "* ", "*")
                End If
            Loop Until intTempPos = 0

            ' Same repeated pass for spaces before the separator, e.g. "A  *B" becomes "A *B" and
            ' then "A*B".
            Do
                intTempPos = InStr(strNewData, " *")
                If intTempPos > 0 Then
                    strNewData = Replace(strNewData, " *", "*")
                End If
            Loop Until intTempPos = 0
            'Test for blank lines
            If Trim(strNewData) <> "" Then
                lngLineNumber = lngLineNumber + 1
                'Add to listview
                Call AddOneListViewItem(objListView, {CStr(intRecordCount), FormatNumber(lngLineNumber, 0), strNewData})
            End If
        Next

        Me.Cursor = Cursors.Arrow
        objProgressbar.Value = 0
        Exit Sub

' Items added before the error stay in the list.
ErrorHandler:
        Me.Cursor = Cursors.Arrow
        MsgBox("An error occured while trying to parsing the file!" & vbNewLine & vbNewLine & Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation)

    End Sub

    Public Sub HandleFormResize()
        'Resize the listview
        objListView.Left = 0
        ' The list fills the whole area between the menu bar and the status bar.
        objListView.Top = objMenuBar.Height
        objListView.Height = objStatusBar.Top - objListView.Top
        objListView.Width = Me.ClientRectangle.Width

        'Resize columns
        Call ResizeListViewColumns(objListView)

    End Sub

    Private Sub itmOpen_Click(sender As Object, e As System.EventArgs) Handles itmOpen.Click
        Dim strFile As String = ""
        Dim objFileDiag As OpenFileDialog = Nothing

        If strFile = "" Then
            objFileDiag = New OpenFileDialog
            'set start path
            If strLastFolder = "" Then
                'No folder set remember, set to application folder
                strLastFolder = strApplicationFolder
            End If
            'Set default path
            objFileDiag.InitialDirectory = strLastFolder
            'Show only text files
            objFileDiag.Filter = "Text Files |*.txt"
            'Check for valid input file
            If objFileDiag.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            Else
                'Have filename
                strFile = objFileDiag.FileName
                'Test if filename is OK
                If strFile = "" Then
                    Exit Sub
                End If
                ' The folder is remembered so the next Open dialog starts there.
                strLastFolder = Path.GetDirectoryName(strFile)
            End If
        End If

        'Test the contents of the new file
        If ValidClaimType(strFile, True) = True Then
            'Reset caption
            Me.Text = "Claim File Parser"
            'Clear the listview
            objListView.Items.Clear()
            'Read in the file
            ParseDataFile(strFile)
        End If
    End Sub

    Public Sub HandleSearch(ByVal strValue As String)
        Dim intCount As Integer = 0
        Dim blnFound As Boolean = False

        Dim lngPos As Long = 0

        'Update progressbar
        objProgressbar.Maximum = objListView.Items.Count - intStart
        ' This loop makes at most two passes: one from intStart, then one from the top when
        ' nothing was found and the search did not already start at 0.
        Do While 1
            For intCount = intStart To objListView.Items.Count - 1
                lngPos = lngPos + 1
                ' Maximum was sized for the items from intStart onward. The second pass scans more
                ' items, so it is raised before Value can exceed it.
                If lngPos > objProgressbar.Maximum Then
                    objProgressbar.Maximum = objProgressbar.Maximum + 1
                End If
                    objProgressbar.Value = lngPos
                    'Should be case-insensetive
                    If InStr(LCase(objListView.Items(intCount).SubItems(2).Text), LCase(strValue)) > 0 Then
                        objListView.Items(intCount).Selected = True
                        objListView.EnsureVisible(intCount)
                        ' Remembered so that Find Next can resume just after this match.
                        intStart = intCount
                        blnFound = True
                    Exit For
                End If
            Next
            lngPos = 0
            If blnFound = False And intStart <> 0 Then
                'Not found, reset and try from top
                intStart = 0
            Else
                Exit Do
            End If
        Loop
        'Reset the progressbar
        objProgressbar.Maximum = 100
        objProgressbar.Value = 0

        If blnFound = False Then
            MsgBox("Unable to find any lines containing the phrase """ & strValue & """", MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub itmFind_Click(sender As Object, e As System.EventArgs) Handles itmFind.Click
        Dim strValue As String = ""

        If objListView.Items.Count <> 0 Then
            'Position list on top
            objListView.Items(0).Selected = True
            objListView.EnsureVisible(0)

            strValue = InputBox("Find", "Search", "")
            If strValue <> "" Then
                Dim intCount As Integer = 0
                'Reset all items
                For intCount = 0 To objListView.Items.Count - 1
                    objListView.Items(intCount).Selected = False
                Next
                'Reset search vars
                strSearch = ""
                intStart = 0

                'Store the search
                strSearch = strValue
                'Handle the search
                Call HandleSearch(strValue)
            End If
        End If
    End Sub

    Private Sub itmFindNext_Click(sender As Object, e As System.EventArgs) Handles itmFindNext.Click

        'Test if there is any search done
        If strSearch = "" Then
            'Set focus on find by calling itmFind_Click
            Call itmFind_Click(Nothing, Nothing)
        Else
            'Clear selection
            objListView.SelectedItems.Clear()
            'Increment start position to allow a new search
            intStart = intStart + 1
            'Call the search again
            Call HandleSearch(strSearch)
        End If
    End Sub

    Private Sub itmCopyLine_Click(sender As Object, e As System.EventArgs) Handles itmCopyLine.Click
        Dim intCount As Integer = 0
        Dim intSelection As Integer = 0

        Dim strClip As String = ""

        If objListView.SelectedItems.Count = 0 Then
            MsgBox("Please select lines to copy!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        For intCount = 0 To objListView.SelectedItems.Count - 1
            'Update progressbar
            objProgressbar.Maximum = objListView.SelectedItems.Count
            ' Value runs from 0 to Count - 1 and stays within Maximum.
            objProgressbar.Value = intCount

            'Get listview item
            intSelection = objListView.SelectedItems(intCount).Index
            'Add separator (if not first line)
            If strClip <> "" Then
                strClip = strClip & vbNewLine
            End If
            'Data is loaded into the third column
            strClip = strClip & objListView.Items(intSelection).SubItems(2).Text
        Next

        If strClip <> "" Then
            ' SetText replaces the clipboard content with the DATA column of the selected lines.
            Clipboard.Clear()
            Clipboard.SetText(strClip)
            MsgBox("The selected lines were copied into the clipboard!", MsgBoxStyle.Information)
        Else
            MsgBox("No information was copied to the clip board!", MsgBoxStyle.Information)
        End If
        'Reset the progressbar
        objProgressbar.Value = 0
    End Sub

    Private Sub itmSelectAll_Click(sender As Object, e As System.EventArgs) Handles itmSelectAll.Click
        Dim intCount As Integer = 0

        Me.Cursor = Cursors.WaitCursor
        'Loop through all items and mark them as selected
        For intCount = 0 To objListView.Items.Count - 1
            'Select all rows
            objListView.Items(intCount).Selected = True
        Next

        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub frmClaimParser_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        'Call the resize handler
        Call HandleFormResize()
    End Sub

    Private Sub itmExit_Click(sender As System.Object, e As System.EventArgs) Handles itmExit.Click
        Me.Close()
    End Sub

    Private Sub objListView_DoubleClick(sender As System.Object, e As System.EventArgs) Handles objListView.DoubleClick
        Dim intPointer As Integer = 0
        Dim strLine As String = ""

        If objListView.SelectedItems.Count = 0 Then Exit Sub
        intPointer = objListView.SelectedItems(0).Index
        If intPointer >= 0 Then
            'Get line from the listview
            strLine = objListView.Items(intPointer).SubItems(2).Text
            'Load Line parser
            frmLineParser.Dispose()
            Call frmLineParser.ParseOneLine(strLine)
            'Show Line parser
            frmLineParser.ShowDialog()
        End If

    End Sub

    Private Sub objListView_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles objListView.DragDrop
        Dim intCount As Integer = 0
        Dim strFile As String = ""
        ' A file drop supplies an array of full paths.
        Dim objFiles() As String = e.Data.GetData(DataFormats.FileDrop)

        For intCount = 0 To objFiles.Length - 1
            'Get the filename dropped
            strFile = objFiles(intCount)
            'Exit if not OK
            If ValidClaimType(strFile, True) = False Then
                ' An invalid file stops the remaining files from loading. Each valid file replaces
                ' the list, so only the last one stays shown.
                Exit Sub
            End If
            'Clear items
            objListView.Items.Clear()
            'Update form
            Call ParseDataFile(strFile)
        Next

    End Sub

    Private Sub objListView_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles objListView.DragEnter
        ' Without an effect set here the drop is refused and DragDrop never fires.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'Set mouse icon
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    Private Sub objListView_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles objListView.SelectedIndexChanged
        Dim intPosition As Integer = 0

        If objListView.SelectedItems.Count <> 0 Then
            intPosition = objListView.SelectedItems(0).Index
            ' Clicking a line makes the next search start from that line.
            intStart = intPosition
        End If

    End Sub

End Class
