Imports System.IO

''' <summary>
''' Tools > Response file parser: lists the segments of a response file (999, 277) from the
''' clearinghouse, and shows in the caption whether a 999 was accepted or rejected.
''' </summary>
Public Class frmResponseParser

    Private Sub frmResponseParser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.AutoScaleMode = intScaleMode
    End Sub

    ''' <summary>
    ''' Runs on every resize so the columns are re-fitted to the new width of the form.
    ''' </summary>
    Private Sub frmResponseParser_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ResizeListViewColumns(objListView)
    End Sub

    Public Sub ParseResponseFile(strFileName As String)
        ' Reads the whole file at once and splits it on "~", which ends each segment. Line breaks
        ' that sit between segments are stripped in the loop below.
        Dim strSegments() As String = Split(File.ReadAllText(strFileName), "~")
        Dim strSegment As String = ""
        Dim strAcknowledgment As String = ""
        Dim intLine As Integer = 0

        ' Clears the list and rebuilds its three columns on every call, so opening another file
        ' replaces the previous file's rows.
        InitializeListView(objListView)
        SetupListViewColumn(objListView, "ID", 10, HorizontalAlignment.Right)
        SetupListViewColumn(objListView, "LINE", 10, HorizontalAlignment.Right)
        SetupListViewColumn(objListView, "DATA", 79, HorizontalAlignment.Left)

        For intIndex As Integer = 0 To UBound(strSegments)
            strSegment = Trim(Replace(Replace(strSegments(intIndex), vbCr, ""), vbLf, ""))
            If strSegment <> "" Then
                intLine += 1
                AddOneListViewItem(objListView, CStr(intIndex), FormatNumber(intLine, 0), strSegment)
                ' AK9's first element is the 999's code: A or E accepted, anything else rejected.
                If Strings.Left(strSegment, 4) = "AK9*" Then strAcknowledgment = Split(strSegment, "*")(1)
            End If
        Next

        Me.Text = "Response File Parser : " & FileIO_FileNameOf(strFileName)
        ' When no AK9 segment appears, as in a 277 file, the caption shows only the file name. If
        ' several AK9 segments appear, the last one decides.
        If strAcknowledgment <> "" Then
            Me.Text &= " - " & If(strAcknowledgment = "A" Or strAcknowledgment = "E", "accepted", "rejected") & " (AK9 " & strAcknowledgment & ")"
        End If
    End Sub

    Private Sub itmOpen_Click(sender As Object, e As EventArgs) Handles itmOpen.Click
        Dim objFileDiag As New OpenFileDialog

        objFileDiag.InitialDirectory = strReceivedFilesFolder
        objFileDiag.Filter = "All Files |*.*"
        ' If the dialog is cancelled, the list and the caption are left unchanged.
        If objFileDiag.ShowDialog() = DialogResult.OK Then ParseResponseFile(objFileDiag.FileName)
    End Sub

End Class
