Partial Class frmConfigRound
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'txtFPI4
        '
        Me.txtFPI4.Size = New System.Drawing.Size(72, 22)
        Me.txtFPI4.TabIndex = 48
        Me.txtFPI4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFPI5
        '
        Me.txtFPI5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFPI5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFPI5.Location = New System.Drawing.Point(105, 179)
        Me.txtFPI5.Name = "txtFPI5"
        Me.txtFPI5.Size = New System.Drawing.Size(72, 22)
        Me.txtFPI5.TabIndex = 47
        Me.txtFPI5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFPI1
        '
        Me.txtFPI1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFPI1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFPI1.Location = New System.Drawing.Point(105, 56)
        Me.txtFPI1.Name = "txtFPI1"
        Me.txtFPI1.Size = New System.Drawing.Size(72, 22)
        Me.txtFPI1.TabIndex = 46
        Me.txtFPI1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label259
        '
        Me.Label259.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label259.BackColor = System.Drawing.Color.Transparent
        Me.Label259.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label259.Location = New System.Drawing.Point(185, 56)
        Me.Label259.Name = "Label259"
        Me.Label259.Size = New System.Drawing.Size(48, 24)
        Me.Label259.TabIndex = 40
        Me.Label259.Text = "บาท"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.BackColor = System.Drawing.Color.AntiqueWhite
        Me.GroupBox7.Controls.Add(Me.Label183)
        Me.GroupBox7.Controls.Add(Me.Label184)
        Me.GroupBox7.Controls.Add(Me.Label185)
        Me.GroupBox7.Controls.Add(Me.Label186)
        Me.GroupBox7.Controls.Add(Me.Label187)
        Me.GroupBox7.Controls.Add(Me.Label148)
        Me.GroupBox7.Controls.Add(Me.Label149)
        Me.GroupBox7.Controls.Add(Me.Label150)
        Me.GroupBox7.Controls.Add(Me.Label61)
        Me.GroupBox7.Controls.Add(Me.Label62)
        Me.GroupBox7.Controls.Add(Me.Label63)
        Me.GroupBox7.Controls.Add(Me.Label64)
        Me.GroupBox7.Controls.Add(Me.txtPP3)
        Me.GroupBox7.Controls.Add(Me.txtPP2)
        Me.GroupBox7.Controls.Add(Me.txtPP4)
        Me.GroupBox7.Controls.Add(Me.txtPP5)
        Me.GroupBox7.Controls.Add(Me.txtPP1)
        Me.GroupBox7.Controls.Add(Me.Label65)
        Me.GroupBox7.Controls.Add(Me.Label66)
        Me.GroupBox7.Controls.Add(Me.Label67)
        Me.GroupBox7.Controls.Add(Me.Label68)
        Me.GroupBox7.Controls.Add(Me.Label69)
        Me.GroupBox7.Controls.Add(Me.txtTP3)
        Me.GroupBox7.Controls.Add(Me.txtTP2)
        Me.GroupBox7.Controls.Add(Me.txtTP4)
        Me.GroupBox7.Controls.Add(Me.txtTP5)
        Me.GroupBox7.Controls.Add(Me.txtTP1)
        Me.GroupBox7.Controls.Add(Me.Label70)
        Me.GroupBox7.Controls.Add(Me.Label71)
        Me.GroupBox7.Controls.Add(Me.Label72)
        Me.GroupBox7.Controls.Add(Me.Label73)
        Me.GroupBox7.Controls.Add(Me.Label74)
        Me.GroupBox7.Controls.Add(Me.txtFP3)
        Me.GroupBox7.Controls.Add(Me.txtFP2)
        Me.GroupBox7.Controls.Add(Me.txtFP4)
        Me.GroupBox7.Controls.Add(Me.txtFP5)
        Me.GroupBox7.Controls.Add(Me.txtFP1)
        Me.GroupBox7.Controls.Add(Me.Label75)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(587, 372)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        '
        'Label183
        '
        Me.Label183.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label183.BackColor = System.Drawing.Color.White
        Me.Label183.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label183.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label183.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label183.Location = New System.Drawing.Point(41, 153)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(40, 22)
        Me.Label183.TabIndex = 224
        Me.Label183.Text = "2"
        Me.Label183.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label184
        '
        Me.Label184.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label184.BackColor = System.Drawing.Color.White
        Me.Label184.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label184.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label184.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label184.Location = New System.Drawing.Point(41, 193)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(40, 22)
        Me.Label184.TabIndex = 223
        Me.Label184.Text = "3"
        Me.Label184.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label185
        '
        Me.Label185.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label185.BackColor = System.Drawing.Color.White
        Me.Label185.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label185.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label185.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label185.Location = New System.Drawing.Point(41, 233)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(40, 22)
        Me.Label185.TabIndex = 222
        Me.Label185.Text = "4"
        Me.Label185.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label186
        '
        Me.Label186.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label186.BackColor = System.Drawing.Color.White
        Me.Label186.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label186.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label186.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label186.Location = New System.Drawing.Point(41, 273)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(40, 22)
        Me.Label186.TabIndex = 221
        Me.Label186.Text = "5"
        Me.Label186.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label187
        '
        Me.Label187.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label187.BackColor = System.Drawing.Color.White
        Me.Label187.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label187.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label187.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label187.Location = New System.Drawing.Point(41, 113)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(40, 22)
        Me.Label187.TabIndex = 220
        Me.Label187.Text = "1"
        Me.Label187.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label148
        '
        Me.Label148.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label148.BackColor = System.Drawing.Color.White
        Me.Label148.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label148.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label148.Location = New System.Drawing.Point(409, 65)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(112, 24)
        Me.Label148.TabIndex = 214
        Me.Label148.Text = "เป็น"
        Me.Label148.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label149
        '
        Me.Label149.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label149.BackColor = System.Drawing.Color.White
        Me.Label149.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label149.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label149.Location = New System.Drawing.Point(249, 65)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(112, 24)
        Me.Label149.TabIndex = 213
        Me.Label149.Text = "ถึง"
        Me.Label149.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label150
        '
        Me.Label150.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label150.BackColor = System.Drawing.Color.White
        Me.Label150.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label150.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label150.Location = New System.Drawing.Point(105, 65)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(112, 24)
        Me.Label150.TabIndex = 212
        Me.Label150.Text = "เริ่ม"
        Me.Label150.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label61
        '
        Me.Label61.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label61.Location = New System.Drawing.Point(489, 153)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(48, 24)
        Me.Label61.TabIndex = 75
        Me.Label61.Text = "สตางค์"
        '
        'Label62
        '
        Me.Label62.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label62.Location = New System.Drawing.Point(489, 273)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(48, 24)
        Me.Label62.TabIndex = 74
        Me.Label62.Text = "สตางค์"
        '
        'Label63
        '
        Me.Label63.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label63.Location = New System.Drawing.Point(489, 233)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(48, 24)
        Me.Label63.TabIndex = 73
        Me.Label63.Text = "สตางค์"
        '
        'Label64
        '
        Me.Label64.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label64.Location = New System.Drawing.Point(489, 193)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(48, 24)
        Me.Label64.TabIndex = 72
        Me.Label64.Text = "สตางค์"
        '
        'txtPP3
        '
        Me.txtPP3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPP3.Location = New System.Drawing.Point(409, 193)
        Me.txtPP3.Name = "txtPP3"
        Me.txtPP3.Size = New System.Drawing.Size(72, 22)
        Me.txtPP3.TabIndex = 71
        Me.txtPP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPP2
        '
        Me.txtPP2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPP2.Location = New System.Drawing.Point(409, 153)
        Me.txtPP2.Name = "txtPP2"
        Me.txtPP2.Size = New System.Drawing.Size(72, 22)
        Me.txtPP2.TabIndex = 70
        Me.txtPP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPP4
        '
        Me.txtPP4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPP4.Location = New System.Drawing.Point(409, 233)
        Me.txtPP4.Name = "txtPP4"
        Me.txtPP4.Size = New System.Drawing.Size(72, 22)
        Me.txtPP4.TabIndex = 69
        Me.txtPP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPP5
        '
        Me.txtPP5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPP5.Location = New System.Drawing.Point(409, 273)
        Me.txtPP5.Name = "txtPP5"
        Me.txtPP5.Size = New System.Drawing.Size(72, 22)
        Me.txtPP5.TabIndex = 68
        Me.txtPP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPP1
        '
        Me.txtPP1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPP1.Location = New System.Drawing.Point(409, 113)
        Me.txtPP1.Name = "txtPP1"
        Me.txtPP1.Size = New System.Drawing.Size(72, 22)
        Me.txtPP1.TabIndex = 67
        Me.txtPP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label65
        '
        Me.Label65.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label65.Location = New System.Drawing.Point(489, 113)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(48, 24)
        Me.Label65.TabIndex = 66
        Me.Label65.Text = "สตางค์"
        '
        'Label66
        '
        Me.Label66.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label66.Location = New System.Drawing.Point(329, 153)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(48, 24)
        Me.Label66.TabIndex = 64
        Me.Label66.Text = "สตางค์"
        '
        'Label67
        '
        Me.Label67.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label67.Location = New System.Drawing.Point(329, 273)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(48, 24)
        Me.Label67.TabIndex = 63
        Me.Label67.Text = "สตางค์"
        '
        'Label68
        '
        Me.Label68.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label68.Location = New System.Drawing.Point(329, 233)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(48, 24)
        Me.Label68.TabIndex = 62
        Me.Label68.Text = "สตางค์"
        '
        'Label69
        '
        Me.Label69.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label69.Location = New System.Drawing.Point(329, 193)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(48, 24)
        Me.Label69.TabIndex = 61
        Me.Label69.Text = "สตางค์"
        '
        'txtTP3
        '
        Me.txtTP3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTP3.Location = New System.Drawing.Point(249, 193)
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(72, 22)
        Me.txtTP3.TabIndex = 60
        Me.txtTP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTP2
        '
        Me.txtTP2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTP2.Location = New System.Drawing.Point(249, 153)
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(72, 22)
        Me.txtTP2.TabIndex = 59
        Me.txtTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTP4
        '
        Me.txtTP4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTP4.Location = New System.Drawing.Point(249, 233)
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(72, 22)
        Me.txtTP4.TabIndex = 58
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTP5
        '
        Me.txtTP5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTP5.Location = New System.Drawing.Point(249, 273)
        Me.txtTP5.Name = "txtTP5"
        Me.txtTP5.Size = New System.Drawing.Size(72, 22)
        Me.txtTP5.TabIndex = 57
        Me.txtTP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTP1
        '
        Me.txtTP1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTP1.Location = New System.Drawing.Point(249, 113)
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(72, 22)
        Me.txtTP1.TabIndex = 56
        Me.txtTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label70
        '
        Me.Label70.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label70.Location = New System.Drawing.Point(329, 113)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(48, 24)
        Me.Label70.TabIndex = 55
        Me.Label70.Text = "สตางค์"
        '
        'Label71
        '
        Me.Label71.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label71.Location = New System.Drawing.Point(185, 153)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(48, 24)
        Me.Label71.TabIndex = 54
        Me.Label71.Text = "สตางค์"
        '
        'Label72
        '
        Me.Label72.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label72.Location = New System.Drawing.Point(185, 273)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(48, 24)
        Me.Label72.TabIndex = 53
        Me.Label72.Text = "สตางค์"
        '
        'Label73
        '
        Me.Label73.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label73.Location = New System.Drawing.Point(185, 233)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(48, 24)
        Me.Label73.TabIndex = 52
        Me.Label73.Text = "สตางค์"
        '
        'Label74
        '
        Me.Label74.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label74.Location = New System.Drawing.Point(185, 193)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(48, 24)
        Me.Label74.TabIndex = 51
        Me.Label74.Text = "สตางค์"
        '
        'txtFP3
        '
        Me.txtFP3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFP3.Location = New System.Drawing.Point(105, 193)
        Me.txtFP3.Name = "txtFP3"
        Me.txtFP3.Size = New System.Drawing.Size(72, 22)
        Me.txtFP3.TabIndex = 50
        Me.txtFP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFP2
        '
        Me.txtFP2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFP2.Location = New System.Drawing.Point(105, 153)
        Me.txtFP2.Name = "txtFP2"
        Me.txtFP2.Size = New System.Drawing.Size(72, 22)
        Me.txtFP2.TabIndex = 49
        Me.txtFP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFP4
        '
        Me.txtFP4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFP4.Location = New System.Drawing.Point(105, 233)
        Me.txtFP4.Name = "txtFP4"
        Me.txtFP4.Size = New System.Drawing.Size(72, 22)
        Me.txtFP4.TabIndex = 48
        Me.txtFP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFP5
        '
        Me.txtFP5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFP5.Location = New System.Drawing.Point(105, 273)
        Me.txtFP5.Name = "txtFP5"
        Me.txtFP5.Size = New System.Drawing.Size(72, 22)
        Me.txtFP5.TabIndex = 47
        Me.txtFP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFP1
        '
        Me.txtFP1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFP1.Location = New System.Drawing.Point(105, 113)
        Me.txtFP1.Name = "txtFP1"
        Me.txtFP1.Size = New System.Drawing.Size(72, 22)
        Me.txtFP1.TabIndex = 46
        Me.txtFP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label75
        '
        Me.Label75.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label75.Location = New System.Drawing.Point(185, 113)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(48, 24)
        Me.Label75.TabIndex = 40
        Me.Label75.Text = "สตางค์"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TabPage6.Controls.Add(Me.GroupBox8)
        Me.TabPage6.Location = New System.Drawing.Point(4, 40)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(603, 403)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "ขาดงาน"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.AntiqueWhite
        Me.GroupBox8.Controls.Add(Me.Label188)
        Me.GroupBox8.Controls.Add(Me.Label189)
        Me.GroupBox8.Controls.Add(Me.Label190)
        Me.GroupBox8.Controls.Add(Me.Label191)
        Me.GroupBox8.Controls.Add(Me.Label192)
        Me.GroupBox8.Controls.Add(Me.Label151)
        Me.GroupBox8.Controls.Add(Me.Label152)
        Me.GroupBox8.Controls.Add(Me.Label153)
        Me.GroupBox8.Controls.Add(Me.Label76)
        Me.GroupBox8.Controls.Add(Me.Label77)
        Me.GroupBox8.Controls.Add(Me.Label78)
        Me.GroupBox8.Controls.Add(Me.Label79)
        Me.GroupBox8.Controls.Add(Me.txtPAB3)
        Me.GroupBox8.Controls.Add(Me.txtPAB2)
        Me.GroupBox8.Controls.Add(Me.txtPAB4)
        Me.GroupBox8.Controls.Add(Me.txtPAB5)
        Me.GroupBox8.Controls.Add(Me.txtPAB1)
        Me.GroupBox8.Controls.Add(Me.Label80)
        Me.GroupBox8.Controls.Add(Me.Label81)
        Me.GroupBox8.Controls.Add(Me.Label82)
        Me.GroupBox8.Controls.Add(Me.Label83)
        Me.GroupBox8.Controls.Add(Me.Label84)
        Me.GroupBox8.Controls.Add(Me.txtTAB3)
        Me.GroupBox8.Controls.Add(Me.txtTAB2)
        Me.GroupBox8.Controls.Add(Me.txtTAB4)
        Me.GroupBox8.Controls.Add(Me.txtTAB5)
        Me.GroupBox8.Controls.Add(Me.txtTAB1)
        Me.GroupBox8.Controls.Add(Me.Label85)
        Me.GroupBox8.Controls.Add(Me.Label86)
        Me.GroupBox8.Controls.Add(Me.Label87)
        Me.GroupBox8.Controls.Add(Me.Label88)
        Me.GroupBox8.Controls.Add(Me.Label89)
        Me.GroupBox8.Controls.Add(Me.txtFAB3)
        Me.GroupBox8.Controls.Add(Me.txtFAB2)
        Me.GroupBox8.Controls.Add(Me.txtFAB4)
        Me.GroupBox8.Controls.Add(Me.txtFAB5)
        Me.GroupBox8.Controls.Add(Me.txtFAB1)
        Me.GroupBox8.Controls.Add(Me.Label90)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(587, 372)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        '
        'Label188
        '
        Me.Label188.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label188.BackColor = System.Drawing.Color.White
        Me.Label188.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label188.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label188.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label188.Location = New System.Drawing.Point(41, 153)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(40, 22)
        Me.Label188.TabIndex = 224
        Me.Label188.Text = "2"
        Me.Label188.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label189
        '
        Me.Label189.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label189.BackColor = System.Drawing.Color.White
        Me.Label189.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label189.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label189.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label189.Location = New System.Drawing.Point(41, 193)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(40, 22)
        Me.Label189.TabIndex = 223
        Me.Label189.Text = "3"
        Me.Label189.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label190
        '
        Me.Label190.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label190.BackColor = System.Drawing.Color.White
        Me.Label190.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label190.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label190.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label190.Location = New System.Drawing.Point(41, 233)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(40, 22)
        Me.Label190.TabIndex = 222
        Me.Label190.Text = "4"
        Me.Label190.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label191
        '
        Me.Label191.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label191.BackColor = System.Drawing.Color.White
        Me.Label191.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label191.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label191.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label191.Location = New System.Drawing.Point(41, 273)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(40, 22)
        Me.Label191.TabIndex = 221
        Me.Label191.Text = "5"
        Me.Label191.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label192
        '
        Me.Label192.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label192.BackColor = System.Drawing.Color.White
        Me.Label192.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label192.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label192.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label192.Location = New System.Drawing.Point(41, 113)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(40, 22)
        Me.Label192.TabIndex = 220
        Me.Label192.Text = "1"
        Me.Label192.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label151
        '
        Me.Label151.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label151.BackColor = System.Drawing.Color.White
        Me.Label151.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label151.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label151.Location = New System.Drawing.Point(409, 65)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(112, 24)
        Me.Label151.TabIndex = 214
        Me.Label151.Text = "เป็น"
        Me.Label151.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label152
        '
        Me.Label152.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label152.BackColor = System.Drawing.Color.White
        Me.Label152.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label152.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label152.Location = New System.Drawing.Point(249, 65)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(112, 24)
        Me.Label152.TabIndex = 213
        Me.Label152.Text = "ถึง"
        Me.Label152.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label153
        '
        Me.Label153.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label153.BackColor = System.Drawing.Color.White
        Me.Label153.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label153.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label153.Location = New System.Drawing.Point(105, 65)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(112, 24)
        Me.Label153.TabIndex = 212
        Me.Label153.Text = "เริ่ม"
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label76
        '
        Me.Label76.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label76.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label76.Location = New System.Drawing.Point(489, 153)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(48, 24)
        Me.Label76.TabIndex = 75
        Me.Label76.Text = "สตางค์"
        '
        'Label77
        '
        Me.Label77.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label77.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label77.Location = New System.Drawing.Point(489, 273)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(48, 24)
        Me.Label77.TabIndex = 74
        Me.Label77.Text = "สตางค์"
        '
        'Label78
        '
        Me.Label78.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label78.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label78.Location = New System.Drawing.Point(489, 233)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(48, 24)
        Me.Label78.TabIndex = 73
        Me.Label78.Text = "สตางค์"
        '
        'Label79
        '
        Me.Label79.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label79.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label79.Location = New System.Drawing.Point(489, 193)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(48, 24)
        Me.Label79.TabIndex = 72
        Me.Label79.Text = "สตางค์"
        '
        'txtPAB3
        '
        Me.txtPAB3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAB3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAB3.Location = New System.Drawing.Point(409, 193)
        Me.txtPAB3.Name = "txtPAB3"
        Me.txtPAB3.Size = New System.Drawing.Size(72, 22)
        Me.txtPAB3.TabIndex = 71
        Me.txtPAB3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPAB2
        '
        Me.txtPAB2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAB2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAB2.Location = New System.Drawing.Point(409, 153)
        Me.txtPAB2.Name = "txtPAB2"
        Me.txtPAB2.Size = New System.Drawing.Size(72, 22)
        Me.txtPAB2.TabIndex = 70
        Me.txtPAB2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPAB4
        '
        Me.txtPAB4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAB4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAB4.Location = New System.Drawing.Point(409, 233)
        Me.txtPAB4.Name = "txtPAB4"
        Me.txtPAB4.Size = New System.Drawing.Size(72, 22)
        Me.txtPAB4.TabIndex = 69
        Me.txtPAB4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPAB5
        '
        Me.txtPAB5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAB5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAB5.Location = New System.Drawing.Point(409, 273)
        Me.txtPAB5.Name = "txtPAB5"
        Me.txtPAB5.Size = New System.Drawing.Size(72, 22)
        Me.txtPAB5.TabIndex = 68
        Me.txtPAB5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPAB1
        '
        Me.txtPAB1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAB1.Location = New System.Drawing.Point(409, 113)
        Me.txtPAB1.Name = "txtPAB1"
        Me.txtPAB1.Size = New System.Drawing.Size(72, 22)
        Me.txtPAB1.TabIndex = 67
        Me.txtPAB1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label80
        '
        Me.Label80.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label80.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label80.Location = New System.Drawing.Point(489, 113)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(48, 24)
        Me.Label80.TabIndex = 66
        Me.Label80.Text = "สตางค์"
        '
        'Label81
        '
        Me.Label81.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label81.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label81.Location = New System.Drawing.Point(329, 153)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(48, 24)
        Me.Label81.TabIndex = 64
        Me.Label81.Text = "สตางค์"
        '
        'Label82
        '
        Me.Label82.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label82.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label82.Location = New System.Drawing.Point(329, 273)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(48, 24)
        Me.Label82.TabIndex = 63
        Me.Label82.Text = "สตางค์"
        '
        'Label83
        '
        Me.Label83.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label83.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label83.Location = New System.Drawing.Point(329, 233)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(48, 24)
        Me.Label83.TabIndex = 62
        Me.Label83.Text = "สตางค์"
        '
        'Label84
        '
        Me.Label84.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label84.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label84.Location = New System.Drawing.Point(329, 193)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(48, 24)
        Me.Label84.TabIndex = 61
        Me.Label84.Text = "สตางค์"
        '
        'txtTAB3
        '
        Me.txtTAB3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTAB3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTAB3.Location = New System.Drawing.Point(249, 193)
        Me.txtTAB3.Name = "txtTAB3"
        Me.txtTAB3.Size = New System.Drawing.Size(72, 22)
        Me.txtTAB3.TabIndex = 60
        Me.txtTAB3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTAB2
        '
        Me.txtTAB2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTAB2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTAB2.Location = New System.Drawing.Point(249, 153)
        Me.txtTAB2.Name = "txtTAB2"
        Me.txtTAB2.Size = New System.Drawing.Size(72, 22)
        Me.txtTAB2.TabIndex = 59
        Me.txtTAB2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTAB4
        '
        Me.txtTAB4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTAB4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTAB4.Location = New System.Drawing.Point(249, 233)
        Me.txtTAB4.Name = "txtTAB4"
        Me.txtTAB4.Size = New System.Drawing.Size(72, 22)
        Me.txtTAB4.TabIndex = 58
        Me.txtTAB4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTAB5
        '
        Me.txtTAB5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTAB5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTAB5.Location = New System.Drawing.Point(249, 273)
        Me.txtTAB5.Name = "txtTAB5"
        Me.txtTAB5.Size = New System.Drawing.Size(72, 22)
        Me.txtTAB5.TabIndex = 57
        Me.txtTAB5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTAB1
        '
        Me.txtTAB1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTAB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTAB1.Location = New System.Drawing.Point(249, 113)
        Me.txtTAB1.Name = "txtTAB1"
        Me.txtTAB1.Size = New System.Drawing.Size(72, 22)
        Me.txtTAB1.TabIndex = 56
        Me.txtTAB1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label85
        '
        Me.Label85.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label85.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label85.Location = New System.Drawing.Point(329, 113)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(48, 24)
        Me.Label85.TabIndex = 55
        Me.Label85.Text = "สตางค์"
        '
        'Label86
        '
        Me.Label86.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label86.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.Location = New System.Drawing.Point(185, 153)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(48, 24)
        Me.Label86.TabIndex = 54
        Me.Label86.Text = "สตางค์"
        '
        'Label87
        '
        Me.Label87.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label87.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label87.Location = New System.Drawing.Point(185, 273)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(48, 24)
        Me.Label87.TabIndex = 53
        Me.Label87.Text = "สตางค์"
        '
        'Label88
        '
        Me.Label88.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label88.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label88.Location = New System.Drawing.Point(185, 233)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(48, 24)
        Me.Label88.TabIndex = 52
        Me.Label88.Text = "สตางค์"
        '
        'Label89
        '
        Me.Label89.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label89.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label89.Location = New System.Drawing.Point(185, 193)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(48, 24)
        Me.Label89.TabIndex = 51
        Me.Label89.Text = "สตางค์"
        '
        'txtFAB3
        '
        Me.txtFAB3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFAB3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFAB3.Location = New System.Drawing.Point(105, 193)
        Me.txtFAB3.Name = "txtFAB3"
        Me.txtFAB3.Size = New System.Drawing.Size(72, 22)
        Me.txtFAB3.TabIndex = 50
        Me.txtFAB3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFAB2
        '
        Me.txtFAB2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFAB2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFAB2.Location = New System.Drawing.Point(105, 153)
        Me.txtFAB2.Name = "txtFAB2"
        Me.txtFAB2.Size = New System.Drawing.Size(72, 22)
        Me.txtFAB2.TabIndex = 49
        Me.txtFAB2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFAB4
        '
        Me.txtFAB4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFAB4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFAB4.Location = New System.Drawing.Point(105, 233)
        Me.txtFAB4.Name = "txtFAB4"
        Me.txtFAB4.Size = New System.Drawing.Size(72, 22)
        Me.txtFAB4.TabIndex = 48
        Me.txtFAB4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFAB5
        '
        Me.txtFAB5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFAB5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFAB5.Location = New System.Drawing.Point(105, 273)
        Me.txtFAB5.Name = "txtFAB5"
        Me.txtFAB5.Size = New System.Drawing.Size(72, 22)
        Me.txtFAB5.TabIndex = 47
        Me.txtFAB5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFAB1
        '
        Me.txtFAB1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFAB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFAB1.Location = New System.Drawing.Point(105, 113)
        Me.txtFAB1.Name = "txtFAB1"
        Me.txtFAB1.Size = New System.Drawing.Size(72, 22)
        Me.txtFAB1.TabIndex = 46
        Me.txtFAB1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label90
        '
        Me.Label90.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label90.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label90.Location = New System.Drawing.Point(185, 113)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(48, 24)
        Me.Label90.TabIndex = 40
        Me.Label90.Text = "สตางค์"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage7.Controls.Add(Me.GroupBox9)
        Me.TabPage7.Location = New System.Drawing.Point(4, 40)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(603, 403)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "ลางาน"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.AntiqueWhite
        Me.GroupBox9.Controls.Add(Me.Label193)
        Me.GroupBox9.Controls.Add(Me.Label194)
        Me.GroupBox9.Controls.Add(Me.Label195)
        Me.GroupBox9.Controls.Add(Me.Label196)

    End Sub

End Class
