''' <summary>
''' Help > About: the program's name and version. The OK button closes it through its DialogResult.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.AutoScaleMode = intScaleMode

        Me.Text = "About " & Application.ProductName
        lblProductName.Text = Application.ProductName
        lblVersion.Text = "Version " & Application.ProductVersion
    End Sub

End Class
