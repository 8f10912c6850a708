<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUseERG
    Inherits System.Windows.Forms.Form

    Friend WithEvents rtbUserGuide As System.Windows.Forms.RichTextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rtbUserGuide = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'rtbUserGuide
        '
        Me.rtbUserGuide.BackColor = System.Drawing.Color.White
        Me.rtbUserGuide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbUserGuide.Name = "rtbUserGuide"
        Me.rtbUserGuide.ReadOnly = True
        '
        'frmUseERG
        '
        Me.ClientSize = New System.Drawing.Size(640, 560)
        Me.Controls.Add(Me.rtbUserGuide)
        Me.Name = "frmUseERG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
