''' <summary>
''' Splits a line on asterisks and shows each field in its own read-only text box, with a numbered
''' label beside it, stacked down the form. The form's height grows to fit the rows.
''' </summary>
Public Class frmLineParser
    Public Sub ParseOneLine(strOneLine As String)
        Dim lblTemp As Windows.Forms.Label = Nothing
        Dim txtTemp As System.Windows.Forms.TextBox = Nothing
        Dim sngLeft As Integer = 0
        Dim sngTop As Integer = 0
        Dim strSingleField() As String = Nothing
        Dim bytFields As Integer = 0
        Dim bytCheck As Integer = 0
        ' Any failing step is skipped and the loop goes on with the next statement.
        On Error Resume Next
        strSingleField = Split(strOneLine, "*")
        ' For example, "a*b*c" has an upper bound of 2, giving 3 fields.
        bytFields = UBound(strSingleField) + 1
        sngLeft = 10
        sngTop = 10
        For bytCheck = 0 To bytFields - 1
            lblTemp = New Windows.Forms.Label()
            lblTemp.Name = "lblField" & bytCheck
            lblTemp.Width = 25
            lblTemp.Height = 18
            lblTemp.TextAlign = ContentAlignment.MiddleCenter
            lblTemp.BorderStyle = BorderStyle.FixedSingle
            lblTemp.Text = bytCheck
            lblTemp.Left = sngLeft
            lblTemp.Top = sngTop
            ' The label for field 0 stays hidden, so the first field is shown without a number.
            lblTemp.Visible = bytCheck > 0
            Me.Controls.Add(lblTemp)

            txtTemp = New Windows.Forms.TextBox()
            ' Box names run one ahead of label names: field 0 goes in txtField1.
            txtTemp.Name = "txtField" & bytCheck + 1
            txtTemp.Left = lblTemp.Left + lblTemp.Width + 3
            txtTemp.Top = sngTop
            txtTemp.Width = Me.ClientRectangle.Width - txtTemp.Left
            txtTemp.Height = 20
            txtTemp.Text = strSingleField(bytCheck)
            txtTemp.ReadOnly = True
            txtTemp.BackColor = Color.White
            txtTemp.ForeColor = Color.Black
            Me.Controls.Add(txtTemp)
            sngTop = sngTop + txtTemp.Height
            ' With three rows, the top reaches 70, so the form height becomes 110.
            Me.Height = sngTop + 40
            lblTemp = Nothing
            txtTemp = Nothing
        Next

    End Sub

    Private Sub frmLineParser_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.AutoScaleMode = intScaleMode
        Me.Width = 285

    End Sub

End Class
