Partial Class TIH

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    'Do not modify the following code
    Friend WithEvents rtbMaterial As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents txtSmallIsolate As System.Windows.Forms.TextBox
    Friend WithEvents txtSmallProtectDay As System.Windows.Forms.TextBox
    Friend WithEvents txtSmallProtectNight As System.Windows.Forms.TextBox
    Friend WithEvents txtLargeIsolate As System.Windows.Forms.TextBox
    Friend WithEvents txtLargeProtectDay As System.Windows.Forms.TextBox
    Friend WithEvents txtLargeProtectNight As System.Windows.Forms.TextBox
    Friend WithEvents lblProducts As System.Windows.Forms.Label
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents lstProducts As System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.txtSmallIsolate = New System.Windows.Forms.TextBox()
        Me.txtSmallProtectDay = New System.Windows.Forms.TextBox()
        Me.txtSmallProtectNight = New System.Windows.Forms.TextBox()
        Me.txtLargeIsolate = New System.Windows.Forms.TextBox()
        Me.txtLargeProtectDay = New System.Windows.Forms.TextBox()
        Me.txtLargeProtectNight = New System.Windows.Forms.TextBox()
        Me.lblProducts = New System.Windows.Forms.Label()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.lstProducts = New System.Windows.Forms.ListBox()
        Me.rtbMaterial = New System.Windows.Forms.RichTextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(504, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(223, 48)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(220, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "LARGE SPILLS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(221, 26)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "(From a large package or many small packages)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(280, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(224, 48)
        Me.Panel2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(221, 26)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "(From a small package or small leak from a large package)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(220, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SMALL SPILLS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Location = New System.Drawing.Point(1, 47)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(280, 64)
        Me.Panel3.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(40, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(232, 20)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "NAME OF MATERIAL"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(0, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 31)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "ID No."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Location = New System.Drawing.Point(280, 47)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(80, 64)
        Me.Panel5.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(-1, -1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 64)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "First ISOLATE in all Directions"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Location = New System.Drawing.Point(360, 47)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(145, 64)
        Me.Panel6.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(71, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 24)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "NIGHT"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(-1, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 24)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "DAY"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(-1, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(145, 41)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Then PROTECT persons Downwind during-"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Location = New System.Drawing.Point(504, 47)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(80, 64)
        Me.Panel4.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(-1, -1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 64)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "First ISOLATE in all Directions"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label12)
        Me.Panel7.Controls.Add(Me.Label13)
        Me.Panel7.Controls.Add(Me.Label14)
        Me.Panel7.Location = New System.Drawing.Point(583, 47)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(144, 64)
        Me.Panel7.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(71, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 24)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "NIGHT"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(-1, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 24)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "DAY"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(144, 41)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Then PROTECT persons Downwind during-"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.White
        Me.txtID.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.Location = New System.Drawing.Point(2, 114)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(33, 18)
        Me.txtID.TabIndex = 8
        '
        'txtSmallIsolate
        '
        Me.txtSmallIsolate.BackColor = System.Drawing.Color.White
        Me.txtSmallIsolate.Location = New System.Drawing.Point(284, 114)
        Me.txtSmallIsolate.Name = "txtSmallIsolate"
        Me.txtSmallIsolate.ReadOnly = True
        Me.txtSmallIsolate.Size = New System.Drawing.Size(72, 20)
        Me.txtSmallIsolate.TabIndex = 9
        '
        'txtSmallProtectDay
        '
        Me.txtSmallProtectDay.BackColor = System.Drawing.Color.White
        Me.txtSmallProtectDay.Location = New System.Drawing.Point(365, 114)
        Me.txtSmallProtectDay.Name = "txtSmallProtectDay"
        Me.txtSmallProtectDay.ReadOnly = True
        Me.txtSmallProtectDay.Size = New System.Drawing.Size(64, 20)
        Me.txtSmallProtectDay.TabIndex = 10
        '
        'txtSmallProtectNight
        '
        Me.txtSmallProtectNight.BackColor = System.Drawing.Color.LightGray
        Me.txtSmallProtectNight.Location = New System.Drawing.Point(437, 114)
        Me.txtSmallProtectNight.Name = "txtSmallProtectNight"
        Me.txtSmallProtectNight.ReadOnly = True
        Me.txtSmallProtectNight.Size = New System.Drawing.Size(64, 20)
        Me.txtSmallProtectNight.TabIndex = 11
        '
        'txtLargeIsolate
        '
        Me.txtLargeIsolate.BackColor = System.Drawing.Color.White
        Me.txtLargeIsolate.Location = New System.Drawing.Point(512, 114)
        Me.txtLargeIsolate.Name = "txtLargeIsolate"
        Me.txtLargeIsolate.ReadOnly = True
        Me.txtLargeIsolate.Size = New System.Drawing.Size(64, 20)
        Me.txtLargeIsolate.TabIndex = 12
        '
        'txtLargeProtectDay
        '
        Me.txtLargeProtectDay.BackColor = System.Drawing.Color.White
        Me.txtLargeProtectDay.Location = New System.Drawing.Point(588, 114)
        Me.txtLargeProtectDay.Name = "txtLargeProtectDay"
        Me.txtLargeProtectDay.ReadOnly = True
        Me.txtLargeProtectDay.Size = New System.Drawing.Size(64, 20)
        Me.txtLargeProtectDay.TabIndex = 13
        '
        'txtLargeProtectNight
        '
        Me.txtLargeProtectNight.BackColor = System.Drawing.Color.LightGray
        Me.txtLargeProtectNight.Location = New System.Drawing.Point(660, 114)
        Me.txtLargeProtectNight.Name = "txtLargeProtectNight"
        Me.txtLargeProtectNight.ReadOnly = True
        Me.txtLargeProtectNight.Size = New System.Drawing.Size(64, 20)
        Me.txtLargeProtectNight.TabIndex = 14
        '
        'lblProducts
        '
        Me.lblProducts.Location = New System.Drawing.Point(0, 0)
        Me.lblProducts.Name = "lblProducts"
        Me.lblProducts.Size = New System.Drawing.Size(272, 16)
        Me.lblProducts.TabIndex = 16
        Me.lblProducts.Text = "Gas Produced"
        Me.lblProducts.Visible = False
        '
        'btnReturn
        '
        Me.btnReturn.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnReturn.Location = New System.Drawing.Point(8, 16)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(75, 23)
        Me.btnReturn.TabIndex = 17
        Me.btnReturn.Text = "Return"
        Me.btnReturn.UseVisualStyleBackColor = False
        Me.btnReturn.Visible = False
        '
        'lstProducts
        '
        Me.lstProducts.Location = New System.Drawing.Point(0, 16)
        Me.lstProducts.Name = "lstProducts"
        Me.lstProducts.Size = New System.Drawing.Size(280, 43)
        Me.lstProducts.TabIndex = 4
        '
        'rtbMaterial
        '
        Me.rtbMaterial.Location = New System.Drawing.Point(38, 114)
        Me.rtbMaterial.Name = "rtbMaterial"
        Me.rtbMaterial.ReadOnly = True
        Me.rtbMaterial.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbMaterial.Size = New System.Drawing.Size(241, 40)
        Me.rtbMaterial.TabIndex = 18
        Me.rtbMaterial.Text = ""
        '
        'TIH
        '
        Me.BackColor = System.Drawing.Color.FromArgb(153, 204, 153)
        Me.Controls.Add(Me.rtbMaterial)
        Me.Controls.Add(Me.lstProducts)
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.lblProducts)
        Me.Controls.Add(Me.txtLargeProtectNight)
        Me.Controls.Add(Me.txtLargeProtectDay)
        Me.Controls.Add(Me.txtLargeIsolate)
        Me.Controls.Add(Me.txtSmallProtectNight)
        Me.Controls.Add(Me.txtSmallProtectDay)
        Me.Controls.Add(Me.txtSmallIsolate)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel6)
        Me.Name = "TIH"
        Me.Size = New System.Drawing.Size(728, 157)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
