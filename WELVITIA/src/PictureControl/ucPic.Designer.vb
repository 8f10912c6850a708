Namespace PictureControl
Partial Class ucPic
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents picOne As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picOne = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'picOne
        '
        Me.picOne.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picOne.Location = New System.Drawing.Point(0, 0)
        Me.picOne.Name = "picOne"
        Me.picOne.Size = New System.Drawing.Size(150, 150)
        Me.picOne.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOne.TabIndex = 0
        Me.picOne.TabStop = False
        '
        'ucPic
        '
        Me.Controls.Add(Me.picOne)
        Me.Name = "ucPic"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
