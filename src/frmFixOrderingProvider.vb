Imports System.IO

''' <summary>
''' Tools > Fix Ordering Provider. It rewrites a claim file segment by segment and saves the result
''' next to the original as a "-Modified.txt" copy. The original file is left unchanged.
''' </summary>
Public Class frmFixOrderingProvider

    Private Sub frmFixOrderingProvider_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub frmFixOrderingProvider_Load(sender As Object, e As EventArgs) Handles Me.Load
        'load defaults
        txtName.Text = UCase(objMyINI.ReadString("ORDERING_INFO", "NAME", ""))
        ' Stored values are uppercased on load, matching the uppercasing applied when each field
        ' loses focus.
        txtNPI.Text = UCase(objMyINI.ReadString("ORDERING_INFO", "NPI", ""))
        txtAddress.Text = UCase(objMyINI.ReadString("ORDERING_INFO", "ADDRESS", ""))
        txtCity.Text = UCase(objMyINI.ReadString("ORDERING_INFO", "CITY", ""))
        txtState.Text = UCase(objMyINI.ReadString("ORDERING_INFO", "STATE", ""))
        txtZipCode.Text = UCase(objMyINI.ReadString("ORDERING_INFO", "ZIP", ""))
    End Sub

    Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
        Dim dlg As OpenFileDialog = Nothing

        dlg = New OpenFileDialog
        dlg.InitialDirectory = strApplicationFolder

        If dlg.ShowDialog() <> DialogResult.Cancel Then
            txtClaimFile.Text = dlg.FileName
        End If
        dlg.Dispose()
    End Sub

    Public Sub ShowProcess(strMessage As String)
        lstResults.Items.Add(strMessage)
        ' Selecting the newest item keeps it scrolled into view. Refresh repaints the list because
        ' the loop runs on the UI thread without yielding.
        lstResults.SelectedIndex = lstResults.Items.Count - 1
        lstResults.Refresh()
    End Sub

    ''' <summary>
    ''' Fields are checked in screen order. The first failing field gets focus, and the remaining
    ''' fields are not checked.
    ''' </summary>
    Public Function CanProcess() As Boolean
        'make sure all fields are filled
        If Not File.Exists(txtClaimFile.Text) Then
            MsgBox("Please select a file to process!", vbExclamation, Nothing)
            txtClaimFile.Focus()
            Return False
        End If

        If Trim(txtName.Text) = "" Then
            MsgBox("Missing name value!", vbExclamation, Nothing)
            txtName.Focus()
            Return False
        End If

        ' The one comma becomes the last/first separator in the NM1 segment.
        If UBound(Split(txtName.Text, ",")) <> 1 Then
            MsgBox("Name format incorrect, must be LAST,FIRST!", vbExclamation, Nothing)
            txtName.Focus()
            Return False
        End If

        If Trim(txtNPI.Text) = "" Then
            MsgBox("Missing NPI value!", vbExclamation, Nothing)
            txtNPI.Focus()
            Return False
        End If

        If Trim(txtAddress.Text) = "" Then
            MsgBox("Missing address value!", vbExclamation, Nothing)
            txtAddress.Focus()
            Return False
        End If

        If Trim(txtCity.Text) = "" Then
            MsgBox("Missing city value!", vbExclamation, Nothing)
            txtCity.Focus()
            Return False
        End If

        If Trim(txtState.Text) = "" Then
            MsgBox("Missing state value!", vbExclamation, Nothing)
            txtState.Focus()
            Return False
        End If

        If Trim(txtZipCode.Text) = "" Then
            MsgBox("Missing zip code value!", vbExclamation, Nothing)
            txtZipCode.Focus()
            Return False
        End If

        Return True
    End Function

    Public Sub ProcessFile()
        Dim strFileContents As String = ""
        Dim vClaimList() As String = Nothing
        Dim intClaimListCount As Integer = 0
        Dim intCount As Integer = 0
        Dim strOriginalFileName As String = ""
        Dim strModifiedFileName As String = ""
        Dim strEDILine As String = ""
        Dim flgLineProcessed As Boolean = False
        Dim vEDILine() As String = Nothing
        Dim intEDILineCount As Integer = 0
        Dim intSegmentCount As Integer = 0

        On Error GoTo ErrHandler

        lstResults.Items.Clear()

        strOriginalFileName = Trim(txtClaimFile.Text)
        ' The last four characters are dropped and "-Modified.txt" is added, e.g.
        ' "C:\claims\batch.837" becomes "C:\claims\batch-Modified.txt".
        strModifiedFileName = Strings.Left(strOriginalFileName, Len(strOriginalFileName) - 4) & "-Modified.txt"

        'read original input file
        strFileContents = File.ReadAllText(strOriginalFileName)

        'split file contents by segment delimiter
        vClaimList = Split(strFileContents, "~")

        intClaimListCount = UBound(vClaimList) + 1

        strFileContents = ""
        flgLineProcessed = False

        For intCount = 0 To intClaimListCount - 1
            'get segment info
            flgLineProcessed = False
            ' The line breaks between segments are stripped, so the output is one continuous line
            ' separated only by "~".
            strEDILine = Trim(Replace(Replace(vClaimList(intCount), vbCr, ""), vbLf, ""))

            'CLM segments
            If InStr(strEDILine, "CLM*", vbTextCompare) = 1 Then
                'fix segment
                If InStr(strEDILine, "*11:B:1*", vbTextCompare) <> 0 Then
                    ' Only CLM segments containing exactly "*11:B:1*" change. Other CLM segments
                    ' fall through and are copied unchanged.
                    strEDILine = Replace(strEDILine, "*11:B:1*", "*12:B:1*")
                    strFileContents = strFileContents & strEDILine & "~"
                    ' The flag stops the final copy step from writing this segment a second time.
                    flgLineProcessed = True
                End If
            End If

            'found ordering provider, replace with entered provider info
            If InStr(strEDILine, "REF*6R", vbTextCompare) = 1 Then
                'add back segment
                strFileContents = strFileContents & strEDILine & "~"

                'add new segment
                strFileContents = strFileContents & "NM1*DK*1*" & Replace(Trim(txtName.Text), ",", "*")
                ' "DOE,JOHN" becomes "NM1*DK*1*DOE*JOHN****XX*1234567890~". The three empty
                ' elements keep XX and the NPI in their positions, since CanProcess lets the name
                ' have exactly one comma.
                strFileContents = strFileContents & "****XX*" & Trim(txtNPI.Text) & "~"
                strFileContents = strFileContents & "N3*" & Trim(txtAddress.Text) & "~"
                strFileContents = strFileContents & "N4*" & Trim(txtCity.Text)
                strFileContents = strFileContents & "*" & Trim(txtState.Text)
                strFileContents = strFileContents & "*" & Trim(txtZipCode.Text) & "~"

                'keep track of new segments
                intSegmentCount += 3

                flgLineProcessed = True
            End If

            'end of transaction, update segment count for this transaction
            If InStr(strEDILine, "SE*", vbTextCompare) = 1 Then
                If MyVal(Mid(strEDILine, InStrRev(strEDILine, "*") + 1)) > 0 Then
                    vEDILine = Split(strEDILine, "*")

                    intEDILineCount = UBound(vEDILine) + 1

                    ' The segment must be exactly SE, count and control number. Any other shape
                    ' aborts before anything is written, so no output file is created.
                    If intEDILineCount <> 3 Then
                        MsgBox("Invalid segment format!" & vbCrLf & vbCrLf & strEDILine, vbExclamation, Nothing)
                        Exit Sub
                    End If

                    'SE*105*0144, formula is #segments in transaction (105) plus the number of added segments, followed by the control number (0144)
                    strEDILine = "SE*" & MyVal(vEDILine(1)) + intSegmentCount & "*" & vEDILine(2)

                    'start counting again for the next transaction
                    intSegmentCount = 0

                    strFileContents = strFileContents & strEDILine & "~"
                    flgLineProcessed = True
                End If
            End If

            ' The empty piece after the last "~" is not a segment.
            If flgLineProcessed = False And strEDILine <> "" Then
                'copy line to new output file
                strFileContents = strFileContents & strEDILine & "~"
            End If

            ShowProcess(strEDILine)
        Next intCount

        'write output file
        File.WriteAllText(strModifiedFileName, strFileContents)

        MsgBox("The file " & strModifiedFileName & ", has been created with the corrected information.", vbInformation, Nothing)

        Exit Sub

ErrHandler:
        MsgBox("An error occured while processing the file!" & vbCrLf & vbCrLf & Err.Description & " (" & Err.Number & ")", vbExclamation, Nothing)
        ' Processing stops at the error, so no output file is written and no success is shown.
    End Sub

    ''' <summary>
    ''' Settings are saved before processing, so they are kept even if processing fails.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        'make sure all fields are filled
        If CanProcess() = False Then Exit Sub

        'save settings
        objMyINI.WriteString("ORDERING_INFO", "NAME", txtName.Text)
        objMyINI.WriteString("ORDERING_INFO", "NPI", txtNPI.Text)
        objMyINI.WriteString("ORDERING_INFO", "ADDRESS", txtAddress.Text)
        objMyINI.WriteString("ORDERING_INFO", "CITY", txtCity.Text)
        objMyINI.WriteString("ORDERING_INFO", "STATE", txtState.Text)
        objMyINI.WriteString("ORDERING_INFO", "ZIP", txtZipCode.Text)

        'process file
        Cursor = Cursors.WaitCursor

        'update file with new info
        ProcessFile()

        Cursor = Cursors.Arrow
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub txtName_LostFocus(sender As Object, e As EventArgs) Handles txtName.LostFocus
        txtName.Text = UCase(txtName.Text)
    End Sub

    Private Sub txtNPI_LostFocus(sender As Object, e As EventArgs) Handles txtNPI.LostFocus
        txtNPI.Text = UCase(txtNPI.Text)
    End Sub

    Private Sub txtAddress_LostFocus(sender As Object, e As EventArgs) Handles txtAddress.LostFocus
        txtAddress.Text = UCase(txtAddress.Text)
    End Sub

    Private Sub txtCity_LostFocus(sender As Object, e As EventArgs) Handles txtCity.LostFocus
        txtCity.Text = UCase(txtCity.Text)
    End Sub

    Private Sub txtState_LostFocus(sender As Object, e As EventArgs) Handles txtState.LostFocus
        txtState.Text = UCase(txtState.Text)
    End Sub

    Private Sub txtZipCode_LostFocus(sender As Object, e As EventArgs) Handles txtZipCode.LostFocus
        txtZipCode.Text = UCase(txtZipCode.Text)
    End Sub

End Class
