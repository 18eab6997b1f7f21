<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogDisplay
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
        Me.txtLogLine = New System.Windows.Forms.TextBox()
        Me.objStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.SuspendLayout()
        '
        'txtLogLine
        '
        Me.txtLogLine.Location = New System.Drawing.Point(12, 12)
        Me.txtLogLine.Multiline = True
        Me.txtLogLine.Name = "txtLogLine"
        Me.txtLogLine.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLogLine.Size = New System.Drawing.Size(313, 162)
        Me.txtLogLine.TabIndex = 0
        '
        'objStatusStrip
        '
        Me.objStatusStrip.Location = New System.Drawing.Point(0, 184)
        Me.objStatusStrip.Name = "objStatusStrip"
        Me.objStatusStrip.Size = New System.Drawing.Size(358, 22)
        Me.objStatusStrip.TabIndex = 1
        Me.objStatusStrip.Text = "StatusStrip1"
        '
        'frmLogDisplay
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(358, 206)
        Me.Controls.Add(Me.objStatusStrip)
        Me.Controls.Add(Me.txtLogLine)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogDisplay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log entry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtLogLine As TextBox
    Friend WithEvents objStatusStrip As StatusStrip
End Class
