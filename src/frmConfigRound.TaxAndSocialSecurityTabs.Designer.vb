Partial Class frmConfigRound
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.Label23.Size = New System.Drawing.Size(48, 24)
        Me.Label23.TabIndex = 62
        Me.Label23.Text = "สตางค์"
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label24.Location = New System.Drawing.Point(329, 193)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 24)
        Me.Label24.TabIndex = 61
        Me.Label24.Text = "สตางค์"
        Me.txtTO3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTO3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTO3.Location = New System.Drawing.Point(249, 193)
        Me.txtTO3.Name = "txtTO3"
        Me.txtTO3.Size = New System.Drawing.Size(72, 22)
        Me.txtTO3.TabIndex = 60
        Me.txtTO3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTO2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTO2.Location = New System.Drawing.Point(249, 153)
        Me.txtTO2.Name = "txtTO2"
        Me.txtTO2.Size = New System.Drawing.Size(72, 22)
        Me.txtTO2.TabIndex = 59
        Me.txtTO2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTO4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTO4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTO4.Location = New System.Drawing.Point(249, 233)
        Me.txtTO4.Name = "txtTO4"
        Me.txtTO4.Size = New System.Drawing.Size(72, 22)
        Me.txtTO4.TabIndex = 58
        Me.txtTO4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTO5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTO5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTO5.Location = New System.Drawing.Point(249, 273)
        Me.txtTO5.Name = "txtTO5"
        Me.txtTO5.Size = New System.Drawing.Size(72, 22)
        Me.txtTO5.TabIndex = 57
        Me.txtTO5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTO1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTO1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTO1.Location = New System.Drawing.Point(249, 113)
        Me.txtTO1.Name = "txtTO1"
        Me.txtTO1.Size = New System.Drawing.Size(72, 22)
        Me.txtTO1.TabIndex = 56
        Me.txtTO1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(329, 113)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(48, 24)
        Me.Label25.TabIndex = 55
        Me.Label25.Text = "สตางค์"
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label26.Location = New System.Drawing.Point(185, 153)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 24)
        Me.Label26.TabIndex = 54
        Me.Label26.Text = "สตางค์"
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.Location = New System.Drawing.Point(185, 273)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(48, 24)
        Me.Label27.TabIndex = 53
        Me.Label27.Text = "สตางค์"
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label28.Location = New System.Drawing.Point(185, 233)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(48, 24)
        Me.Label28.TabIndex = 52
        Me.Label28.Text = "สตางค์"
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label29.Location = New System.Drawing.Point(185, 193)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(48, 24)
        Me.Label29.TabIndex = 51
        Me.Label29.Text = "สตางค์"
        Me.txtFO3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFO3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFO3.Location = New System.Drawing.Point(105, 193)
        Me.txtFO3.Name = "txtFO3"
        Me.txtFO3.Size = New System.Drawing.Size(72, 22)
        Me.txtFO3.TabIndex = 50
        Me.txtFO3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFO2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFO2.Location = New System.Drawing.Point(105, 153)
        Me.txtFO2.Name = "txtFO2"
        Me.txtFO2.Size = New System.Drawing.Size(72, 22)
        Me.txtFO2.TabIndex = 49
        Me.txtFO2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFO4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFO4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFO4.Location = New System.Drawing.Point(105, 233)
        Me.txtFO4.Name = "txtFO4"
        Me.txtFO4.Size = New System.Drawing.Size(72, 22)
        Me.txtFO4.TabIndex = 48
        Me.txtFO4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFO5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFO5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFO5.Location = New System.Drawing.Point(105, 273)
        Me.txtFO5.Name = "txtFO5"
        Me.txtFO5.Size = New System.Drawing.Size(72, 22)
        Me.txtFO5.TabIndex = 47
        Me.txtFO5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFO1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFO1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFO1.Location = New System.Drawing.Point(105, 113)
        Me.txtFO1.Name = "txtFO1"
        Me.txtFO1.Size = New System.Drawing.Size(72, 22)
        Me.txtFO1.TabIndex = 46
        Me.txtFO1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label30.Location = New System.Drawing.Point(185, 113)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(48, 24)
        Me.Label30.TabIndex = 40
        Me.Label30.Text = "สตางค์"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 40)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(603, 403)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "ภาษี"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.AntiqueWhite
        Me.GroupBox5.Controls.Add(Me.Label173)
        Me.GroupBox5.Controls.Add(Me.Label174)
        Me.GroupBox5.Controls.Add(Me.Label175)
        Me.GroupBox5.Controls.Add(Me.Label176)
        Me.GroupBox5.Controls.Add(Me.Label177)
        Me.GroupBox5.Controls.Add(Me.Label142)
        Me.GroupBox5.Controls.Add(Me.Label143)
        Me.GroupBox5.Controls.Add(Me.Label144)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.txtPT3)
        Me.GroupBox5.Controls.Add(Me.txtPT2)
        Me.GroupBox5.Controls.Add(Me.txtPT4)
        Me.GroupBox5.Controls.Add(Me.txtPT5)
        Me.GroupBox5.Controls.Add(Me.txtPT1)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.Label36)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.txtTT3)
        Me.GroupBox5.Controls.Add(Me.txtTT2)
        Me.GroupBox5.Controls.Add(Me.txtTT4)
        Me.GroupBox5.Controls.Add(Me.txtTT5)
        Me.GroupBox5.Controls.Add(Me.txtTT1)
        Me.GroupBox5.Controls.Add(Me.Label40)
        Me.GroupBox5.Controls.Add(Me.Label41)
        Me.GroupBox5.Controls.Add(Me.Label42)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.Label44)
        Me.GroupBox5.Controls.Add(Me.txtFT3)
        Me.GroupBox5.Controls.Add(Me.txtFT2)
        Me.GroupBox5.Controls.Add(Me.txtFT4)
        Me.GroupBox5.Controls.Add(Me.txtFT5)
        Me.GroupBox5.Controls.Add(Me.txtFT1)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(587, 364)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        '
        'Label173
        '
        Me.Label173.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label173.BackColor = System.Drawing.Color.White
        Me.Label173.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label173.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label173.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label173.Location = New System.Drawing.Point(41, 153)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(40, 22)
        Me.Label173.TabIndex = 224
        Me.Label173.Text = "2"
        Me.Label173.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label174
        '
        Me.Label174.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label174.BackColor = System.Drawing.Color.White
        Me.Label174.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label174.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label174.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label174.Location = New System.Drawing.Point(41, 193)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(40, 22)
        Me.Label174.TabIndex = 223
        Me.Label174.Text = "3"
        Me.Label174.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label175
        '
        Me.Label175.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label175.BackColor = System.Drawing.Color.White
        Me.Label175.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label175.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label175.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label175.Location = New System.Drawing.Point(41, 233)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(40, 22)
        Me.Label175.TabIndex = 222
        Me.Label175.Text = "4"
        Me.Label175.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label176
        '
        Me.Label176.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label176.BackColor = System.Drawing.Color.White
        Me.Label176.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label176.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label176.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label176.Location = New System.Drawing.Point(41, 273)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(40, 22)
        Me.Label176.TabIndex = 221
        Me.Label176.Text = "5"
        Me.Label176.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label177
        '
        Me.Label177.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label177.BackColor = System.Drawing.Color.White
        Me.Label177.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label177.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label177.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label177.Location = New System.Drawing.Point(41, 113)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(40, 22)
        Me.Label177.TabIndex = 220
        Me.Label177.Text = "1"
        Me.Label177.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label142
        '
        Me.Label142.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label142.BackColor = System.Drawing.Color.White
        Me.Label142.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label142.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label142.Location = New System.Drawing.Point(409, 65)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(112, 24)
        Me.Label142.TabIndex = 214
        Me.Label142.Text = "เป็น"
        Me.Label142.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label143
        '
        Me.Label143.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label143.BackColor = System.Drawing.Color.White
        Me.Label143.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label143.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label143.Location = New System.Drawing.Point(249, 65)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(112, 24)
        Me.Label143.TabIndex = 213
        Me.Label143.Text = "ถึง"
        Me.Label143.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label144
        '
        Me.Label144.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label144.BackColor = System.Drawing.Color.White
        Me.Label144.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label144.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label144.Location = New System.Drawing.Point(105, 65)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(112, 24)
        Me.Label144.TabIndex = 212
        Me.Label144.Text = "เริ่ม"
        Me.Label144.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label31.BackColor = System.Drawing.Color.PapayaWhip
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label31.Location = New System.Drawing.Point(489, 153)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(48, 24)
        Me.Label31.TabIndex = 75
        Me.Label31.Text = "สตางค์"
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label32.BackColor = System.Drawing.Color.PapayaWhip
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label32.Location = New System.Drawing.Point(489, 273)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(48, 24)
        Me.Label32.TabIndex = 74
        Me.Label32.Text = "สตางค์"
        '
        'Label33
        '
        Me.Label33.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label33.BackColor = System.Drawing.Color.PapayaWhip
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.Location = New System.Drawing.Point(489, 233)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(48, 24)
        Me.Label33.TabIndex = 73
        Me.Label33.Text = "สตางค์"
        '
        'Label34
        '
        Me.Label34.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label34.BackColor = System.Drawing.Color.PapayaWhip
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label34.Location = New System.Drawing.Point(489, 193)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(48, 24)
        Me.Label34.TabIndex = 72
        Me.Label34.Text = "สตางค์"
        '
        'txtPT3
        '
        Me.txtPT3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPT3.Location = New System.Drawing.Point(409, 193)
        Me.txtPT3.Name = "txtPT3"
        Me.txtPT3.Size = New System.Drawing.Size(72, 22)
        Me.txtPT3.TabIndex = 71
        Me.txtPT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPT2
        '
        Me.txtPT2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPT2.Location = New System.Drawing.Point(409, 153)
        Me.txtPT2.Name = "txtPT2"
        Me.txtPT2.Size = New System.Drawing.Size(72, 22)
        Me.txtPT2.TabIndex = 70
        Me.txtPT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPT4
        '
        Me.txtPT4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPT4.Location = New System.Drawing.Point(409, 233)
        Me.txtPT4.Name = "txtPT4"
        Me.txtPT4.Size = New System.Drawing.Size(72, 22)
        Me.txtPT4.TabIndex = 69
        Me.txtPT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPT5
        '
        Me.txtPT5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPT5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPT5.Location = New System.Drawing.Point(409, 273)
        Me.txtPT5.Name = "txtPT5"
        Me.txtPT5.Size = New System.Drawing.Size(72, 22)
        Me.txtPT5.TabIndex = 68
        Me.txtPT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPT1
        '
        Me.txtPT1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPT1.Location = New System.Drawing.Point(409, 113)
        Me.txtPT1.Name = "txtPT1"
        Me.txtPT1.Size = New System.Drawing.Size(72, 22)
        Me.txtPT1.TabIndex = 67
        Me.txtPT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label35.BackColor = System.Drawing.Color.PapayaWhip
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label35.Location = New System.Drawing.Point(489, 113)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(48, 24)
        Me.Label35.TabIndex = 66
        Me.Label35.Text = "สตางค์"
        '
        'Label36
        '
        Me.Label36.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label36.Location = New System.Drawing.Point(329, 153)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(48, 24)
        Me.Label36.TabIndex = 64
        Me.Label36.Text = "สตางค์"
        '
        'Label37
        '
        Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label37.Location = New System.Drawing.Point(329, 273)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(48, 24)
        Me.Label37.TabIndex = 63
        Me.Label37.Text = "สตางค์"
        '
        'Label38
        '
        Me.Label38.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label38.Location = New System.Drawing.Point(329, 233)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(48, 24)
        Me.Label38.TabIndex = 62
        Me.Label38.Text = "สตางค์"
        '
        'Label39
        '
        Me.Label39.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.Location = New System.Drawing.Point(329, 193)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(48, 24)
        Me.Label39.TabIndex = 61
        Me.Label39.Text = "สตางค์"
        '
        'txtTT3
        '
        Me.txtTT3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTT3.Location = New System.Drawing.Point(249, 193)
        Me.txtTT3.Name = "txtTT3"
        Me.txtTT3.Size = New System.Drawing.Size(72, 22)
        Me.txtTT3.TabIndex = 60
        Me.txtTT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTT2
        '
        Me.txtTT2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTT2.Location = New System.Drawing.Point(249, 153)
        Me.txtTT2.Name = "txtTT2"
        Me.txtTT2.Size = New System.Drawing.Size(72, 22)
        Me.txtTT2.TabIndex = 59
        Me.txtTT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTT4
        '
        Me.txtTT4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTT4.Location = New System.Drawing.Point(249, 233)
        Me.txtTT4.Name = "txtTT4"
        Me.txtTT4.Size = New System.Drawing.Size(72, 22)
        Me.txtTT4.TabIndex = 58
        Me.txtTT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTT5
        '
        Me.txtTT5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTT5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTT5.Location = New System.Drawing.Point(249, 273)
        Me.txtTT5.Name = "txtTT5"
        Me.txtTT5.Size = New System.Drawing.Size(72, 22)
        Me.txtTT5.TabIndex = 57
        Me.txtTT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTT1
        '
        Me.txtTT1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTT1.Location = New System.Drawing.Point(249, 113)
        Me.txtTT1.Name = "txtTT1"
        Me.txtTT1.Size = New System.Drawing.Size(72, 22)
        Me.txtTT1.TabIndex = 56
        Me.txtTT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label40.Location = New System.Drawing.Point(329, 113)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(48, 24)
        Me.Label40.TabIndex = 55
        Me.Label40.Text = "สตางค์"
        '
        'Label41
        '
        Me.Label41.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label41.Location = New System.Drawing.Point(185, 153)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(48, 24)
        Me.Label41.TabIndex = 54
        Me.Label41.Text = "สตางค์"
        '
        'Label42
        '
        Me.Label42.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(185, 273)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(48, 24)
        Me.Label42.TabIndex = 53
        Me.Label42.Text = "สตางค์"
        '
        'Label43
        '
        Me.Label43.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label43.Location = New System.Drawing.Point(185, 233)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(48, 24)
        Me.Label43.TabIndex = 52
        Me.Label43.Text = "สตางค์"
        '
        'Label44
        '
        Me.Label44.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label44.Location = New System.Drawing.Point(185, 193)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(48, 24)
        Me.Label44.TabIndex = 51
        Me.Label44.Text = "สตางค์"
        '
        'txtFT3
        '
        Me.txtFT3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFT3.Location = New System.Drawing.Point(105, 193)
        Me.txtFT3.Name = "txtFT3"
        Me.txtFT3.Size = New System.Drawing.Size(72, 22)
        Me.txtFT3.TabIndex = 50
        Me.txtFT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFT2
        '
        Me.txtFT2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFT2.Location = New System.Drawing.Point(105, 153)
        Me.txtFT2.Name = "txtFT2"
        Me.txtFT2.Size = New System.Drawing.Size(72, 22)
        Me.txtFT2.TabIndex = 49
        Me.txtFT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFT4
        '
        Me.txtFT4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFT4.Location = New System.Drawing.Point(105, 233)
        Me.txtFT4.Name = "txtFT4"
        Me.txtFT4.Size = New System.Drawing.Size(72, 22)
        Me.txtFT4.TabIndex = 48
        Me.txtFT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFT5
        '
        Me.txtFT5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFT5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFT5.Location = New System.Drawing.Point(105, 273)
        Me.txtFT5.Name = "txtFT5"
        Me.txtFT5.Size = New System.Drawing.Size(72, 22)
        Me.txtFT5.TabIndex = 47
        Me.txtFT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFT1
        '
        Me.txtFT1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFT1.Location = New System.Drawing.Point(105, 113)
        Me.txtFT1.Name = "txtFT1"
        Me.txtFT1.Size = New System.Drawing.Size(72, 22)
        Me.txtFT1.TabIndex = 46
        Me.txtFT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label45
        '
        Me.Label45.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label45.Location = New System.Drawing.Point(185, 113)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(48, 24)
        Me.Label45.TabIndex = 40
        Me.Label45.Text = "สตางค์"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 40)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(603, 403)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "ประกันสังคม"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.AntiqueWhite
        Me.GroupBox6.Controls.Add(Me.Label178)
        Me.GroupBox6.Controls.Add(Me.Label179)
        Me.GroupBox6.Controls.Add(Me.Label180)
        Me.GroupBox6.Controls.Add(Me.Label181)
        Me.GroupBox6.Controls.Add(Me.Label182)
        Me.GroupBox6.Controls.Add(Me.Label145)
        Me.GroupBox6.Controls.Add(Me.Label146)
        Me.GroupBox6.Controls.Add(Me.Label147)
        Me.GroupBox6.Controls.Add(Me.Label46)
        Me.GroupBox6.Controls.Add(Me.Label47)
        Me.GroupBox6.Controls.Add(Me.Label48)
        Me.GroupBox6.Controls.Add(Me.Label49)
        Me.GroupBox6.Controls.Add(Me.txtPS3)
        Me.GroupBox6.Controls.Add(Me.txtPS2)
        Me.GroupBox6.Controls.Add(Me.txtPS4)
        Me.GroupBox6.Controls.Add(Me.txtPS5)
        Me.GroupBox6.Controls.Add(Me.txtPS1)
        Me.GroupBox6.Controls.Add(Me.Label50)
        Me.GroupBox6.Controls.Add(Me.Label51)
        Me.GroupBox6.Controls.Add(Me.Label52)
        Me.GroupBox6.Controls.Add(Me.Label53)
        Me.GroupBox6.Controls.Add(Me.Label54)
        Me.GroupBox6.Controls.Add(Me.txtTS3)
        Me.GroupBox6.Controls.Add(Me.txtTS2)
        Me.GroupBox6.Controls.Add(Me.txtTS4)
        Me.GroupBox6.Controls.Add(Me.txtTS5)
        Me.GroupBox6.Controls.Add(Me.txtTS1)
        Me.GroupBox6.Controls.Add(Me.Label55)
        Me.GroupBox6.Controls.Add(Me.Label56)
        Me.GroupBox6.Controls.Add(Me.Label57)
        Me.GroupBox6.Controls.Add(Me.Label58)
        Me.GroupBox6.Controls.Add(Me.Label59)
        Me.GroupBox6.Controls.Add(Me.txtFS3)
        Me.GroupBox6.Controls.Add(Me.txtFS2)
        Me.GroupBox6.Controls.Add(Me.txtFS4)
        Me.GroupBox6.Controls.Add(Me.txtFS5)
        Me.GroupBox6.Controls.Add(Me.txtFS1)
        Me.GroupBox6.Controls.Add(Me.Label60)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(587, 372)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        '
        'Label178
        '
        Me.Label178.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label178.BackColor = System.Drawing.Color.White
        Me.Label178.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label178.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label178.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label178.Location = New System.Drawing.Point(41, 153)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(40, 22)
        Me.Label178.TabIndex = 224
        Me.Label178.Text = "2"
        Me.Label178.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label179
        '
        Me.Label179.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label179.BackColor = System.Drawing.Color.White
        Me.Label179.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label179.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label179.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label179.Location = New System.Drawing.Point(41, 193)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(40, 22)
        Me.Label179.TabIndex = 223
        Me.Label179.Text = "3"
        Me.Label179.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label180
        '
        Me.Label180.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label180.BackColor = System.Drawing.Color.White
        Me.Label180.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label180.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label180.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label180.Location = New System.Drawing.Point(41, 233)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(40, 22)
        Me.Label180.TabIndex = 222
        Me.Label180.Text = "4"
        Me.Label180.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label181
        '
        Me.Label181.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label181.BackColor = System.Drawing.Color.White
        Me.Label181.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label181.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label181.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label181.Location = New System.Drawing.Point(41, 273)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(40, 22)
        Me.Label181.TabIndex = 221
        Me.Label181.Text = "5"
        Me.Label181.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label182
        '
        Me.Label182.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label182.BackColor = System.Drawing.Color.White
        Me.Label182.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label182.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label182.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label182.Location = New System.Drawing.Point(41, 113)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(40, 22)
        Me.Label182.TabIndex = 220
        Me.Label182.Text = "1"
        Me.Label182.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label145
        '
        Me.Label145.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label145.BackColor = System.Drawing.Color.White
        Me.Label145.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label145.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label145.Location = New System.Drawing.Point(409, 65)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(112, 24)
        Me.Label145.TabIndex = 214
        Me.Label145.Text = "เป็น"
        Me.Label145.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label146
        '
        Me.Label146.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label146.BackColor = System.Drawing.Color.White
        Me.Label146.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label146.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label146.Location = New System.Drawing.Point(249, 65)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(112, 24)
        Me.Label146.TabIndex = 213
        Me.Label146.Text = "ถึง"
        Me.Label146.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label147
        '
        Me.Label147.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label147.BackColor = System.Drawing.Color.White
        Me.Label147.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label147.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label147.Location = New System.Drawing.Point(105, 65)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(112, 24)
        Me.Label147.TabIndex = 212
        Me.Label147.Text = "เริ่ม"
        Me.Label147.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label46
        '
        Me.Label46.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label46.Location = New System.Drawing.Point(489, 153)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(48, 24)
        Me.Label46.TabIndex = 75
        Me.Label46.Text = "สตางค์"
        '
        'Label47
        '
        Me.Label47.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label47.Location = New System.Drawing.Point(489, 273)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(48, 24)
        Me.Label47.TabIndex = 74
        Me.Label47.Text = "สตางค์"
        '
        'Label48
        '
        Me.Label48.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label48.Location = New System.Drawing.Point(489, 233)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(48, 24)
        Me.Label48.TabIndex = 73
        Me.Label48.Text = "สตางค์"
        '
        'Label49
        '
        Me.Label49.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label49.Location = New System.Drawing.Point(489, 193)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(48, 24)
        Me.Label49.TabIndex = 72
        Me.Label49.Text = "สตางค์"
        '
        'txtPS3
        '
        Me.txtPS3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPS3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPS3.Location = New System.Drawing.Point(409, 193)
        Me.txtPS3.Name = "txtPS3"
        Me.txtPS3.Size = New System.Drawing.Size(72, 22)
        Me.txtPS3.TabIndex = 71
        Me.txtPS3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPS2
        '
        Me.txtPS2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPS2.Location = New System.Drawing.Point(409, 153)
        Me.txtPS2.Name = "txtPS2"
        Me.txtPS2.Size = New System.Drawing.Size(72, 22)
        Me.txtPS2.TabIndex = 70
        Me.txtPS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPS4
        '
        Me.txtPS4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPS4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPS4.Location = New System.Drawing.Point(409, 233)
        Me.txtPS4.Name = "txtPS4"
        Me.txtPS4.Size = New System.Drawing.Size(72, 22)
        Me.txtPS4.TabIndex = 69
        Me.txtPS4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPS5
        '
        Me.txtPS5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPS5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPS5.Location = New System.Drawing.Point(409, 273)
        Me.txtPS5.Name = "txtPS5"
        Me.txtPS5.Size = New System.Drawing.Size(72, 22)
        Me.txtPS5.TabIndex = 68
        Me.txtPS5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPS1
        '
        Me.txtPS1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPS1.Location = New System.Drawing.Point(409, 113)
        Me.txtPS1.Name = "txtPS1"
        Me.txtPS1.Size = New System.Drawing.Size(72, 22)
        Me.txtPS1.TabIndex = 67
        Me.txtPS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label50.Location = New System.Drawing.Point(489, 113)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(48, 24)
        Me.Label50.TabIndex = 66
        Me.Label50.Text = "สตางค์"
        '
        'Label51
        '
        Me.Label51.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label51.Location = New System.Drawing.Point(329, 153)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(48, 24)
        Me.Label51.TabIndex = 64
        Me.Label51.Text = "สตางค์"
        '
        'Label52
        '
        Me.Label52.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label52.Location = New System.Drawing.Point(329, 273)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(48, 24)
        Me.Label52.TabIndex = 63
        Me.Label52.Text = "สตางค์"
        '
        'Label53
        '
        Me.Label53.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label53.Location = New System.Drawing.Point(329, 233)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(48, 24)
        Me.Label53.TabIndex = 62
        Me.Label53.Text = "สตางค์"
        '
        'Label54
        '
        Me.Label54.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label54.Location = New System.Drawing.Point(329, 193)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(48, 24)
        Me.Label54.TabIndex = 61
        Me.Label54.Text = "สตางค์"
        '
        'txtTS3
        '
        Me.txtTS3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTS3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTS3.Location = New System.Drawing.Point(249, 193)
        Me.txtTS3.Name = "txtTS3"
        Me.txtTS3.Size = New System.Drawing.Size(72, 22)
        Me.txtTS3.TabIndex = 60
        Me.txtTS3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTS2
        '
        Me.txtTS2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTS2.Location = New System.Drawing.Point(249, 153)
        Me.txtTS2.Name = "txtTS2"
        Me.txtTS2.Size = New System.Drawing.Size(72, 22)
        Me.txtTS2.TabIndex = 59
        Me.txtTS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTS4
        '
        Me.txtTS4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTS4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTS4.Location = New System.Drawing.Point(249, 233)
        Me.txtTS4.Name = "txtTS4"
        Me.txtTS4.Size = New System.Drawing.Size(72, 22)
        Me.txtTS4.TabIndex = 58
        Me.txtTS4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTS5
        '
        Me.txtTS5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTS5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
    End Sub


End Class
