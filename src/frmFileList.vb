' A Windows Forms window that shows a folder tree of files and runs menu actions on the selected
' node. PopulateListBox clears the tree, stores the root folder in objTreeView.Tag and the
' file-type filter in intCurFileType, then calls the recursive PopulateTreeview. PopulateTreeview
' gives folder nodes an empty Tag and file nodes their full path as Tag. Every action depends on
' that rule: an empty Tag means a folder, and any other Tag is a file path. The two searches fill
' frmSearchResults and show it modally, and the archive action moves root files into a subfolder
' and then rebuilds the tree with the stored filter.
Imports System.IO

Public Class frmFileList
    ''' <summary>
    ''' Filter last passed to PopulateListBox; itmPerformArchive_Click reuses it so the rebuilt tree
    ''' keeps the same filtering.
    ''' </summary>
    Dim intCurFileType As Integer = 0
    ''' <summary>
    ''' Result slot for FindNode. FindNode never clears it, so a caller must set it to Nothing
    ''' before a new search, otherwise the first loop pass exits at once.
    ''' </summary>
    Dim objReturnNode As TreeNode = Nothing
    Dim strFileSearch As String = ""

    ''' <summary>
    ''' Objects passed as objNode as Nothing mean the root level of objTreeView. An intClaimType of
    ''' 0 keeps every file; any other value keeps a file only when ClaimFileType returns that value.
    ''' Folders are added whatever their contents, so a branch can end up with no files under it.
    ''' </summary>
    Public Sub PopulateTreeview(ByVal strRootFolder As String, ByVal objNode As TreeNode, Optional ByVal intClaimType As Integer = 0)
        Dim objDir As New DirectoryInfo(strRootFolder)
        Dim objFolders As DirectoryInfo() = objDir.GetDirectories()
        Dim objFiles() As System.IO.FileInfo
        Dim strDir As String = ""
        Dim strFile As String = ""
        Dim blnIncludeFile As Boolean = False

        ' objNode is reused as a cursor. Each folder's child is added under it, filled by
        ' recursion, then objNode steps back to its Parent. At the top level Parent is
        ' Nothing, so the next folder lands at the root again.
        For Each objFolder As DirectoryInfo In objFolders
            strDir = objFolder.Name
            If objNode Is Nothing Then
                objNode = objTreeView.Nodes.Add(objFolder.Name)
                objNode.Tag = "" 'Name of folders do not need path associated with them
            Else
                objNode = objNode.Nodes.Add(objFolder.Name)
                objNode.Tag = "" 'Name of folders do not need path associated with them
            End If

            'Expand the current month folder
            If objNode.Text = Now.Date.ToString("yyyy-MM") Then
                objTreeView.SelectedNode = objNode
            End If

            ' The new folder node is passed down, so the recursive call adds that folder's
            ' subfolders and files beneath it.
            Call PopulateTreeview(strRootFolder & "\" & strDir, objNode, intClaimType)
            objNode = objNode.Parent
        Next

        ' Files are handled after all subfolders, so at each level the folder nodes come before
        ' the file nodes.
        objFiles = (New DirectoryInfo(strRootFolder)).GetFiles()
        If objFiles.Length > 0 Then
            For Each objFile As FileInfo In objFiles
                strFile = objFile.Name
                blnIncludeFile = True
                If intClaimType <> 0 Then
                    If ClaimFileType(strRootFolder & "\" & strFile) <> intClaimType Then blnIncludeFile = False
                End If

                If blnIncludeFile = True Then
                    ' After the folder loop objNode is again the node this call received, so files
                    ' land under their own folder, or at the root when the call began with
                    ' Nothing.
                    If objNode Is Nothing Then
                        objTreeView.Nodes.Add(strFile).Tag = strRootFolder & "\" & strFile
                    Else
                        objNode.Nodes.Add(strFile).Tag = strRootFolder & "\" & strFile
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Entry point that rebuilds the whole tree. The root path it stores in objTreeView.Tag is what
    ''' the search, copy-path, re-queue and archive actions read back later.
    ''' </summary>
    Public Sub PopulateListBox(ByVal strRootFolder As String, Optional ByVal intFileType As Integer = 0)
        Dim strFiles() As String = Nothing
        Dim intFileCount As Integer = 0
        Dim intNodeIdx As Integer = 0

        FILEIO_GetFileListing(strRootFolder, strFiles, intFileCount, "")

        ' Perform archive is offered for the archive folders, not for the upload files folder.
        itmToolsSeparator2.Visible = (strRootFolder <> strUploadFilesFolder)
        itmPerformArchive.Visible = (strRootFolder <> strUploadFilesFolder)


        Cursor = Cursors.WaitCursor
        intCurFileType = intFileType

        Me.Text = FileIO_FileNameOf(strRootFolder)
        objTreeView.Nodes.Clear()
        objTreeView.Tag = strRootFolder
        ' Starting with Nothing makes the first level of folders and files become root nodes.
        Call PopulateTreeview(strRootFolder, Nothing, intFileType)

        'Make sure an item is selected so it scrolls into view
        If objTreeView.SelectedNode IsNot Nothing Then
            objTreeView.SelectedNode.Expand()
            objTreeView.SelectedNode.EnsureVisible()
            ' Keeps up to three nodes above the selection in view. For example, index 5 puts the
            ' node at index 2 among its own siblings on top, and indexes 0 to 3 clamp to 0.
            intNodeIdx = objTreeView.SelectedNode.Index
            intNodeIdx = Math.Max(0, intNodeIdx - 3)
            ' TopNode must come from the selected node's own sibling collection, so a root-level
            ' selection indexes objTreeView.Nodes and a nested one indexes its parent's Nodes.
            objTreeView.TopNode = If(objTreeView.SelectedNode.Parent Is Nothing, objTreeView.Nodes, objTreeView.SelectedNode.Parent.Nodes).Item(intNodeIdx)
        End If

        Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Lays the form out bottom-up. The progress bar sits directly above the status bar and the
    ''' tree fills the space down to it. For example, a status bar top of 400 and a bar height of 20
    ''' put the bar at 380, and with a 24-high menu the tree is 356 high. The bar must be placed
    ''' first because the tree height is read from it.
    ''' </summary>
    Public Sub HandleFormResize()
        objProgress.Left = 0
        objProgress.Top = objStatusBar.Top - objProgress.Height
        objProgress.Width = ClientRectangle.Width

        objTreeView.Left = 0
        objTreeView.Top = objMenuStrip.Height
        objTreeView.Width = ClientRectangle.Width
        objTreeView.Height = (objProgress.Top - objMenuStrip.Height)
    End Sub

    Private Sub frmFileList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmFileList_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Call HandleFormResize()
    End Sub

    Private Sub frmFileList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sets the scaling mode before the first layout pass.
        AutoScaleMode = intScaleMode
        Call HandleFormResize()
    End Sub

    Private Sub itmExit_Click(sender As Object, e As EventArgs) Handles itmExit.Click
        Me.Close()
    End Sub

    Private Sub itmCopyFileLocation_Click(sender As Object, e As EventArgs) Handles itmCopyFileLocation.Click
        Dim strPath As String = ""

        If objTreeView.SelectedNode IsNot Nothing Then
            strPath = objTreeView.SelectedNode.Tag
            ' Folder nodes carry an empty Tag, so copying does nothing for them.
            If strPath <> "" Then
                Clipboard.Clear()
                Clipboard.SetText(strPath)
                MsgBox("The path information has been copied to the clipboard.", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches file contents for the entered text. CompareMethod.Text makes the match
    ''' case-insensitive. Each file is read whole into memory.
    ''' </summary>
    Public Sub HandleFindInFiles()
        Dim strSearch As String = ""
        Dim strPath As String = ""
        Dim strFiles() As String = Nothing
        Dim intFileCount As Integer = 0
        Dim intFile As Integer = 0
        Dim strFileName As String = ""
        Dim strDisplayFileName As String = ""

        objProgress.Value = 0

        strSearch = InputBox("Search for what?", "Find files that contain the word...", "")
        If strSearch <> "" Then
            strPath = objTreeView.Tag

            If objTreeView.SelectedNode IsNot Nothing Then
                ' The offer to narrow the search appears only for a folder node. DefaultButton2
                ' makes No the default, which keeps the whole root.
                If objTreeView.SelectedNode.Tag = "" Then
                    'Search selected folder only
                    If MsgBox("Search only within the selected folder called " & objTreeView.SelectedNode.Text, MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2) = vbYes Then
                        ' FullPath joins node texts with the tree's path separator, a backslash by
                        ' default. Folder node text is the folder name, so this rebuilds
                        ' root\folder\subfolder.
                        strPath = objTreeView.Tag & "\" & objTreeView.SelectedNode.FullPath
                    End If
                End If
            End If

            frmSearchResults.lstResults.Items.Clear()

            lblStatus.Text = "Building file list, please wait..."
            objStatusBar.Refresh()

            FILEIO_GetRecursiveFileListing(strPath, strFiles, intFileCount, "")

            ' Value runs from 0 to count minus 1, so the bar stays one step short of full during
            ' the scan.
            objProgress.Maximum = intFileCount

            For intFile = 0 To intFileCount - 1
                objProgress.Value = intFile

                strFileName = strFiles(intFile)

                lblStatus.Text = "Scanning : " & Path.GetFileName(strFileName) & " - " & FormatNumber(intFile, 0) & " of " & FormatNumber(intFileCount, 0)
                objStatusBar.Refresh()

                'Read file and search
                If InStr(File.ReadAllText(strFileName), strSearch, CompareMethod.Text) > 0 Then
                    ' Strips the root path case-insensitively to get a relative name. For example,
                    ' root C:\Data and file C:\Data\Sub\a.txt leave \Sub\a.txt, and the next line
                    ' drops the leading backslash to give Sub\a.txt.
                    strDisplayFileName = Replace(strFileName, objTreeView.Tag, "", 1, -1, CompareMethod.Text)
                    If Strings.Left(strDisplayFileName, 1) = "\" Then strDisplayFileName = Mid(strDisplayFileName, 2, Len(strDisplayFileName))
                    ' The entry receives both the full path and the shortened text shown to the
                    ' user.
                    frmSearchResults.lstResults.Items.Add(New MyListControlClass(0, strFiles(intFile), strDisplayFileName))
                End If

                ' Lets the status text and progress bar repaint during the loop. It also lets
                ' other window events run while the scan is still going.
                Application.DoEvents()
            Next

            If frmSearchResults.lstResults.Items.Count > 0 Then frmSearchResults.lstResults.SelectedIndex = 0

            lblStatus.Text = ""
            objStatusBar.Refresh()

            frmSearchResults.ShowDialog()
        End If
    End Sub

    Private Sub itmFindInFiles_Click(sender As Object, e As EventArgs) Handles itmFindInFiles.Click
        HandleFindInFiles()
    End Sub

    ''' <summary>
    ''' Depth-first search that matches strSearch as a case-insensitive substring of each node's
    ''' Tag. Folder nodes have an empty Tag and cannot match a non-empty search. An empty search
    ''' matches the first node, because InStr returns 1 for an empty string to find.
    ''' </summary>
    Public Sub FindNode(ByVal strSearch As String, ByVal objNodeList As System.Windows.Forms.TreeNodeCollection)
        Dim objNode As TreeNode = Nothing

        For Each objNode In objNodeList
            ' A match found below an earlier node ends the search.
            If objReturnNode IsNot Nothing Then Exit For
            If InStr(LCase(objNode.Tag), LCase(strSearch), CompareMethod.Text) > 0 Then
                objReturnNode = objNode
                Exit For
            End If

            If objReturnNode Is Nothing Then
                ' A node's children are searched before its next sibling, so the first match in
                ' top-down tree order wins.
                FindNode(strSearch, objNode.Nodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds files whose full path contains the text, so a match in a folder name inside the path
    ''' also counts. Nothing is read from the files, so no progress bar is used.
    ''' </summary>
    Private Sub itmFind_Click(sender As Object, e As EventArgs) Handles itmFind.Click
        Dim strSearch As String = ""
        Dim strPath As String = ""
        Dim strFiles() As String = Nothing
        Dim intFileCount As Integer = 0
        Dim intFile As Integer = 0
        Dim strFileName As String = ""
        Dim strLine As String = ""

        strSearch = InputBox("Search for what?", "Find files with name that contains...", "")
        If strSearch <> "" Then
            strPath = objTreeView.Tag

            If objTreeView.SelectedNode IsNot Nothing Then
                If objTreeView.SelectedNode.Tag = "" Then
                    'Search selected folder only
                    If MsgBox("Search only within the selected folder called " & objTreeView.SelectedNode.Text, MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2) = vbYes Then
                        ' Same folder narrowing as the content search. It appends FullPath to the
                        ' stored root.
                        strPath &= "\" & objTreeView.SelectedNode.FullPath
                    End If
                End If
            End If

            frmSearchResults.lstResults.Items.Clear()

            FILEIO_GetRecursiveFileListing(strPath, strFiles, intFileCount, "")

            For intFile = 0 To intFileCount - 1
                strFileName = strFiles(intFile)

                If InStr(strFileName, strSearch, CompareMethod.Text) > 0 Then
                    strLine = Replace(strFileName, objTreeView.Tag, "", 1, -1, CompareMethod.Text)
                    If Strings.Left(strLine, 1) = "\" Then strLine = Mid(strLine, 2, Len(strLine))
                    frmSearchResults.lstResults.Items.Add(New MyListControlClass(0, strFiles(intFile), strLine))
                End If
            Next

            If frmSearchResults.lstResults.Items.Count > 0 Then frmSearchResults.lstResults.SelectedIndex = 0

            frmSearchResults.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Moves an archived file back into the upload folder, after two confirmations. The first one
    ''' goes ahead on anything but No; the second needs an explicit Yes.
    ''' </summary>
    Private Sub itmReQueue_Click(sender As Object, e As EventArgs) Handles itmReQueue.Click
        Dim strFilePath As String = ""
        Dim strFileName As String = ""

        If objTreeView.SelectedNode IsNot Nothing Then
            strFilePath = objTreeView.SelectedNode.Tag
            If strFilePath <> "" Then
                If MsgBox("" &
                        "WARNING!!!" & vbNewLine & vbNewLine &
                        "You should onlyl re-queue a file in the event of a transmission error." & vbNewLine & vbNewLine &
                        "Resubmission of a batch file may result in additional charges from Change Healthcare or possibly duplicate payments from the insurance company." & vbNewLine & vbNewLine &
                        "Continue?",
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) <> MsgBoxResult.No Then


                    If MsgBox("Move the file named " & FileIO_FileNameOf(strFilePath) & " back to the " & FileIO_FileNameOf(strUploadFilesFolder) & " folder, are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                        strFileName = FileIO_FileNameOf(strFilePath)
                        strFileName = strUploadFilesFolder & "\" & strFileName
                        ' File.Move throws if a file of that name already exists in the upload
                        ' folder.
                        File.Move(strFilePath, strFileName)
                        Application.DoEvents()
                        ' The node is removed only after the move, so if the move throws, the tree
                        ' still shows the file.
                        objTreeView.SelectedNode.Remove()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets which menu items are enabled for the current selection. With no selection, every item
    ''' keeps its previous state.
    ''' </summary>
    Private Sub objFileListMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles objFileListMenu.Opening
        Dim strFilePath As String = ""

        If objTreeView.SelectedNode IsNot Nothing Then
            strFilePath = Trim(objTreeView.SelectedNode.Tag)

            itmReQueue.Enabled = False
            itmViewInClaimParser.Enabled = False
            itmDelete.Enabled = (strFilePath <> "")
            itmCopyFileLocation.Enabled = (strFilePath <> "")

            If strFilePath <> "" Then
                itmViewInClaimParser.Enabled = ValidClaimType(strFilePath, False)
                ' Re-queue requires a valid claim file and a tree rooted at the archive folder.
                ' The folder comparison is case-insensitive.
                itmReQueue.Enabled = (itmViewInClaimParser.Enabled And LCase(objTreeView.Tag) = LCase(strArchiveFilesFolder))
            End If
        End If
    End Sub

    Private Sub itmViewInClaimParser_Click(sender As Object, e As EventArgs) Handles itmViewInClaimParser.Click
        If objTreeView.SelectedNode IsNot Nothing Then
            ' Trim matches the check in the menu Opening handler, which enabled this item using
            ' the trimmed Tag.
            Call HandleOpenInClaimParser(Trim(objTreeView.SelectedNode.Tag))
        End If
    End Sub

    Private Sub objTreeView_DoubleClick(sender As Object, e As EventArgs) Handles objTreeView.DoubleClick
        Dim strFilePath As String = ""

        If objTreeView.SelectedNode IsNot Nothing Then
            strFilePath = objTreeView.SelectedNode.Tag
            ' Double-clicking a folder node does nothing, since its Tag is empty.
            If strFilePath <> "" Then Call HandleFileDblClick(strFilePath)
        End If
    End Sub

    Private Sub itmDelete_Click(sender As Object, e As EventArgs) Handles itmDelete.Click
        Dim strFilePath As String = ""

        If objTreeView.SelectedNode IsNot Nothing Then
            strFilePath = objTreeView.SelectedNode.Tag
            If strFilePath <> "" Then
                If MsgBox("Delete the file named " & FileIO_FileNameOf(strFilePath) & ", are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                    FileIO_DeleteFile(strFilePath, False)
                    Application.DoEvents()
                    ' The node is removed from the tree without rebuilding it, so the rest of the
                    ' tree keeps its current state.
                    objTreeView.SelectedNode.Remove()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the files that sit directly in the tree's root folder, not those in subfolders, into a
    ''' fixed subfolder, then rebuilds the tree. If a file name already exists in that subfolder,
    ''' File.Move throws and ends the loop, and the files moved before it stay moved.
    ''' </summary>
    Private Sub itmPerformArchive_Click(sender As Object, e As EventArgs) Handles itmPerformArchive.Click
        Dim strArchiveFolder As String = ""
        Dim strFiles() As String = Nothing
        Dim intFileCount As Integer = 0
        Dim intFileIdx As Integer = 0
        Dim strFileName As String = ""
        Dim strNewFileName As String = ""

        If MsgBox("" &
                  "**ARCHIVE FILES**" & vbNewLine & vbNewLine &
                  "With the design if the BRIDATOR Bridge V4, it now automatically creates sub folders to keep your files organized.  These folders are named by year and month" & vbNewLine & vbNewLine &
                  "This process is designed to move all the files which currently reside in the root of the currently selected folder " &
                  "and move them into a sub folder called ""!Pre BRIDATOR Bridge V4""" &
                  "while will place the folder at the top of the list for easy access to older claims or reports." &
                  "Are you sure you want to proceed?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


        Call FILEIO_GetFileListing(objTreeView.Tag, strFiles, intFileCount, "")
        ' When the root has no files, the action stops before the archive folder is created.
        If intFileCount = 0 Then
            MsgBox("There were no files found in the root of the " & FileIO_FileNameOf(objTreeView.Tag) & " folder", MsgBoxStyle.Information)
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor

        strArchiveFolder = objTreeView.Tag & "\" & "!Pre BRIDATOR Bridge V4"
        Call FileIO_CreateFolder(strArchiveFolder)

        For intFileIdx = 0 To intFileCount - 1
            strFileName = strFiles(intFileIdx)
            strNewFileName = strArchiveFolder & "\" & FileIO_FileNameOf(strFileName)
            File.Move(strFileName, strNewFileName)
            Application.DoEvents()
        Next

        ' Rebuilds with the stored filter so the view keeps the same claim-type filtering as
        ' before the archive.
        Call PopulateListBox(objTreeView.Tag, intCurFileType)
        Cursor = Cursors.Arrow

        MsgBox("Process complete!", MsgBoxStyle.Information)
    End Sub

    Private Sub objTreeView_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles objTreeView.AfterSelect
    End Sub
End Class
