''' <summary>
''' The file list's Find and Find in files results. Each item is a MyListControlClass whose
''' strItemData holds the file's full path; the Close button closes it through its DialogResult.
''' </summary>
Public Class frmSearchResults

    Private Sub frmSearchResults_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.AutoScaleMode = intScaleMode
    End Sub

    Private Sub lstResults_DoubleClick(sender As Object, e As EventArgs) Handles lstResults.DoubleClick
        If lstResults.SelectedItem IsNot Nothing Then
            HandleFileDblClick(CType(lstResults.SelectedItem, MyListControlClass).strItemData)
        End If
    End Sub

End Class
