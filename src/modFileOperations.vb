' Wraps System.IO file, folder and path work in helpers that report success as a Boolean and show
' a message box when they fail, rather than throwing. Text files go through a late-bound handle
' passed ByRef: an open function stores a StreamWriter or StreamReader in the caller's variable,
' the write and read functions call WriteLine and ReadLine on it, and the close function closes it
' and sets it to Nothing. The listing routines add full paths to a caller-owned array and count,
' both passed ByRef, so several calls can add to one list. The secure delete uses the open, write,
' close and delete helpers in that order.
Imports System.IO
Imports Microsoft.VisualBasic.ControlChars
Imports System.Runtime.CompilerServices
Public Module modFileOperations
    ''' <summary>
    ''' The open function tests only whether the value equals OpenForAppend, so any other value
    ''' opens the file for overwrite.
    ''' </summary>
    Public Enum FileIO_Operations
        OpenForOuput = 1
        OpenForAppend = 2
    End Enum
    ''' <summary>
    ''' Returns False when the writer cannot be created, because the error handler shows a message
    ''' and the function result is never set to True.
    ''' </summary>
    Public Function FileIO_OpenFileForWrite(ByRef objFile As Object, strFileName As String, enumOpenMethod As FileIO_Operations) As Boolean

        On Error GoTo ErrHandler

        ' The second argument is the StreamWriter append flag. OpenForOuput passes False, which
        ' creates the file or truncates it, and OpenForAppend passes True, which adds to the end.
        objFile = New StreamWriter(strFilename, enumOpenMethod = FileIO_Operations.OpenForAppend)

        FileIO_OpenFileForWrite = True

        Exit Function

ErrHandler:
        MsgBox("An error occured in FileIO_OpenFileForWrite!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Application.ProductName)

    End Function
    Public Function FileIO_OpenFileForRead(ByRef objFile As Object, strFileName As String) As Boolean

        On Error GoTo ErrHandler

        ' The StreamReader stays open in objFile until FileIO_CloseFile is called on the same
        ' variable.
        objFile = New StreamReader(strFileName)
        FileIO_OpenFileForRead = True

        Exit Function

ErrHandler:
        MsgBox("An error occured in FileIO_OpenFileForRead!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Application.ProductName)

    End Function
    ''' <summary>
    ''' Counts text lines, not bytes, by reading the whole file into memory. A file that cannot be
    ''' read raises its error to the caller, because no handler is set here.
    ''' </summary>
    Public Function FileIO_LengthOfFile(strFileName) As Long

        FileIO_LengthOfFile = File.ReadAllLines(strFileName).Length

    End Function
    Public Function FileIO_CloseFile(ByRef objFile As Object) As Boolean

        On Error GoTo ErrHandler

        ' The call is late-bound, so objFile can hold either a reader or a writer. If objFile is
        ' Nothing, the error handler shows a message and the function returns False.
        objFile.close()
        ' Clears the caller's variable through ByRef, so a later close on it goes to the error
        ' handler.
        objFile = Nothing
        FileIO_CloseFile = True

        Exit Function

ErrHandler:
        MsgBox("An error occured in FileIO_CloseFile!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Application.ProductName)

    End Function
    Public Function FileIO_WriteFile(ByRef objFile As Object, strDataChunk As String) As Boolean

        On Error GoTo ErrHandler

        ' WriteLine appends a line break after strDataChunk, so each call writes one line.
        objFile.WriteLine(strDataChunk)
        FileIO_WriteFile = True

        Exit Function

ErrHandler:
        MsgBox("An error occured in FileIO_WriteFile!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Application.ProductName)

    End Function
    Public Function FileIO_ReadFile(ByRef objFile As Object, ByRef strDataChunk As String) As Boolean

        On Error GoTo ErrHandler

        ' ReadLine returns Nothing once the stream is at its end.
        strDataChunk = objFile.ReadLine
        ' False marks the end of the file, so a caller can loop while this returns True. An error
        ' also returns False, after its message is shown.
        FileIO_ReadFile = (strDataChunk IsNot Nothing)

        Exit Function

ErrHandler:
        MsgBox("An error occured in FileIO_ReadFile!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Application.ProductName)

    End Function
    Public Function FileIO_CopyFile(strSourceFile As String, strTargetFile As String) As Boolean


        On Error GoTo ErrHandler

        ' File.Copy is called without overwrite, so an existing target raises an error, which
        ' shows a message and returns False.
        File.Copy(strSourceFile, strTargetFile)
        FileIO_CopyFile = True

        Exit Function

ErrHandler:
        MsgBox("An error occured in FileIO_CopyFile!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Application.ProductName)

    End Function
    Public Function FileIO_RenameFile(strSourceFile As String, strTargetFile As String) As Boolean

        On Error GoTo ErrHandler

        ' File.Move renames or moves the file, and an existing target file raises an error.
        File.Move(strSourceFile, strTargetFile)
        FileIO_RenameFile = True

        Exit Function

ErrHandler:
        MsgBox("An error occured in FileIO_RenameFile!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Application.ProductName)

    End Function
    Public Function FileIO_DeleteFile(strFileName As String, Optional blnKillFile As Boolean = False) As Boolean

        On Error GoTo ErrHandler


        ' A missing file counts as success. Nothing is deleted, and the function still returns
        ' True.
        If FileIO_FileExists(strFilename) = True Then
            ' blnKillFile only chooses between the VB Kill statement and File.Delete.
            If blnKillFile = True Then
                Kill(strFilename)
            Else
                File.Delete(strFilename)
            End If
        End If

        FileIO_DeleteFile = True

        Exit Function

ErrHandler:
        MsgBox("An error occured in FileIO_DeleteFile!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.OkOnly, Application.ProductName)

    End Function
    Public Function FileIO_FileExists(strPath As String) As Boolean

        FileIO_FileExists = File.Exists(strPath)

    End Function
    Public Function FileIO_FolderExists(strPath As String) As Boolean

        Dim fsoEngine As Object
        ' Any error, such as an invalid path, is skipped, which leaves the result at its default
        ' of False.
        On Error Resume Next

        fsoEngine = New System.IO.DirectoryInfo(strPath)
        FileIO_FolderExists = fsoEngine.Exists()
        On Error GoTo 0

    End Function
    Public Function FileIO_CreateFolder(strPath As String) As Boolean

        On Error GoTo ErrHandler
        If FileIO_FolderExists(strPath) = False Then

            MkDir(strPath)

        End If

        ' Reached only when no error was raised, so this is always True here. An existing folder
        ' also returns True.
        FileIO_CreateFolder = (Err.Number = 0)

        Exit Function

ErrHandler:
        MsgBox("An error occured in FileIO_CreateFolder!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Application.ProductName)

    End Function
    Public Function FileIO_DeleteFolder(strPath As String) As Boolean

        On Error GoTo ErrHandler
        If FileIO_FolderExists(strPath) = True Then

            ' RmDir removes only an empty folder. A folder with contents raises an error, which
            ' goes to the handler and returns False.
            RmDir(strPath)

        End If

        FileIO_DeleteFolder = (Err.Number = 0)

        Exit Function

ErrHandler:
        MsgBox("An error occured in FileIO_DeleteFolder!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Application.ProductName)


    End Function
    Public Function FileIO_FileNameOf(strPath As String) As String

        Dim intCount As Integer
        Dim strTemp As String
        Dim strResult As String

        strResult = strPath
        ' Scans from the end for the last "\" or "/". For example, "C:\dir\file.txt" gives
        ' "file.txt", a path with no separator is returned unchanged, and "C:\dir\" gives "".
        For intCount = Len(strPath) To 1 Step -1
            strTemp = Mid(strPath, intCount, 1)
            If strTemp = "\" Or strTemp = "/" Then
                strResult = Mid(strPath, intCount + 1, Len(strPath))
                Exit For
            End If
        Next intCount
        FileIO_FileNameOf = strResult

    End Function
    Public Function FileIO_PathOf(strPath As String) As String

        Dim intCount As Integer
        Dim strTemp As String
        Dim strResult As String

        strResult = strPath
        ' Scans from the end for the last "\" or "/" and keeps the text before it. For example,
        ' "C:\dir\file.txt" finds "\" at position 7 and gives "C:\dir".
        For intCount = Len(strPath) To 1 Step -1
            strTemp = Mid(strPath, intCount, 1)
            If strTemp = "\" Or strTemp = "/" Then
                strResult = Mid(strPath, 1, intCount - 1)
                ' The loop only stops at a separator that is not the final character. For
                ' "C:\dir\", the "\" at position 7 is the final character, so the scan goes on to
                ' the "\" at position 3 and returns "C:".
                If intCount < Len(strPath) Then Exit For
            End If
        Next intCount
        FileIO_PathOf = strResult

    End Function
    Public Function FILEIO_SecureDeleteFile(strFileName As String) As Boolean

        Dim lngCount As Long
        Dim objFileHandle As Object = Nothing
        Dim lngMax As Long = 0
        Dim blnResult As Boolean = False
        Dim strData As String = ""

        If FileIO_FileExists(strFileName) = True Then
            ' Clears read-only and other attributes so the file can be opened for writing.
            File.SetAttributes(strFileName, FileAttributes.Normal)
            lngMax = (New FileInfo(strFileName)).Length
            blnResult = FileIO_OpenFileForWrite(objFileHandle, strFileName, FileIO_Operations.OpenForOuput)
            ' A file that cannot be opened is neither overwritten nor deleted; its error was shown.
            If Not blnResult Then Return False
            strData = "10101010101010101010101010101010101010101010101010101010101010101010101010101010"
            ' Rounds lngMax / 80 up, so at least as many bytes are written as the file held. For
            ' example, 1000 bytes gives 13 lines, each 80 characters plus a line break.
            For lngCount = 1 To (lngMax + 79) \ 80
                ' ** Write a large amount of junk data to the file to overwrite it
                blnResult = FileIO_WriteFile(objFileHandle, strData)
            Next lngCount
            ' blnResult is overwritten here, so the values returned by the write calls do not
            ' affect the result.
            blnResult = FileIO_CloseFile(objFileHandle)
            blnResult = FileIO_DeleteFile(strFileName)

        End If

        ' A file that does not exist returns False, and so does one whose delete failed.
        FILEIO_SecureDeleteFile = blnResult

    End Function
    ''' <summary>
    ''' Lists only the immediate subfolders of strRootFolder, joining names with "\", and does not
    ''' recurse.
    ''' </summary>
    Public Function FILEIO_GetFolderListing(strRootFolder As String, ByRef strFolderList() As String, ByRef lngFolderCount As Long) As Boolean

        On Error GoTo ErrHandler

        Dim fsoEngine As Object
        Dim colSubFolders As Object
        Dim FolderList() As Object
        Dim objSubFolder As Object
        Dim strCurrentFolder As String = ""
        Dim lngCount As Long
        fsoEngine = New System.IO.DirectoryInfo(strRootFolder)
        colSubFolders = fsoEngine.GetDirectories()

        ' An array that is Nothing starts a fresh list at count 0. Otherwise, new entries are
        ' added at index lngFolderCount, so the count must match the entries already in the array.
        If IsNothing(strFolderList) = True Then
            ReDim strFolderList(0)
            lngFolderCount = 0
        End If
        For Each objSubFolder In colSubFolders
            strCurrentFolder = objSubFolder.Name
            ' Grows the array by one element for each entry, so its upper bound always equals the
            ' last stored index.
            ReDim Preserve strFolderList(lngFolderCount)
            strFolderList(lngFolderCount) = strRootFolder & "\" & strCurrentFolder
            lngFolderCount = lngFolderCount + 1
        Next

        FILEIO_GetFolderListing = True

        Exit Function

ErrHandler:
        MsgBox("An error occured in FILEIO_GetFolderListing!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Nothing)

    End Function
    ''' <summary>
    ''' Builds the list deepest-first: every subfolder is searched before its own path is added. For
    ''' example, root with A holding B gives root\A\B and then root\A.
    ''' </summary>
    Public Sub FILEIO_GetRecursiveFolderListing(strRootFolder As String, ByRef strFolderList() As String, ByRef lngFolderCount As Long)

        On Error GoTo ErrHandler

        Dim fsoEngine As Object
        Dim colSubFolders As Object
        Dim FolderList() As Object
        Dim objSubFolder As Object
        Dim strCurrentFolder As String = ""
        Dim lngCount As Long

        fsoEngine = New System.IO.DirectoryInfo(strRootFolder)
        colSubFolders = fsoEngine.GetDirectories()
        For Each objSubFolder In colSubFolders
            strCurrentFolder = objSubFolder.Name
            ' An error inside a recursive call is handled within that call, so its caller goes on
            ' with the remaining subfolders.
            FILEIO_GetRecursiveFolderListing(strRootFolder & "\" & strCurrentFolder, strFolderList, lngFolderCount)
        Next
        ' The folder is listed again for the second loop, which adds this level's subfolders after
        ' the deeper ones.
        fsoEngine = New System.IO.DirectoryInfo(strRootFolder)
        colSubFolders = fsoEngine.GetDirectories()
        For Each objSubFolder In colSubFolders
            strCurrentFolder = objSubFolder.Name
            ReDim Preserve strFolderList(lngFolderCount)
            strFolderList(lngFolderCount) = strRootFolder & "\" & strCurrentFolder
            lngFolderCount = lngFolderCount + 1
        Next
        Exit Sub

ErrHandler:
        ' Error 5 ends this call without a message. Any other error is shown. In both cases,
        ' entries already added stay in the list.
        If Err.Number = 5 Then
            ' ** Silently skip errors
        Else
            MsgBox("An error occured in FILEIO_GetRecursiveFolderListing!" & vbCrLf & vbCrLf &
                    Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Empty means no subfolders and no files. A missing folder raises DirectoryNotFoundException
    ''' to the caller, because no handler is set here.
    ''' </summary>
    Public Function FileIo_FolderEmpty(strRootFolder As String) As Boolean

        Dim fsoEngine As DirectoryInfo
        Dim lngFolders As Integer = 0
        Dim lngFiles As Integer = 0

        fsoEngine = New System.IO.DirectoryInfo(strRootFolder)

        lngFolders = fsoEngine.GetDirectories().Length
        lngFiles = fsoEngine.GetFiles().Length

        FileIo_FolderEmpty = (lngFolders = 0 And lngFiles = 0)

    End Function
    ''' <summary>
    ''' Lists the files directly in strRootFolder, without subfolders, and adds them after any
    ''' entries already in strFileList.
    ''' </summary>
    Public Function FILEIO_GetFileListing(strRootFolder As String, ByRef strFileList() As String, ByRef lngFileCount As Long, Optional strFilter As String = "") As Boolean

        On Error GoTo ErrHandler

        Dim fsoEngine As Object
        Dim colSubFolders As Object
        Dim colFiles() As System.IO.FileInfo
        Dim objFile As Object
        Dim strCurrentFile As String = ""
        Dim blnWrite As String = ""
        Dim blnNext As String = ""

        fsoEngine = New System.IO.DirectoryInfo(strRootFolder)
        colSubFolders = fsoEngine.GetDirectories()

        colFiles = Nothing
        strCurrentFile = ""
        blnWrite = ""
        If IsNothing(strFileList) = True Then
            ReDim strFileList(0)
            lngFileCount = 0
        End If
        ' GetFiles returns an empty array for a folder with no files, so the Length check only
        ' skips the loop.
        colFiles = (New System.IO.DirectoryInfo(strRootFolder)).GetFiles()
        If colFiles.Length > 0 Then
            For Each objFile In colFiles
                strCurrentFile = objFile.Name
                If strFilter <> "" Then
                    blnNext = InStr(LCase(strCurrentFile), LCase(strFilter))

                Else
                    blnNext = True

                End If
                If blnNext = True Then
                    ReDim Preserve strFileList(lngFileCount)
                    strFileList(lngFileCount) = strRootFolder & "\" & strCurrentFile
                    lngFileCount = lngFileCount + 1
                End If

            Next

        End If
        FILEIO_GetFileListing = True
        Exit Function

ErrHandler:
        If Err.Number = 5 Then
            ' ** Silently skip errors
        Else
            MsgBox("An error occured in FILEIO_GetFileListing!" & vbCrLf & vbCrLf &
                    Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Nothing)

        End If

    End Function
    ''' <summary>
    ''' Adds files from subfolders first, then from this folder, searching at every depth.
    ''' </summary>
    Public Sub FILEIO_GetRecursiveFileListing(strRootFolder As String, ByRef strFileList() As String, ByRef lngFileCount As Long, Optional strFilter As String = "")

        On Error GoTo ErrHandler

        Dim fsoEngine As Object
        Dim colSubFolders As Object
        Dim colFiles() As System.IO.FileInfo
        Dim objSubFolder As Object
        Dim objFile As Object
        Dim strCurrentFolder As String = ""
        Dim strCurrentFile As String = ""
        Dim blnWrite As Boolean = False

        fsoEngine = New System.IO.DirectoryInfo(strRootFolder)
        colSubFolders = fsoEngine.GetDirectories()

        For Each objSubFolder In colSubFolders
            strCurrentFolder = objSubFolder.Name
            FILEIO_GetRecursiveFileListing(strRootFolder & "\" & strCurrentFolder, strFileList, lngFileCount, strFilter)
        Next
        colFiles = Nothing
        strCurrentFile = ""
        colFiles = (New System.IO.DirectoryInfo(strRootFolder)).GetFiles()
        If colFiles.Length > 0 Then
            For Each objFile In colFiles
                strCurrentFile = objFile.Name
                blnWrite = False
                If strFilter <> "" Then
                    ' InStr returns the 1-based position of the filter in the lowercased name, or
                    ' 0 if it is absent, so CBool is True for any match. For example, filter "LOG"
                    ' matches "app.log" at position 5.
                    blnWrite = CBool(InStr(LCase(strCurrentFile), LCase(strFilter)))
                Else
                    blnWrite = True

                End If
                If blnWrite = True Then
                    ReDim Preserve strFileList(lngFileCount)
                    strFileList(lngFileCount) = strRootFolder & "\" & strCurrentFile
                    lngFileCount = lngFileCount + 1

                End If

            Next
        End If
        Exit Sub

ErrHandler:
        ' Error 5 ends this call without a message, and the parent call then goes on to the next
        ' subfolder.
        If Err.Number = 5 Then
            ' ** Silently skip errors
        Else
            MsgBox("An error occured in FILEIO_GetRecursiveFileListing!" & vbCrLf & vbCrLf &
                Err.Description & " (" & Err.Number & ")", MsgBoxStyle.Exclamation, Nothing)

        End If

    End Sub
    Public Function FILEIO_VersionInfo(strFileName As String) As String

        ' Returns the FileVersion string from the file's version resource. A file without one
        ' gives Nothing or an empty string.
        FILEIO_VersionInfo = FileVersionInfo.GetVersionInfo(strFileName).FileVersion

    End Function
    Public Function FILEIO_DateModified(strFileName As String) As Date

        ' Converting to a string and back drops any part of the time that the current culture's
        ' date format does not show, such as fractions of a second.
        FILEIO_DateModified = CDate(CStr(File.GetLastWriteTime(strFileName)))

    End Function
    Public Function FILEIO_FileSize(strFileName As String) As Long

        Dim fic As New FileInfo(strFileName)

        ' FileInfo.Length is the size in bytes. A missing file raises FileNotFoundException to the
        ' caller.
        FILEIO_FileSize = fic.Length

    End Function
    Public Function FILEIO_GetDirectoryName(strInitialPath As String, strMessage As String) As String

        ' ** Invoke the FolderBrowserDialog

        Dim strResult As String = ""
        Dim folderBrowser As New FolderBrowserDialog()
        ' The dialog starts at C:\ when strInitialPath is empty or names no existing folder.
        Dim filInfo As New DirectoryInfo("C:\")

        ' ** set the initial hightlighted directory
        If strInitialPath <> "" Then
            If FileIO_FolderExists(strInitialPath) = True Then
                filInfo = New DirectoryInfo(strInitialPath)
            End If
        End If

        ' ** Set the initial hightlighted directory ;
        With folderBrowser
            .SelectedPath = filInfo.FullName

            ' ** Set the help text description for the FolderBrowserDialog
            .Description = strMessage

            ' Cancelling or closing the dialog leaves the result as "".
            If .ShowDialog() = DialogResult.OK Then
                strResult = folderBrowser.SelectedPath
            End If
        End With
        folderBrowser = Nothing

        FILEIO_GetDirectoryName = strResult

    End Function
End Module
