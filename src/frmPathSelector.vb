' Lets the user pick a folder beneath a root directory. Initialize clears the tree, keeps the root
' path in the tree's Tag and fills the tree through PopulateTreeview, which recurses to add one
' node per subdirectory and preselects any folder named after the current year and month. The
' select button joins the stored root with the selected node's FullPath into
' strPathSelectorReturnValue and closes the form.
Imports System.IO
Public Class frmPathSelector

    Sub PopulateTreeview(ByVal strRootFolder As String, ByVal objNode As TreeNode)

        Dim objDirInfo As New DirectoryInfo(strRootFolder)
        Dim objSubDirs() As IO.DirectoryInfo = objDirInfo.GetDirectories
        Dim strName As String = ""

        For Each objSubDir As DirectoryInfo In objSubDirs

            strName = objSubDir.Name

            If objNode Is Nothing Then
                objNode = objTreeView.Nodes.Add(objSubDir.Name)
                objNode.Tag = ""
            Else
                objNode = objNode.Nodes.Add(objSubDir.Name)
                objNode.Tag = ""
            End If

            If objNode.Text = Now.Date.ToString("yyyy-MM") Then
                objTreeView.SelectedNode = objNode
            End If

            PopulateTreeview(strRootFolder & "\" & strName, objNode)
            ' Steps back up so the next sibling lands at the same level; for a top-level folder
            ' Parent is Nothing, so the next sibling again goes to the tree's root.
            objNode = objNode.Parent
        Next

    End Sub

    Public Sub Initialize(ByVal strTitle As String, ByVal strInitialDirectory As String)

        strPathSelectorReturnValue = ""

        'if you have treeview control, populate it.
        objTreeView.Nodes.Clear()
        objTreeView.Tag = strInitialDirectory
        PopulateTreeview(strInitialDirectory, Nothing)

    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        If objTreeView.SelectedNode IsNot Nothing Then
            strPathSelectorReturnValue = objTreeView.Tag & "\" & objTreeView.SelectedNode.FullPath
            Me.Close()
            Me.Dispose()
        End If

    End Sub

    Private Sub frmPathSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
