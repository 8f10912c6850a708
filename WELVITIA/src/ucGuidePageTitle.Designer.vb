<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucGuidePageTitle
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblSubtitle = New System.Windows.Forms.Label
        Me.lblChemical = New System.Windows.Forms.Label
        Me.pbWeapon = New System.Windows.Forms.PictureBox
        Me.pbTIH = New System.Windows.Forms.PictureBox
        Me.pbWater = New System.Windows.Forms.PictureBox
        CType(Me.pbWeapon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbTIH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbWater, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(89, 46)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "GUIDE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "111"
        '
        'lblSubtitle
        '
        Me.lblSubtitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubtitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubtitle.Location = New System.Drawing.Point(98, 3)
        Me.lblSubtitle.Name = "lblSubtitle"
        Me.lblSubtitle.Size = New System.Drawing.Size(567, 43)
        Me.lblSubtitle.TabIndex = 1
        Me.lblSubtitle.Text = "Mixed Loads" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Test"
        '
        'lblChemical
        '
        Me.lblChemical.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChemical.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChemical.Location = New System.Drawing.Point(8, 46)
        Me.lblChemical.Name = "lblChemical"
        Me.lblChemical.Size = New System.Drawing.Size(717, 40)
        Me.lblChemical.TabIndex = 2
        Me.lblChemical.Text = "Chlorine" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hello"
        '
        'pbWeapon
        '
        Me.pbWeapon.BackColor = System.Drawing.Color.White
        Me.pbWeapon.Location = New System.Drawing.Point(701, 3)
        Me.pbWeapon.Name = "pbWeapon"
        Me.pbWeapon.Size = New System.Drawing.Size(24, 23)
        Me.pbWeapon.TabIndex = 3
        Me.pbWeapon.TabStop = False
        '
        'pbTIH
        '
        Me.pbTIH.BackColor = System.Drawing.Color.White
        Me.pbTIH.Location = New System.Drawing.Point(671, 3)
        Me.pbTIH.Name = "pbTIH"
        Me.pbTIH.Size = New System.Drawing.Size(24, 23)
        Me.pbTIH.TabIndex = 4
        Me.pbTIH.TabStop = False
        '
        'pbWater
        '
        Me.pbWater.BackColor = System.Drawing.Color.White
        Me.pbWater.Location = New System.Drawing.Point(641, 3)
        Me.pbWater.Name = "pbWater"
        Me.pbWater.Size = New System.Drawing.Size(24, 23)
        Me.pbWater.TabIndex = 5
        Me.pbWater.TabStop = False
        '
        'ucGuidePageTitle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Controls.Add(Me.pbWater)
        Me.Controls.Add(Me.pbTIH)
        Me.Controls.Add(Me.pbWeapon)
        Me.Controls.Add(Me.lblChemical)
        Me.Controls.Add(Me.lblSubtitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "ucGuidePageTitle"
        Me.Size = New System.Drawing.Size(728, 86)
        CType(Me.pbWeapon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbTIH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbWater, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblSubtitle As System.Windows.Forms.Label
    Friend WithEvents lblChemical As System.Windows.Forms.Label
    Friend WithEvents pbWeapon As System.Windows.Forms.PictureBox
    Friend WithEvents pbTIH As System.Windows.Forms.PictureBox
    Friend WithEvents pbWater As System.Windows.Forms.PictureBox

End Class
