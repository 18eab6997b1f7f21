' Form for editing the eight working folders and the 7-Zip executable path that the rest of the
' program reads from shared variables. Load copies those shared values into the text boxes, and
' Save writes the boxes back to the shared variables and then to the "FolderStructure" section of
' the INI file. Save runs only after CanSave has confirmed that every folder box names an existing
' folder. The browse buttons go through HandleFolderSelect or cmdSelectRoot, and both call
' SetupFolder to create a missing folder and check its permissions before a box is changed.
' blnDidCancel tells other code whether the dialog ended with a save.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class frmFolderSettings

    Private Sub frmFolderSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Scaling comes from the shared intScaleMode so this form scales the same way as the
        ' others that use it.
        Me.AutoScaleMode = intScaleMode
        Me.Text = "Folder Settings"
        ' Fields are filled from the in-memory shared values, not reread from the INI file, so
        ' unsaved changes made elsewhere in the program show up here.
        Me.HandleLoadRecord()
    End Sub


    Public Sub HandleLoadRecord()

        ' Each box is paired with a tooltip describing its folder's role. Loading has no order
        ' dependency.
        txtArchiveFolder.Text = strArchiveFilesFolder
        objToolTip.SetToolTip(txtArchiveFolder, "Storage for the claim files submitted to the server.")

        txtLogsFolder.Text = strLogFilesFolder
        objToolTip.SetToolTip(txtLogsFolder, "Storage for the daily transmission log files.")

        txtReceivedFolder.Text = strReceivedFilesFolder
        objToolTip.SetToolTip(txtReceivedFolder, "Storage for the files received from the server.")

        txtRemittanceFolder.Text = strRemittanceFilesFolder
        objToolTip.SetToolTip(txtRemittanceFolder, "Storage for the remittance files downloaded from the server.")

        txtReportsFolder.Text = strReportFilesFolder
        objToolTip.SetToolTip(txtReportsFolder, "Storage for reports downloaded from the server.")

        txtTempFolder.Text = strTempFilesFolder
        objToolTip.SetToolTip(txtTempFolder, "Temporary storage used when uncompressing files received from the server.")

        txtTransmittedFolder.Text = strTransmittedFilesFolder
        objToolTip.SetToolTip(txtTransmittedFolder, "Storage for the ZIP files transmitted to the server.")

        txtUploadsFolder.Text = strUploadFilesFolder
        objToolTip.SetToolTip(txtUploadsFolder, "Location of files to be uploaded to the server.")

        txt7ZIPExe.Text = str7ZipLocation
        objToolTip.SetToolTip(txt7ZIPExe, "Location 7ZIP.exe.")

    End Sub


    ''' <summary>
    ''' Does no validation itself, so callers must call CanSave first, as cmdSave_Click does. Shared
    ''' variables are updated before the INI writes, so the running program uses the new paths even
    ''' if a write fails. Each value is stored under a fixed key in "FolderStructure", and renaming
    ''' a key changes where that setting is persisted.
    ''' </summary>
    Public Sub HandleSaveRecord()

        strArchiveFilesFolder = txtArchiveFolder.Text
        strLogFilesFolder = txtLogsFolder.Text
        strReceivedFilesFolder = txtReceivedFolder.Text
        strRemittanceFilesFolder = txtRemittanceFolder.Text
        strReportFilesFolder = txtReportsFolder.Text
        strTempFilesFolder = txtTempFolder.Text
        strTransmittedFilesFolder = txtTransmittedFolder.Text
        strUploadFilesFolder = txtUploadsFolder.Text
        str7ZipLocation = txt7ZIPExe.Text

        objMyINI.WriteString("FolderStructure", "ArchiveFolder", strArchiveFilesFolder)
        objMyINI.WriteString("FolderStructure", "LogsFolder", strLogFilesFolder)
        objMyINI.WriteString("FolderStructure", "ReceivedFolder", strReceivedFilesFolder)
        objMyINI.WriteString("FolderStructure", "RemittanceFolder", strRemittanceFilesFolder)
        objMyINI.WriteString("FolderStructure", "ReportsFolder", strReportFilesFolder)
        objMyINI.WriteString("FolderStructure", "TempFolder", strTempFilesFolder)
        objMyINI.WriteString("FolderStructure", "TransmittedFolder", strTransmittedFilesFolder)
        objMyINI.WriteString("FolderStructure", "UploadsFolder", strUploadFilesFolder)
        objMyINI.WriteString("FolderStructure", "7ZIPLocation", str7ZipLocation)

    End Sub

    ''' <summary>
    ''' Checks the folders in a fixed order and stops at the first one that does not exist. It shows
    ''' that folder's message, moves focus to its box and returns False, so only one problem is
    ''' reported per attempt. The 7-Zip box is not checked here.
    ''' </summary>
    Public Function CanSave() As Boolean

        If Not FileIO_FolderExists(txtUploadsFolder.Text) Then
            MsgBox("Uploads folder invalid.", MsgBoxStyle.Exclamation)
            txtUploadsFolder.Focus()
            Return False
        ElseIf Not FileIO_FolderExists(txtReportsFolder.Text) Then
            MsgBox("Reports folder invalid.", MsgBoxStyle.Exclamation)
            txtReportsFolder.Focus()
            Return False
        ElseIf Not FileIO_FolderExists(txtRemittanceFolder.Text) Then
            MsgBox("Remittance folder invalid.", MsgBoxStyle.Exclamation)
            txtRemittanceFolder.Focus()
            Return False
        ElseIf Not FileIO_FolderExists(txtLogsFolder.Text) Then
            MsgBox("Logs folder invalid.", MsgBoxStyle.Exclamation)
            txtLogsFolder.Focus()
            Return False
        ElseIf Not FileIO_FolderExists(txtArchiveFolder.Text) Then
            MsgBox("Archive folder invalid.", MsgBoxStyle.Exclamation)
            txtArchiveFolder.Focus()
            Return False
        ElseIf Not FileIO_FolderExists(txtReceivedFolder.Text) Then
            MsgBox("Received folder invalid.", MsgBoxStyle.Exclamation)
            txtReceivedFolder.Focus()
            Return False
        ElseIf Not FileIO_FolderExists(txtTransmittedFolder.Text) Then
            MsgBox("Transmitted folder invalid.", MsgBoxStyle.Exclamation)
            txtTransmittedFolder.Focus()
            Return False
        ElseIf Not FileIO_FolderExists(txtTempFolder.Text) Then
            MsgBox("Temp folder invalid.", MsgBoxStyle.Exclamation)
            txtTempFolder.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        ' Marks the dialog as ended without saving. Any edits in the boxes are discarded because
        ' the shared variables were never touched.
        blnDidCancel = True
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ' When CanSave fails the form stays open with focus on the offending box, and blnDidCancel
        ' keeps its previous value.
        If Me.CanSave Then
            blnDidCancel = False
            Me.HandleSaveRecord()
            Me.Close()
            Me.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Returns False without checking permissions if creation fails. The message shows whatever Err
    ''' holds after FileIO_CreateFolder. For an existing folder, or one just created, the result is
    ''' whatever TestPermissions reports.
    ''' </summary>
    Public Function SetupFolder(strFolderPath As String) As Boolean

        If Not FileIO_FolderExists(strFolderPath) Then
            If Not FileIO_CreateFolder(strFolderPath) Then
                MsgBox("An error occured while attempting to create the folder!" & vbCrLf & vbCrLf & Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation)
                Return False
            End If
        End If

        Return TestPermissions(strFolderPath)

    End Function

    ''' <summary>
    ''' Opens the folder browser at the box's current text and writes the choice back only after
    ''' SetupFolder succeeds.
    ''' </summary>
    Public Sub HandleFolderSelect(objTextBox As TextBox)

        Dim strDefaultFolder As String = ""
        Dim strSelectedFolder As String = ""

        strDefaultFolder = objTextBox.Text

        ' An empty result, such as a cancelled browse, leaves the box unchanged and exits. If
        ' SetupFolder fails, Continue Do reopens the browser so the user can pick again.
        ' strDefaultFolder is never updated, so each retry starts at the original folder.
        Do
            strSelectedFolder = FILEIO_GetDirectoryName(strDefaultFolder, "Select folder location")
            If strSelectedFolder <> "" Then
                If Not SetupFolder(strSelectedFolder) Then
                    Continue Do
                End If
                objTextBox.Text = strSelectedFolder
            End If
            Exit Do
        Loop

    End Sub

    ''' <summary>
    ''' Each browse button passes its own box to HandleFolderSelect.
    ''' </summary>
    Private Sub cmdUploadFiles_Click(sender As Object, e As EventArgs) Handles cmdUploadFiles.Click
        HandleFolderSelect(txtUploadsFolder)
    End Sub

    Private Sub cmdReportFiles_Click(sender As Object, e As EventArgs) Handles cmdReportFiles.Click
        HandleFolderSelect(txtReportsFolder)
    End Sub

    Private Sub cmdRemittanceFiles_Click(sender As Object, e As EventArgs) Handles cmdRemittanceFiles.Click
        HandleFolderSelect(txtRemittanceFolder)
    End Sub

    Private Sub cmdLogFiles_Click(sender As Object, e As EventArgs) Handles cmdLogFiles.Click
        HandleFolderSelect(txtLogsFolder)
    End Sub

    Private Sub cmdArchiveFiles_Click(sender As Object, e As EventArgs) Handles cmdArchiveFiles.Click
        HandleFolderSelect(txtArchiveFolder)
    End Sub

    Private Sub cmdReceivedFiles_Click(sender As Object, e As EventArgs) Handles cmdReceivedFiles.Click
        HandleFolderSelect(txtReceivedFolder)
    End Sub

    Private Sub cmdTransmittedFiles_Click(sender As Object, e As EventArgs) Handles cmdTransmittedFiles.Click
        HandleFolderSelect(txtTransmittedFolder)
    End Sub

    Private Sub cmdTempFiles_Click(sender As Object, e As EventArgs) Handles cmdTempFiles.Click
        HandleFolderSelect(txtTempFolder)
    End Sub

    ''' <summary>
    ''' The browser starts at c:\. The filter is labelled 7z.exe but accepts any .exe, so the user
    ''' may choose any executable.
    ''' </summary>
    Private Sub cmd7ZIPEXE_Click(sender As Object, e As EventArgs) Handles cmd7ZIPEXE.Click

        Dim objFileDiag As OpenFileDialog = Nothing
        objFileDiag = New OpenFileDialog
        objFileDiag.InitialDirectory = "c:\"
        objFileDiag.Filter = "7z.exe|*.exe"

        ' Any result other than Cancel is treated as a selection, and the file's existence is
        ' checked again before the box is updated.
        If objFileDiag.ShowDialog <> DialogResult.Cancel Then
            If Not FileIO_FileExists(objFileDiag.FileName) Then
                MsgBox("Invalid selection!", MsgBoxStyle.Exclamation)
            Else
                txt7ZIPExe.Text = objFileDiag.FileName
            End If
        End If
        ' The dialog is disposed on every path, including after an invalid selection.
        objFileDiag.Dispose()

    End Sub

    ''' <summary>
    ''' Moves all eight folders under one chosen base folder. The browser starts at
    ''' strApplicationFolder.
    ''' </summary>
    Private Sub cmdSelectRoot_Click(sender As Object, e As EventArgs) Handles cmdSelectRoot.Click

        Dim strSelectedFolder As String = ""
        Dim strNewFolder As String = ""

        strSelectedFolder = FILEIO_GetDirectoryName(strApplicationFolder, "Select base folder location")

        If strSelectedFolder = "" Then
            Exit Sub
        End If

        ' The subfolder name comes from the saved shared path, not from the box, so unsaved edits
        ' in the boxes do not affect it. For example, if FileIO_FileNameOf yields Archive and the
        ' base is D:\Data, the box becomes D:\Data\Archive.
        strNewFolder = strSelectedFolder & "\" & FileIO_FileNameOf(strArchiveFilesFolder)
        ' On any failure the sub stops. Boxes already changed keep their new paths and later ones
        ' keep their old paths, and nothing is persisted until Save.
        If Not SetupFolder(strNewFolder) Then
            Exit Sub
        End If
        txtArchiveFolder.Text = strNewFolder

        strNewFolder = strSelectedFolder & "\" & FileIO_FileNameOf(strLogFilesFolder)
        If Not SetupFolder(strNewFolder) Then
            Exit Sub
        End If
        txtLogsFolder.Text = strNewFolder

        strNewFolder = strSelectedFolder & "\" & FileIO_FileNameOf(strReceivedFilesFolder)
        If Not SetupFolder(strNewFolder) Then
            Exit Sub
        End If
        txtReceivedFolder.Text = strNewFolder

        strNewFolder = strSelectedFolder & "\" & FileIO_FileNameOf(strRemittanceFilesFolder)
        If Not SetupFolder(strNewFolder) Then
            Exit Sub
        End If
        txtRemittanceFolder.Text = strNewFolder

        strNewFolder = strSelectedFolder & "\" & FileIO_FileNameOf(strReportFilesFolder)
        If Not SetupFolder(strNewFolder) Then
            Exit Sub
        End If
        txtReportsFolder.Text = strNewFolder

        strNewFolder = strSelectedFolder & "\" & FileIO_FileNameOf(strTempFilesFolder)
        If Not SetupFolder(strNewFolder) Then
            Exit Sub
        End If
        txtTempFolder.Text = strNewFolder

        strNewFolder = strSelectedFolder & "\" & FileIO_FileNameOf(strTransmittedFilesFolder)
        If Not SetupFolder(strNewFolder) Then
            Exit Sub
        End If
        txtTransmittedFolder.Text = strNewFolder

        strNewFolder = strSelectedFolder & "\" & FileIO_FileNameOf(strUploadFilesFolder)
        If Not SetupFolder(strNewFolder) Then
            Exit Sub
        End If
        ' Uploads is the last folder handled, so all eight boxes have changed only when every
        ' SetupFolder call succeeded.
        txtUploadsFolder.Text = strNewFolder

    End Sub
End Class
