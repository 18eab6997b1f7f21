Public Class frmLogDisplay

    Private Sub frmLogDisplay_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.AutoScaleMode = intScaleMode

        ' Fill lets the log box resize with the window instead of keeping its fixed size.
        txtLogLine.Dock = DockStyle.Fill
    End Sub
End Class
