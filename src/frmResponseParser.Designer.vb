<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResponseParser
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
        Me.objMenuBar = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.itmOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.objListView = New System.Windows.Forms.ListView()
        Me.objMenuBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'objMenuBar
        '
        Me.objMenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile})
        Me.objMenuBar.Location = New System.Drawing.Point(0, 0)
        Me.objMenuBar.Name = "objMenuBar"
        Me.objMenuBar.Size = New System.Drawing.Size(804, 24)
        Me.objMenuBar.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmOpen})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "File"
        '
        'itmOpen
        '
        Me.itmOpen.Name = "itmOpen"
        Me.itmOpen.Size = New System.Drawing.Size(112, 22)
        Me.itmOpen.Text = "Open..."
        '
        'objListView
        '
        Me.objListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.objListView.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.objListView.Name = "objListView"
        Me.objListView.TabIndex = 1
        Me.objListView.UseCompatibleStateImageBehavior = False
        '
        'frmResponseParser
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(804, 423)
        Me.Controls.Add(Me.objListView)
        Me.Controls.Add(Me.objMenuBar)
        Me.MainMenuStrip = Me.objMenuBar
        Me.Name = "frmResponseParser"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Response File Parser"
        Me.objMenuBar.ResumeLayout(False)
        Me.objMenuBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents objMenuBar As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objListView As System.Windows.Forms.ListView
End Class
