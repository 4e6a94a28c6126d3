Partial Public Class frmConfigRound
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Me.txtTS5.Location = New System.Drawing.Point(249, 273)
		Me.txtTS5.Name = "txtTS5"
		Me.txtTS5.Size = New System.Drawing.Size(72, 22)
		Me.txtTS5.TabIndex = 57
		Me.txtTS5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTS1.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTS1.Location = New System.Drawing.Point(249, 113)
		Me.txtTS1.Name = "txtTS1"
		Me.txtTS1.Size = New System.Drawing.Size(72, 22)
		Me.txtTS1.TabIndex = 56
		Me.txtTS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label55.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label55.BackColor = System.Drawing.Color.Transparent
		Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label55.Location = New System.Drawing.Point(329, 113)
		Me.Label55.Name = "Label55"
		Me.Label55.Size = New System.Drawing.Size(48, 24)
		Me.Label55.TabIndex = 55
		Me.Label55.Text = "สตางค์"
		Me.Label56.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label56.BackColor = System.Drawing.Color.Transparent
		Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label56.Location = New System.Drawing.Point(185, 153)
		Me.Label56.Name = "Label56"
		Me.Label56.Size = New System.Drawing.Size(48, 24)
		Me.Label56.TabIndex = 54
		Me.Label56.Text = "สตางค์"
		Me.Label57.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label57.BackColor = System.Drawing.Color.Transparent
		Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label57.Location = New System.Drawing.Point(185, 273)
		Me.Label57.Name = "Label57"
		Me.Label57.Size = New System.Drawing.Size(48, 24)
		Me.Label57.TabIndex = 53
		Me.Label57.Text = "สตางค์"
		Me.Label58.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label58.BackColor = System.Drawing.Color.Transparent
		Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label58.Location = New System.Drawing.Point(185, 233)
		Me.Label58.Name = "Label58"
		Me.Label58.Size = New System.Drawing.Size(48, 24)
		Me.Label58.TabIndex = 52
		Me.Label58.Text = "สตางค์"
		Me.Label59.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label59.BackColor = System.Drawing.Color.Transparent
		Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label59.Location = New System.Drawing.Point(185, 193)
		Me.Label59.Name = "Label59"
		Me.Label59.Size = New System.Drawing.Size(48, 24)
		Me.Label59.TabIndex = 51
		Me.Label59.Text = "สตางค์"
		Me.txtFS3.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFS3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFS3.Location = New System.Drawing.Point(105, 193)
		Me.txtFS3.Name = "txtFS3"
		Me.txtFS3.Size = New System.Drawing.Size(72, 22)
		Me.txtFS3.TabIndex = 50
		Me.txtFS3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFS2.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFS2.Location = New System.Drawing.Point(105, 153)
		Me.txtFS2.Name = "txtFS2"
		Me.txtFS2.Size = New System.Drawing.Size(72, 22)
		Me.txtFS2.TabIndex = 49
		Me.txtFS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFS4.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFS4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFS4.Location = New System.Drawing.Point(105, 233)
		Me.txtFS4.Name = "txtFS4"
		Me.txtFS4.Size = New System.Drawing.Size(72, 22)
		Me.txtFS4.TabIndex = 48
		Me.txtFS4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFS5.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFS5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFS5.Location = New System.Drawing.Point(105, 273)
		Me.txtFS5.Name = "txtFS5"
		Me.txtFS5.Size = New System.Drawing.Size(72, 22)
		Me.txtFS5.TabIndex = 47
		Me.txtFS5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFS1.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFS1.Location = New System.Drawing.Point(105, 113)
		Me.txtFS1.Name = "txtFS1"
		Me.txtFS1.Size = New System.Drawing.Size(72, 22)
		Me.txtFS1.TabIndex = 46
		Me.txtFS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label60.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label60.BackColor = System.Drawing.Color.Transparent
		Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label60.Location = New System.Drawing.Point(185, 113)
		Me.Label60.Name = "Label60"
		Me.Label60.Size = New System.Drawing.Size(48, 24)
		Me.Label60.TabIndex = 40
		Me.Label60.Text = "สตางค์"
		Me.TabPage5.BackColor = System.Drawing.Color.AliceBlue
		Me.TabPage5.Controls.Add(Me.GroupBox14)
		Me.TabPage5.Controls.Add(Me.GroupBox7)
		Me.TabPage5.Location = New System.Drawing.Point(4, 40)
		Me.TabPage5.Name = "TabPage5"
		Me.TabPage5.Size = New System.Drawing.Size(603, 403)
		Me.TabPage5.TabIndex = 4
		Me.TabPage5.Text = "กองทุนสำรองฯ"
		Me.TabPage5.UseVisualStyleBackColor = True
		Me.GroupBox14.BackColor = System.Drawing.Color.AntiqueWhite
		Me.GroupBox14.Controls.Add(Me.Label260)
		Me.GroupBox14.Controls.Add(Me.Label261)
		Me.GroupBox14.Controls.Add(Me.Label262)
		Me.GroupBox14.Controls.Add(Me.Label263)
		Me.GroupBox14.Controls.Add(Me.Label264)
		Me.GroupBox14.Controls.Add(Me.Label265)
		Me.GroupBox14.Controls.Add(Me.Label266)
		Me.GroupBox14.Controls.Add(Me.Label267)
		Me.GroupBox14.Controls.Add(Me.Label268)
		Me.GroupBox14.Controls.Add(Me.txtPPI8)
		Me.GroupBox14.Controls.Add(Me.txtPPI7)
		Me.GroupBox14.Controls.Add(Me.txtPPI9)
		Me.GroupBox14.Controls.Add(Me.txtPPI10)
		Me.GroupBox14.Controls.Add(Me.txtPPI6)
		Me.GroupBox14.Controls.Add(Me.Label269)
		Me.GroupBox14.Controls.Add(Me.Label270)
		Me.GroupBox14.Controls.Add(Me.Label271)
		Me.GroupBox14.Controls.Add(Me.Label272)
		Me.GroupBox14.Controls.Add(Me.Label273)
		Me.GroupBox14.Controls.Add(Me.txtTPI8)
		Me.GroupBox14.Controls.Add(Me.txtTPI7)
		Me.GroupBox14.Controls.Add(Me.txtTPI9)
		Me.GroupBox14.Controls.Add(Me.txtTPI10)
		Me.GroupBox14.Controls.Add(Me.txtTPI6)
		Me.GroupBox14.Controls.Add(Me.Label274)
		Me.GroupBox14.Controls.Add(Me.Label275)
		Me.GroupBox14.Controls.Add(Me.Label276)
		Me.GroupBox14.Controls.Add(Me.Label277)
		Me.GroupBox14.Controls.Add(Me.Label278)
		Me.GroupBox14.Controls.Add(Me.txtFPI8)
		Me.GroupBox14.Controls.Add(Me.txtFPI7)
		Me.GroupBox14.Controls.Add(Me.txtFPI9)
		Me.GroupBox14.Controls.Add(Me.txtFPI10)
		Me.GroupBox14.Controls.Add(Me.txtFPI6)
		Me.GroupBox14.Controls.Add(Me.Label279)
		Me.GroupBox14.Controls.Add(Me.Label237)
		Me.GroupBox14.Controls.Add(Me.Label238)
		Me.GroupBox14.Controls.Add(Me.Label239)
		Me.GroupBox14.Controls.Add(Me.Label240)
		Me.GroupBox14.Controls.Add(Me.Label241)
		Me.GroupBox14.Controls.Add(Me.Label242)
		Me.GroupBox14.Controls.Add(Me.Label243)
		Me.GroupBox14.Controls.Add(Me.Label244)
		Me.GroupBox14.Controls.Add(Me.Label245)
		Me.GroupBox14.Controls.Add(Me.Label246)
		Me.GroupBox14.Controls.Add(Me.Label247)
		Me.GroupBox14.Controls.Add(Me.Label248)
		Me.GroupBox14.Controls.Add(Me.txtPPI3)
		Me.GroupBox14.Controls.Add(Me.txtPPI2)
		Me.GroupBox14.Controls.Add(Me.txtPPI4)
		Me.GroupBox14.Controls.Add(Me.txtPPI5)
		Me.GroupBox14.Controls.Add(Me.txtPPI1)
		Me.GroupBox14.Controls.Add(Me.Label249)
		Me.GroupBox14.Controls.Add(Me.Label250)
		Me.GroupBox14.Controls.Add(Me.Label251)
		Me.GroupBox14.Controls.Add(Me.Label252)
		Me.GroupBox14.Controls.Add(Me.Label253)
		Me.GroupBox14.Controls.Add(Me.txtTPI3)
		Me.GroupBox14.Controls.Add(Me.txtTPI2)
		Me.GroupBox14.Controls.Add(Me.txtTPI4)
		Me.GroupBox14.Controls.Add(Me.txtTPI5)
		Me.GroupBox14.Controls.Add(Me.txtTPI1)
		Me.GroupBox14.Controls.Add(Me.Label254)
		Me.GroupBox14.Controls.Add(Me.Label255)
		Me.GroupBox14.Controls.Add(Me.Label256)
		Me.GroupBox14.Controls.Add(Me.Label257)
		Me.GroupBox14.Controls.Add(Me.Label258)
		Me.GroupBox14.Controls.Add(Me.txtFPI3)
		Me.GroupBox14.Controls.Add(Me.txtFPI2)
		Me.GroupBox14.Controls.Add(Me.txtFPI4)
		Me.GroupBox14.Controls.Add(Me.txtFPI5)
		Me.GroupBox14.Controls.Add(Me.txtFPI1)
		Me.GroupBox14.Controls.Add(Me.Label259)
		Me.GroupBox14.Location = New System.Drawing.Point(2, 3)
		Me.GroupBox14.Name = "GroupBox14"
		Me.GroupBox14.Size = New System.Drawing.Size(587, 372)
		Me.GroupBox14.TabIndex = 225
		Me.GroupBox14.TabStop = False
		Me.Label260.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label260.BackColor = System.Drawing.Color.White
		Me.Label260.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label260.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label260.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label260.Location = New System.Drawing.Point(41, 239)
		Me.Label260.Name = "Label260"
		Me.Label260.Size = New System.Drawing.Size(40, 22)
		Me.Label260.TabIndex = 259
		Me.Label260.Text = "7"
		Me.Label260.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label261.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label261.BackColor = System.Drawing.Color.White
		Me.Label261.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label261.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label261.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label261.Location = New System.Drawing.Point(41, 269)
		Me.Label261.Name = "Label261"
		Me.Label261.Size = New System.Drawing.Size(40, 22)
		Me.Label261.TabIndex = 258
		Me.Label261.Text = "8"
		Me.Label261.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label262.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label262.BackColor = System.Drawing.Color.White
		Me.Label262.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label262.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label262.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label262.Location = New System.Drawing.Point(41, 300)
		Me.Label262.Name = "Label262"
		Me.Label262.Size = New System.Drawing.Size(40, 22)
		Me.Label262.TabIndex = 257
		Me.Label262.Text = "9"
		Me.Label262.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label263.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label263.BackColor = System.Drawing.Color.White
		Me.Label263.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label263.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label263.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label263.Location = New System.Drawing.Point(41, 332)
		Me.Label263.Name = "Label263"
		Me.Label263.Size = New System.Drawing.Size(40, 22)
		Me.Label263.TabIndex = 256
		Me.Label263.Text = "10"
		Me.Label263.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label264.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label264.BackColor = System.Drawing.Color.White
		Me.Label264.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label264.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label264.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label264.Location = New System.Drawing.Point(41, 209)
		Me.Label264.Name = "Label264"
		Me.Label264.Size = New System.Drawing.Size(40, 22)
		Me.Label264.TabIndex = 255
		Me.Label264.Text = "6"
		Me.Label264.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label265.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label265.BackColor = System.Drawing.Color.Transparent
		Me.Label265.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label265.Location = New System.Drawing.Point(489, 239)
		Me.Label265.Name = "Label265"
		Me.Label265.Size = New System.Drawing.Size(48, 24)
		Me.Label265.TabIndex = 254
		Me.Label265.Text = "บาท"
		Me.Label266.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label266.BackColor = System.Drawing.Color.Transparent
		Me.Label266.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label266.Location = New System.Drawing.Point(489, 332)
		Me.Label266.Name = "Label266"
		Me.Label266.Size = New System.Drawing.Size(48, 24)
		Me.Label266.TabIndex = 253
		Me.Label266.Text = "บาท"
		Me.Label267.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label267.BackColor = System.Drawing.Color.Transparent
		Me.Label267.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label267.Location = New System.Drawing.Point(489, 300)
		Me.Label267.Name = "Label267"
		Me.Label267.Size = New System.Drawing.Size(48, 24)
		Me.Label267.TabIndex = 252
		Me.Label267.Text = "บาท"
		Me.Label268.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label268.BackColor = System.Drawing.Color.Transparent
		Me.Label268.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label268.Location = New System.Drawing.Point(489, 269)
		Me.Label268.Name = "Label268"
		Me.Label268.Size = New System.Drawing.Size(48, 24)
		Me.Label268.TabIndex = 251
		Me.Label268.Text = "บาท"
		Me.txtPPI8.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtPPI8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtPPI8.Location = New System.Drawing.Point(409, 269)
		Me.txtPPI8.Name = "txtPPI8"
		Me.txtPPI8.Size = New System.Drawing.Size(72, 22)
		Me.txtPPI8.TabIndex = 250
		Me.txtPPI8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPPI7.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtPPI7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtPPI7.Location = New System.Drawing.Point(409, 239)
		Me.txtPPI7.Name = "txtPPI7"
		Me.txtPPI7.Size = New System.Drawing.Size(72, 22)
		Me.txtPPI7.TabIndex = 249
		Me.txtPPI7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPPI9.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtPPI9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtPPI9.Location = New System.Drawing.Point(409, 300)
		Me.txtPPI9.Name = "txtPPI9"
		Me.txtPPI9.Size = New System.Drawing.Size(72, 22)
		Me.txtPPI9.TabIndex = 248
		Me.txtPPI9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPPI10.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtPPI10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtPPI10.Location = New System.Drawing.Point(409, 332)
		Me.txtPPI10.Name = "txtPPI10"
		Me.txtPPI10.Size = New System.Drawing.Size(72, 22)
		Me.txtPPI10.TabIndex = 247
		Me.txtPPI10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPPI6.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtPPI6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtPPI6.Location = New System.Drawing.Point(409, 209)
		Me.txtPPI6.Name = "txtPPI6"
		Me.txtPPI6.Size = New System.Drawing.Size(72, 22)
		Me.txtPPI6.TabIndex = 246
		Me.txtPPI6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label269.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label269.BackColor = System.Drawing.Color.Transparent
		Me.Label269.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label269.Location = New System.Drawing.Point(489, 209)
		Me.Label269.Name = "Label269"
		Me.Label269.Size = New System.Drawing.Size(48, 24)
		Me.Label269.TabIndex = 245
		Me.Label269.Text = "บาท"
		Me.Label270.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label270.BackColor = System.Drawing.Color.Transparent
		Me.Label270.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label270.Location = New System.Drawing.Point(329, 239)
		Me.Label270.Name = "Label270"
		Me.Label270.Size = New System.Drawing.Size(48, 24)
		Me.Label270.TabIndex = 244
		Me.Label270.Text = "บาท"
		Me.Label271.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label271.BackColor = System.Drawing.Color.Transparent
		Me.Label271.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label271.Location = New System.Drawing.Point(329, 332)
		Me.Label271.Name = "Label271"
		Me.Label271.Size = New System.Drawing.Size(48, 24)
		Me.Label271.TabIndex = 243
		Me.Label271.Text = "บาท"
		Me.Label272.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label272.BackColor = System.Drawing.Color.Transparent
		Me.Label272.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label272.Location = New System.Drawing.Point(329, 300)
		Me.Label272.Name = "Label272"
		Me.Label272.Size = New System.Drawing.Size(48, 24)
		Me.Label272.TabIndex = 242
		Me.Label272.Text = "บาท"
		Me.Label273.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label273.BackColor = System.Drawing.Color.Transparent
		Me.Label273.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label273.Location = New System.Drawing.Point(329, 269)
		Me.Label273.Name = "Label273"
		Me.Label273.Size = New System.Drawing.Size(48, 24)
		Me.Label273.TabIndex = 241
		Me.Label273.Text = "บาท"
		Me.txtTPI8.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTPI8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTPI8.Location = New System.Drawing.Point(249, 269)
		Me.txtTPI8.Name = "txtTPI8"
		Me.txtTPI8.Size = New System.Drawing.Size(72, 22)
		Me.txtTPI8.TabIndex = 240
		Me.txtTPI8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTPI7.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTPI7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTPI7.Location = New System.Drawing.Point(249, 239)
		Me.txtTPI7.Name = "txtTPI7"
		Me.txtTPI7.Size = New System.Drawing.Size(72, 22)
		Me.txtTPI7.TabIndex = 239
		Me.txtTPI7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTPI9.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTPI9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTPI9.Location = New System.Drawing.Point(249, 300)
		Me.txtTPI9.Name = "txtTPI9"
		Me.txtTPI9.Size = New System.Drawing.Size(72, 22)
		Me.txtTPI9.TabIndex = 238
		Me.txtTPI9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTPI10.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTPI10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTPI10.Location = New System.Drawing.Point(249, 332)
		Me.txtTPI10.Name = "txtTPI10"
		Me.txtTPI10.Size = New System.Drawing.Size(72, 22)
		Me.txtTPI10.TabIndex = 237
		Me.txtTPI10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTPI6.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTPI6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTPI6.Location = New System.Drawing.Point(249, 209)
		Me.txtTPI6.Name = "txtTPI6"
		Me.txtTPI6.Size = New System.Drawing.Size(72, 22)
		Me.txtTPI6.TabIndex = 236
		Me.txtTPI6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label274.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label274.BackColor = System.Drawing.Color.Transparent
		Me.Label274.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label274.Location = New System.Drawing.Point(329, 209)
		Me.Label274.Name = "Label274"
		Me.Label274.Size = New System.Drawing.Size(48, 24)
		Me.Label274.TabIndex = 235
		Me.Label274.Text = "บาท"
		Me.Label275.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label275.BackColor = System.Drawing.Color.Transparent
		Me.Label275.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label275.Location = New System.Drawing.Point(185, 239)
		Me.Label275.Name = "Label275"
		Me.Label275.Size = New System.Drawing.Size(48, 24)
		Me.Label275.TabIndex = 234
		Me.Label275.Text = "บาท"
		Me.Label276.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label276.BackColor = System.Drawing.Color.Transparent
		Me.Label276.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label276.Location = New System.Drawing.Point(185, 332)
		Me.Label276.Name = "Label276"
		Me.Label276.Size = New System.Drawing.Size(48, 24)
		Me.Label276.TabIndex = 233
		Me.Label276.Text = "บาท"
		Me.Label277.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label277.BackColor = System.Drawing.Color.Transparent
		Me.Label277.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label277.Location = New System.Drawing.Point(185, 300)
		Me.Label277.Name = "Label277"
		Me.Label277.Size = New System.Drawing.Size(48, 24)
		Me.Label277.TabIndex = 232
		Me.Label277.Text = "บาท"
		Me.Label278.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label278.BackColor = System.Drawing.Color.Transparent
		Me.Label278.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label278.Location = New System.Drawing.Point(185, 269)
		Me.Label278.Name = "Label278"
		Me.Label278.Size = New System.Drawing.Size(48, 24)
		Me.Label278.TabIndex = 231
		Me.Label278.Text = "บาท"
		Me.txtFPI8.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFPI8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFPI8.Location = New System.Drawing.Point(105, 269)
		Me.txtFPI8.Name = "txtFPI8"
		Me.txtFPI8.Size = New System.Drawing.Size(72, 22)
		Me.txtFPI8.TabIndex = 230
		Me.txtFPI8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFPI7.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFPI7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFPI7.Location = New System.Drawing.Point(105, 239)
		Me.txtFPI7.Name = "txtFPI7"
		Me.txtFPI7.Size = New System.Drawing.Size(72, 22)
		Me.txtFPI7.TabIndex = 229
		Me.txtFPI7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFPI9.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFPI9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFPI9.Location = New System.Drawing.Point(105, 300)
		Me.txtFPI9.Name = "txtFPI9"
		Me.txtFPI9.Size = New System.Drawing.Size(72, 22)
		Me.txtFPI9.TabIndex = 228
		Me.txtFPI9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFPI10.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFPI10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFPI10.Location = New System.Drawing.Point(105, 332)
		Me.txtFPI10.Name = "txtFPI10"
		Me.txtFPI10.Size = New System.Drawing.Size(72, 22)
		Me.txtFPI10.TabIndex = 227
		Me.txtFPI10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFPI6.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFPI6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFPI6.Location = New System.Drawing.Point(105, 209)
		Me.txtFPI6.Name = "txtFPI6"
		Me.txtFPI6.Size = New System.Drawing.Size(72, 22)
		Me.txtFPI6.TabIndex = 226
		Me.txtFPI6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label279.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label279.BackColor = System.Drawing.Color.Transparent
		Me.Label279.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label279.Location = New System.Drawing.Point(185, 209)
		Me.Label279.Name = "Label279"
		Me.Label279.Size = New System.Drawing.Size(48, 24)
		Me.Label279.TabIndex = 225
		Me.Label279.Text = "บาท"
		Me.Label237.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label237.BackColor = System.Drawing.Color.White
		Me.Label237.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label237.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label237.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label237.Location = New System.Drawing.Point(41, 86)
		Me.Label237.Name = "Label237"
		Me.Label237.Size = New System.Drawing.Size(40, 22)
		Me.Label237.TabIndex = 224
		Me.Label237.Text = "2"
		Me.Label237.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label238.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label238.BackColor = System.Drawing.Color.White
		Me.Label238.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label238.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label238.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label238.Location = New System.Drawing.Point(41, 116)
		Me.Label238.Name = "Label238"
		Me.Label238.Size = New System.Drawing.Size(40, 22)
		Me.Label238.TabIndex = 223
		Me.Label238.Text = "3"
		Me.Label238.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label239.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label239.BackColor = System.Drawing.Color.White
		Me.Label239.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label239.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label239.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label239.Location = New System.Drawing.Point(41, 147)
		Me.Label239.Name = "Label239"
		Me.Label239.Size = New System.Drawing.Size(40, 22)
		Me.Label239.TabIndex = 222
		Me.Label239.Text = "4"
		Me.Label239.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label240.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label240.BackColor = System.Drawing.Color.White
		Me.Label240.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label240.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label240.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label240.Location = New System.Drawing.Point(41, 179)
		Me.Label240.Name = "Label240"
		Me.Label240.Size = New System.Drawing.Size(40, 22)
		Me.Label240.TabIndex = 221
		Me.Label240.Text = "5"
		Me.Label240.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label241.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label241.BackColor = System.Drawing.Color.White
		Me.Label241.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label241.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Label241.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label241.Location = New System.Drawing.Point(41, 56)
		Me.Label241.Name = "Label241"
		Me.Label241.Size = New System.Drawing.Size(40, 22)
		Me.Label241.TabIndex = 220
		Me.Label241.Text = "1"
		Me.Label241.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label242.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label242.BackColor = System.Drawing.Color.White
		Me.Label242.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label242.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label242.Location = New System.Drawing.Point(409, 18)
		Me.Label242.Name = "Label242"
		Me.Label242.Size = New System.Drawing.Size(112, 24)
		Me.Label242.TabIndex = 214
		Me.Label242.Text = "เป็น"
		Me.Label242.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label243.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label243.BackColor = System.Drawing.Color.White
		Me.Label243.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label243.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label243.Location = New System.Drawing.Point(249, 18)
		Me.Label243.Name = "Label243"
		Me.Label243.Size = New System.Drawing.Size(112, 24)
		Me.Label243.TabIndex = 213
		Me.Label243.Text = "ถึง"
		Me.Label243.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label244.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label244.BackColor = System.Drawing.Color.White
		Me.Label244.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label244.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label244.Location = New System.Drawing.Point(105, 18)
		Me.Label244.Name = "Label244"
		Me.Label244.Size = New System.Drawing.Size(112, 24)
		Me.Label244.TabIndex = 212
		Me.Label244.Text = "เริ่ม"
		Me.Label244.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label245.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label245.BackColor = System.Drawing.Color.Transparent
		Me.Label245.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label245.Location = New System.Drawing.Point(489, 86)
		Me.Label245.Name = "Label245"
		Me.Label245.Size = New System.Drawing.Size(48, 24)
		Me.Label245.TabIndex = 75
		Me.Label245.Text = "บาท"
		Me.Label246.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label246.BackColor = System.Drawing.Color.Transparent
		Me.Label246.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label246.Location = New System.Drawing.Point(489, 179)
		Me.Label246.Name = "Label246"
		Me.Label246.Size = New System.Drawing.Size(48, 24)
		Me.Label246.TabIndex = 74
		Me.Label246.Text = "บาท"
		Me.Label247.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label247.BackColor = System.Drawing.Color.Transparent
		Me.Label247.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label247.Location = New System.Drawing.Point(489, 147)
		Me.Label247.Name = "Label247"
		Me.Label247.Size = New System.Drawing.Size(48, 24)
		Me.Label247.TabIndex = 73
		Me.Label247.Text = "บาท"
		Me.Label248.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label248.BackColor = System.Drawing.Color.Transparent
		Me.Label248.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label248.Location = New System.Drawing.Point(489, 116)
		Me.Label248.Name = "Label248"
		Me.Label248.Size = New System.Drawing.Size(48, 24)
		Me.Label248.TabIndex = 72
		Me.Label248.Text = "บาท"
		Me.txtPPI3.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtPPI3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtPPI3.Location = New System.Drawing.Point(409, 116)
		Me.txtPPI3.Name = "txtPPI3"
		Me.txtPPI3.Size = New System.Drawing.Size(72, 22)
		Me.txtPPI3.TabIndex = 71
		Me.txtPPI3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPPI2.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtPPI2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtPPI2.Location = New System.Drawing.Point(409, 86)
		Me.txtPPI2.Name = "txtPPI2"
		Me.txtPPI2.Size = New System.Drawing.Size(72, 22)
		Me.txtPPI2.TabIndex = 70
		Me.txtPPI2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPPI4.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtPPI4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtPPI4.Location = New System.Drawing.Point(409, 147)
		Me.txtPPI4.Name = "txtPPI4"
		Me.txtPPI4.Size = New System.Drawing.Size(72, 22)
		Me.txtPPI4.TabIndex = 69
		Me.txtPPI4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPPI5.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtPPI5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtPPI5.Location = New System.Drawing.Point(409, 179)
		Me.txtPPI5.Name = "txtPPI5"
		Me.txtPPI5.Size = New System.Drawing.Size(72, 22)
		Me.txtPPI5.TabIndex = 68
		Me.txtPPI5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPPI1.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtPPI1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtPPI1.Location = New System.Drawing.Point(409, 56)
		Me.txtPPI1.Name = "txtPPI1"
		Me.txtPPI1.Size = New System.Drawing.Size(72, 22)
		Me.txtPPI1.TabIndex = 67
		Me.txtPPI1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label249.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label249.BackColor = System.Drawing.Color.Transparent
		Me.Label249.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label249.Location = New System.Drawing.Point(489, 56)
		Me.Label249.Name = "Label249"
		Me.Label249.Size = New System.Drawing.Size(48, 24)
		Me.Label249.TabIndex = 66
		Me.Label249.Text = "บาท"
		Me.Label250.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label250.BackColor = System.Drawing.Color.Transparent
		Me.Label250.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label250.Location = New System.Drawing.Point(329, 86)
		Me.Label250.Name = "Label250"
		Me.Label250.Size = New System.Drawing.Size(48, 24)
		Me.Label250.TabIndex = 64
		Me.Label250.Text = "บาท"
		Me.Label251.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label251.BackColor = System.Drawing.Color.Transparent
		Me.Label251.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label251.Location = New System.Drawing.Point(329, 179)
		Me.Label251.Name = "Label251"
		Me.Label251.Size = New System.Drawing.Size(48, 24)
		Me.Label251.TabIndex = 63
		Me.Label251.Text = "บาท"
		Me.Label252.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label252.BackColor = System.Drawing.Color.Transparent
		Me.Label252.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label252.Location = New System.Drawing.Point(329, 147)
		Me.Label252.Name = "Label252"
		Me.Label252.Size = New System.Drawing.Size(48, 24)
		Me.Label252.TabIndex = 62
		Me.Label252.Text = "บาท"
		Me.Label253.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label253.BackColor = System.Drawing.Color.Transparent
		Me.Label253.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label253.Location = New System.Drawing.Point(329, 116)
		Me.Label253.Name = "Label253"
		Me.Label253.Size = New System.Drawing.Size(48, 24)
		Me.Label253.TabIndex = 61
		Me.Label253.Text = "บาท"
		Me.txtTPI3.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTPI3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTPI3.Location = New System.Drawing.Point(249, 116)
		Me.txtTPI3.Name = "txtTPI3"
		Me.txtTPI3.Size = New System.Drawing.Size(72, 22)
		Me.txtTPI3.TabIndex = 60
		Me.txtTPI3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTPI2.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTPI2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTPI2.Location = New System.Drawing.Point(249, 86)
		Me.txtTPI2.Name = "txtTPI2"
		Me.txtTPI2.Size = New System.Drawing.Size(72, 22)
		Me.txtTPI2.TabIndex = 59
		Me.txtTPI2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTPI4.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTPI4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTPI4.Location = New System.Drawing.Point(249, 147)
		Me.txtTPI4.Name = "txtTPI4"
		Me.txtTPI4.Size = New System.Drawing.Size(72, 22)
		Me.txtTPI4.TabIndex = 58
		Me.txtTPI4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTPI5.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTPI5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTPI5.Location = New System.Drawing.Point(249, 179)
		Me.txtTPI5.Name = "txtTPI5"
		Me.txtTPI5.Size = New System.Drawing.Size(72, 22)
		Me.txtTPI5.TabIndex = 57
		Me.txtTPI5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTPI1.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtTPI1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtTPI1.Location = New System.Drawing.Point(249, 56)
		Me.txtTPI1.Name = "txtTPI1"
		Me.txtTPI1.Size = New System.Drawing.Size(72, 22)
		Me.txtTPI1.TabIndex = 56
		Me.txtTPI1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label254.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label254.BackColor = System.Drawing.Color.Transparent
		Me.Label254.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label254.Location = New System.Drawing.Point(329, 56)
		Me.Label254.Name = "Label254"
		Me.Label254.Size = New System.Drawing.Size(48, 24)
		Me.Label254.TabIndex = 55
		Me.Label254.Text = "บาท"
		Me.Label255.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label255.BackColor = System.Drawing.Color.Transparent
		Me.Label255.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label255.Location = New System.Drawing.Point(185, 86)
		Me.Label255.Name = "Label255"
		Me.Label255.Size = New System.Drawing.Size(48, 24)
		Me.Label255.TabIndex = 54
		Me.Label255.Text = "บาท"
		Me.Label256.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label256.BackColor = System.Drawing.Color.Transparent
		Me.Label256.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label256.Location = New System.Drawing.Point(185, 179)
		Me.Label256.Name = "Label256"
		Me.Label256.Size = New System.Drawing.Size(48, 24)
		Me.Label256.TabIndex = 53
		Me.Label256.Text = "บาท"
		Me.Label257.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label257.BackColor = System.Drawing.Color.Transparent
		Me.Label257.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label257.Location = New System.Drawing.Point(185, 147)
		Me.Label257.Name = "Label257"
		Me.Label257.Size = New System.Drawing.Size(48, 24)
		Me.Label257.TabIndex = 52
		Me.Label257.Text = "บาท"
		Me.Label258.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Label258.BackColor = System.Drawing.Color.Transparent
		Me.Label258.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.Label258.Location = New System.Drawing.Point(185, 116)
		Me.Label258.Name = "Label258"
		Me.Label258.Size = New System.Drawing.Size(48, 24)
		Me.Label258.TabIndex = 51
		Me.Label258.Text = "บาท"
		Me.txtFPI3.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFPI3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFPI3.Location = New System.Drawing.Point(105, 116)
		Me.txtFPI3.Name = "txtFPI3"
		Me.txtFPI3.Size = New System.Drawing.Size(72, 22)
		Me.txtFPI3.TabIndex = 50
		Me.txtFPI3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFPI2.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFPI2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFPI2.Location = New System.Drawing.Point(105, 86)
		Me.txtFPI2.Name = "txtFPI2"
		Me.txtFPI2.Size = New System.Drawing.Size(72, 22)
		Me.txtFPI2.TabIndex = 49
		Me.txtFPI2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtFPI4.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.txtFPI4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
		Me.txtFPI4.Location = New System.Drawing.Point(105, 147)
		Me.txtFPI4.Name = "txtFPI4"
		End Sub

    End Class
