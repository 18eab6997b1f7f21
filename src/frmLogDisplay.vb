Public Class frmLogDisplay

    Private Sub frmLogDisplay_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.AutoScaleMode = intScaleMode

        ' Fill lets the log box resize with the window instead of keeping its fixed size. Brought
        ' to the front, it is docked last and fills only the space above the status strip.
        txtLogLine.Dock = DockStyle.Fill
        txtLogLine.BringToFront()
    End Sub
End Class
