<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileList))
        Me.objFileListMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.itmCopyFileLocation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.itmViewInClaimParser = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmReQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.itmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.objStatusBar = New System.Windows.Forms.StatusStrip()
        Me.objMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmFindInFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmToolsSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.itmPerformArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.objTreeView = New System.Windows.Forms.TreeView()
        Me.objProgress = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.objFileListMenu.SuspendLayout()
        Me.objStatusBar.SuspendLayout()
        Me.objMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'objFileListMenu
        '
        Me.objFileListMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmCopyFileLocation, Me.ToolStripSeparator2, Me.itmViewInClaimParser, Me.itmReQueue, Me.ToolStripSeparator4, Me.itmDelete})
        Me.objFileListMenu.Name = "objContextMenu"
        Me.objFileListMenu.Size = New System.Drawing.Size(188, 104)
        '
        'itmCopyFileLocation
        '
        Me.itmCopyFileLocation.Name = "itmCopyFileLocation"
        Me.itmCopyFileLocation.Size = New System.Drawing.Size(187, 22)
        Me.itmCopyFileLocation.Text = "copy file path"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(184, 6)
        '
        'itmViewInClaimParser
        '
        Me.itmViewInClaimParser.Name = "itmViewInClaimParser"
        Me.itmViewInClaimParser.Size = New System.Drawing.Size(187, 22)
        Me.itmViewInClaimParser.Text = "view in claim parser..."
        '
        'itmReQueue
        '
        Me.itmReQueue.Name = "itmReQueue"
        Me.itmReQueue.Size = New System.Drawing.Size(187, 22)
        Me.itmReQueue.Text = "re-queue file..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(184, 6)
        '
        'itmDelete
        '
        Me.itmDelete.Name = "itmDelete"
        Me.itmDelete.Size = New System.Drawing.Size(187, 22)
        Me.itmDelete.Text = "delete..."
        '
        'objStatusBar
        '
        Me.objStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.objStatusBar.Location = New System.Drawing.Point(0, 385)
        Me.objStatusBar.Name = "objStatusBar"
        Me.objStatusBar.Size = New System.Drawing.Size(373, 22)
        Me.objStatusBar.TabIndex = 1
        Me.objStatusBar.Text = "StatusStrip1"
        '
        'objMenuStrip
        '
        Me.objMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTools})
        Me.objMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.objMenuStrip.Name = "objMenuStrip"
        Me.objMenuStrip.Size = New System.Drawing.Size(373, 24)
        Me.objMenuStrip.TabIndex = 4
        Me.objMenuStrip.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "File"
        '
        'itmExit
        '
        Me.itmExit.Name = "itmExit"
        Me.itmExit.Size = New System.Drawing.Size(92, 22)
        Me.itmExit.Text = "Exit"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmFind, Me.itmFindInFiles, Me.itmToolsSeparator2, Me.itmPerformArchive})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(47, 20)
        Me.mnuTools.Text = "Tools"
        '
        'itmFind
        '
        Me.itmFind.Name = "itmFind"
        Me.itmFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.itmFind.Size = New System.Drawing.Size(210, 22)
        Me.itmFind.Text = "Find files named..."
        '
        'itmFindInFiles
        '
        Me.itmFindInFiles.Name = "itmFindInFiles"
        Me.itmFindInFiles.Size = New System.Drawing.Size(210, 22)
        Me.itmFindInFiles.Text = "Find files that contain..."
        '
        'itmToolsSeparator2
        '
        Me.itmToolsSeparator2.Name = "itmToolsSeparator2"
        Me.itmToolsSeparator2.Size = New System.Drawing.Size(207, 6)
        '
        'itmPerformArchive
        '
        Me.itmPerformArchive.Name = "itmPerformArchive"
        Me.itmPerformArchive.Size = New System.Drawing.Size(210, 22)
        Me.itmPerformArchive.Text = "Perform archive..."
        '
        'objTreeView
        '
        Me.objTreeView.ContextMenuStrip = Me.objFileListMenu
        Me.objTreeView.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.objTreeView.Location = New System.Drawing.Point(12, 48)
        Me.objTreeView.Name = "objTreeView"
        Me.objTreeView.Size = New System.Drawing.Size(233, 253)
        Me.objTreeView.TabIndex = 5
        '
        'objProgress
        '
        Me.objProgress.Location = New System.Drawing.Point(12, 359)
        Me.objProgress.Name = "objProgress"
        Me.objProgress.Size = New System.Drawing.Size(349, 23)
        Me.objProgress.TabIndex = 6
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(327, 17)
        Me.lblStatus.Spring = True
        '
        'frmFileList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(373, 407)
        Me.Controls.Add(Me.objProgress)
        Me.Controls.Add(Me.objTreeView)
        Me.Controls.Add(Me.objStatusBar)
        Me.Controls.Add(Me.objMenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.objMenuStrip
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFileList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "File List"
        Me.objFileListMenu.ResumeLayout(False)
        Me.objStatusBar.ResumeLayout(False)
        Me.objStatusBar.PerformLayout()
        Me.objMenuStrip.ResumeLayout(False)
        Me.objMenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents objStatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents objMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objFileListMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents itmCopyFileLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmFindInFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmReQueue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objTreeView As System.Windows.Forms.TreeView
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents itmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmToolsSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents itmPerformArchive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmViewInClaimParser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents objProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
End Class
