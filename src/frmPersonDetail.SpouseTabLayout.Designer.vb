Partial Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetail))
        Dim GridEXLayout163 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        '
        'Label145
        '
        Me.Label145.TabIndex = 157
        Me.Label145.Text = "เบี้ยประกันทั้งปี"
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(289, 33)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(112, 13)
        Me.Label157.TabIndex = 155
        Me.Label157.Text = "การคำนวณภาษีคู่สมรส"
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(289, 14)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(118, 13)
        Me.Label158.TabIndex = 153
        Me.Label158.Text = "สถานะการทำงานคู่สมรส"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 185)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(137, 13)
        Me.Label21.TabIndex = 168
        Me.Label21.Text = "เงินกองทุนสงเคราะห์เอกชน"
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(12, 206)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(95, 13)
        Me.Label149.TabIndex = 163
        Me.Label149.Text = "ยอดเงินบริจาคทั้งปี"
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.txtCarRepair)
        Me.GroupBox26.Controls.Add(Me.Label70)
        Me.GroupBox26.Controls.Add(Me.Label60)
        Me.GroupBox26.Controls.Add(Me.txtHomeRepair)
        Me.GroupBox26.Controls.Add(Me.Label72)
        Me.GroupBox26.Location = New System.Drawing.Point(5, 277)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(289, 79)
        Me.GroupBox26.TabIndex = 291
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "มาตรการฟื้นฟูผู้ได้รับผบกระทบจากอุทกภัย"
        Me.GroupBox26.Visible = False
        '
        'txtCarRepair
        '
        Me.txtCarRepair.Location = New System.Drawing.Point(203, 38)
        Me.txtCarRepair.Name = "txtCarRepair"
        Me.txtCarRepair.Size = New System.Drawing.Size(73, 20)
        Me.txtCarRepair.TabIndex = 290
        '
        'Label70
        '
        Me.Label70.ForeColor = System.Drawing.Color.Red
        Me.Label70.Location = New System.Drawing.Point(1, 61)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(289, 18)
        Me.Label70.TabIndex = 289
        Me.Label70.Text = "ต้องเป็นพื้นที่ที่ทางราชการประกาศให้เป็นเขตภัยพิบัติเท่านั้น"
        '
        'Label60
        '
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.Location = New System.Drawing.Point(3, 40)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(199, 20)
        Me.Label60.TabIndex = 291
        Me.Label60.Text = "กรณีค่าซ่อมรถ (ตามจริงไม่เกิน 30,000)"
        '
        'txtHomeRepair
        '
        Me.txtHomeRepair.Location = New System.Drawing.Point(203, 16)
        Me.txtHomeRepair.Name = "txtHomeRepair"
        Me.txtHomeRepair.Size = New System.Drawing.Size(73, 20)
        Me.txtHomeRepair.TabIndex = 262
        '
        'Label72
        '
        Me.Label72.ForeColor = System.Drawing.Color.Black
        Me.Label72.Location = New System.Drawing.Point(3, 19)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(213, 20)
        Me.Label72.TabIndex = 289
        Me.Label72.Text = "กรณีค่าซ่อมบ้าน (ตามจริงไม่เกิน 100,000)"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage6.Controls.Add(Me.XpGradientPanel5)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(585, 371)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "ค่าลดหย่อน รายได้คู่สมรส"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'XpGradientPanel5
        '
        Me.XpGradientPanel5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel5.Controls.Add(Me.GroupBox8)
        Me.XpGradientPanel5.Controls.Add(Me.GroupBox17)
        Me.XpGradientPanel5.Controls.Add(Me.GroupBox23)
        Me.XpGradientPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel5.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel5.Location = New System.Drawing.Point(3, 3)
        Me.XpGradientPanel5.Name = "XpGradientPanel5"
        Me.XpGradientPanel5.Size = New System.Drawing.Size(579, 365)
        Me.XpGradientPanel5.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel5.TabIndex = 300
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.Label153)
        Me.GroupBox8.Controls.Add(Me.txtSPPF)
        Me.GroupBox8.Controls.Add(Me.Label154)
        Me.GroupBox8.Controls.Add(Me.txtSPTax)
        Me.GroupBox8.Controls.Add(Me.Label159)
        Me.GroupBox8.Controls.Add(Me.txtSPSSF)
        Me.GroupBox8.Controls.Add(Me.Label160)
        Me.GroupBox8.Controls.Add(Me.txtSPTotalIncome)
        Me.GroupBox8.Location = New System.Drawing.Point(452, 129)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(122, 227)
        Me.GroupBox8.TabIndex = 298
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "รายได้สะสมคู่สมรส"
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(14, 160)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(96, 13)
        Me.Label153.TabIndex = 175
        Me.Label153.Text = "กองทุนสำรองฯ ทั้งปี"
        '
        'txtSPPF
        '
        Me.txtSPPF.Location = New System.Drawing.Point(14, 176)
        Me.txtSPPF.Name = "txtSPPF"
        Me.txtSPPF.Size = New System.Drawing.Size(96, 20)
        Me.txtSPPF.TabIndex = 174
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(14, 120)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(46, 13)
        Me.Label154.TabIndex = 173
        Me.Label154.Text = "ภาษีทั้งปี"
        '
        'txtSPTax
        '
        Me.txtSPTax.Location = New System.Drawing.Point(14, 136)
        Me.txtSPTax.Name = "txtSPTax"
        Me.txtSPTax.Size = New System.Drawing.Size(96, 20)
        Me.txtSPTax.TabIndex = 172
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(14, 80)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(49, 13)
        Me.Label159.TabIndex = 171
        Me.Label159.Text = "ปกส.ทั้งปี"
        '
        'txtSPSSF
        '
        Me.txtSPSSF.Location = New System.Drawing.Point(14, 96)
        Me.txtSPSSF.Name = "txtSPSSF"
        Me.txtSPSSF.Size = New System.Drawing.Size(96, 20)
        Me.txtSPSSF.TabIndex = 170
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(14, 40)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(91, 13)
        Me.Label160.TabIndex = 169
        Me.Label160.Text = "รายได้รวมคิดภาษี"
        Me.Label160.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSPTotalIncome
        '
        Me.txtSPTotalIncome.Location = New System.Drawing.Point(14, 56)
        Me.txtSPTotalIncome.Name = "txtSPTotalIncome"
        Me.txtSPTotalIncome.Size = New System.Drawing.Size(96, 20)
        Me.txtSPTotalIncome.TabIndex = 168
        '
        'GroupBox17
        '
        Me.GroupBox17.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox17.Controls.Add(Me.txtInsAmtFSW)
        Me.GroupBox17.Controls.Add(Me.txtHomeSp)
        Me.GroupBox17.Controls.Add(Me.Label52)
        Me.GroupBox17.Controls.Add(Me.txtSPSport)
        Me.GroupBox17.Controls.Add(Me.Label50)
        Me.GroupBox17.Controls.Add(Me.txtInsAmtMSW)
        Me.GroupBox17.Controls.Add(Me.chkInsMSW)
        Me.GroupBox17.Controls.Add(Me.chkInsFSW)
        Me.GroupBox17.Controls.Add(Me.chkOVR65SW)
        Me.GroupBox17.Controls.Add(Me.txtSPMather)
        Me.GroupBox17.Controls.Add(Me.txtSPFather)
        Me.GroupBox17.Controls.Add(Me.chkSPMather)
        Me.GroupBox17.Controls.Add(Me.chkSPFather)
        Me.GroupBox17.Controls.Add(Me.Label79)
        Me.GroupBox17.Controls.Add(Me.txtSPRMF)
        Me.GroupBox17.Controls.Add(Me.Label75)
        Me.GroupBox17.Controls.Add(Me.txtSPLTF)
        Me.GroupBox17.Controls.Add(Me.Label8)
        Me.GroupBox17.Controls.Add(Me.txtSPStudy)
        Me.GroupBox17.Controls.Add(Me.Label9)
        Me.GroupBox17.Controls.Add(Me.Label10)
        Me.GroupBox17.Controls.Add(Me.txtSPDonate)
        Me.GroupBox17.Controls.Add(Me.Label11)
        Me.GroupBox17.Controls.Add(Me.txtSPInterest)
        Me.GroupBox17.Controls.Add(Me.Label12)
        Me.GroupBox17.Controls.Add(Me.txtSPComfort)
        Me.GroupBox17.Controls.Add(Me.Label13)
        Me.GroupBox17.Controls.Add(Me.txtSPCollect)
        Me.GroupBox17.Controls.Add(Me.Label14)
        Me.GroupBox17.Controls.Add(Me.txtSPInsure)
        Me.GroupBox17.Enabled = False
        Me.GroupBox17.Location = New System.Drawing.Point(1, 1)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(446, 360)
        Me.GroupBox17.TabIndex = 4
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "ค่าลดหย่อนคู่สมรส"
        '
        'txtInsAmtFSW
        '
        Me.txtInsAmtFSW.Location = New System.Drawing.Point(120, 298)
        Me.txtInsAmtFSW.Name = "txtInsAmtFSW"
        Me.txtInsAmtFSW.Size = New System.Drawing.Size(101, 20)
        Me.txtInsAmtFSW.TabIndex = 272
        '
        'txtHomeSp
        '
        Me.txtHomeSp.Location = New System.Drawing.Point(267, 133)
        Me.txtHomeSp.Name = "txtHomeSp"
        Me.txtHomeSp.Size = New System.Drawing.Size(120, 20)
        Me.txtHomeSp.TabIndex = 278
        Me.txtHomeSp.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(21, 136)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(174, 13)
        Me.Label52.TabIndex = 277
        Me.Label52.Text = "ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย"
        Me.Label52.Visible = False
        '
        'txtSPSport
        '
        Me.txtSPSport.Location = New System.Drawing.Point(267, 222)
        Me.txtSPSport.Name = "txtSPSport"
        Me.txtSPSport.Size = New System.Drawing.Size(120, 20)
        Me.txtSPSport.TabIndex = 276
        Me.txtSPSport.Visible = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(21, 225)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(167, 13)
        Me.Label50.TabIndex = 275
        Me.Label50.Text = "เงินสนับสนุนเพื่อการกีฬา(จ่ายจริง)"
        Me.Label50.Visible = False
        '
        'txtInsAmtMSW
        '
        Me.txtInsAmtMSW.Location = New System.Drawing.Point(348, 298)
        Me.txtInsAmtMSW.Name = "txtInsAmtMSW"
        Me.txtInsAmtMSW.Size = New System.Drawing.Size(89, 20)
        Me.txtInsAmtMSW.TabIndex = 274
        '
        'chkInsMSW
        '
        Me.chkInsMSW.Location = New System.Drawing.Point(227, 302)
        Me.chkInsMSW.Name = "chkInsMSW"
        Me.chkInsMSW.Size = New System.Drawing.Size(136, 16)
        Me.chkInsMSW.TabIndex = 273
        Me.chkInsMSW.Text = "ค่าเบี้ยประกัน มารดา"
        '
        'chkInsFSW
        '
        Me.chkInsFSW.Location = New System.Drawing.Point(9, 305)
        Me.chkInsFSW.Name = "chkInsFSW"
        Me.chkInsFSW.Size = New System.Drawing.Size(136, 16)
        Me.chkInsFSW.TabIndex = 271
        Me.chkInsFSW.Text = "ค่าเบี้ยประกัน บิดา"
        '
        'chkOVR65SW
        '
        Me.chkOVR65SW.Location = New System.Drawing.Point(9, 325)
        Me.chkOVR65SW.Name = "chkOVR65SW"
        Me.chkOVR65SW.Size = New System.Drawing.Size(224, 29)
        Me.chkOVR65SW.TabIndex = 269
        Me.chkOVR65SW.Text = "คู่สมรส อายุ 65 ปีขึ้น ได้รับยกเว้นเงินได้"
        '
        'txtSPMather
        '
        Me.txtSPMather.Location = New System.Drawing.Point(348, 275)
        Me.txtSPMather.Name = "txtSPMather"
        Me.txtSPMather.Size = New System.Drawing.Size(89, 20)
        Me.txtSPMather.TabIndex = 268
        '
        'txtSPFather
        '
        Me.txtSPFather.Location = New System.Drawing.Point(120, 275)
        Me.txtSPFather.Name = "txtSPFather"
        Me.txtSPFather.Size = New System.Drawing.Size(101, 20)
        Me.txtSPFather.TabIndex = 267
        '
        'chkSPMather
        '
        Me.chkSPMather.Location = New System.Drawing.Point(227, 279)
        Me.chkSPMather.Name = "chkSPMather"
        Me.chkSPMather.Size = New System.Drawing.Size(56, 16)
        Me.chkSPMather.TabIndex = 266
        Me.chkSPMather.Text = "มารดา"
        '
        'chkSPFather
        '
        Me.chkSPFather.Location = New System.Drawing.Point(9, 283)
        Me.chkSPFather.Name = "chkSPFather"
        Me.chkSPFather.Size = New System.Drawing.Size(48, 16)
        Me.chkSPFather.TabIndex = 265
        Me.chkSPFather.Text = "บิดา"
        '
        'Label79
        '
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label79.Location = New System.Drawing.Point(6, 249)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(215, 20)
        Me.Label79.TabIndex = 264
        Me.Label79.Text = "เลขที่บัตรประชาชน(กรณีอุปการะบิดามารดา)"
        '
        'txtSPRMF
        '
        Me.txtSPRMF.Location = New System.Drawing.Point(267, 155)
        Me.txtSPRMF.Name = "txtSPRMF"
        Me.txtSPRMF.Size = New System.Drawing.Size(120, 20)
        Me.txtSPRMF.TabIndex = 255
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(21, 158)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(168, 13)
        Me.Label75.TabIndex = 254
        Me.Label75.Text = "หน่วยลงทุนเพื่อการเลี้ยงชีพ (RMF)"
        '
        'txtSPLTF
        '
        Me.txtSPLTF.Location = New System.Drawing.Point(267, 178)
        Me.txtSPLTF.Name = "txtSPLTF"
        Me.txtSPLTF.Size = New System.Drawing.Size(120, 20)
        Me.txtSPLTF.TabIndex = 191
        Me.txtSPLTF.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(21, 181)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(143, 13)
        Me.Label8.TabIndex = 190
        Me.Label8.Text = "กองทุนรวมหุ้นระยะยาว (LTF)"
        Me.Label8.Visible = False
        '
        'txtSPStudy
        '
        Me.txtSPStudy.Location = New System.Drawing.Point(267, 200)
        Me.txtSPStudy.Name = "txtSPStudy"
        Me.txtSPStudy.Size = New System.Drawing.Size(120, 20)
        Me.txtSPStudy.TabIndex = 189
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(21, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 13)
        Me.Label9.TabIndex = 188
        Me.Label9.Text = "เงินกองทุนสงเคราะห์เอกชน"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(108, 13)
        Me.Label10.TabIndex = 187
        Me.Label10.Text = "เงินสะสม กบข.ไม่เกิน"
        '
        'txtSPDonate
        '
        Me.txtSPDonate.Location = New System.Drawing.Point(267, 62)
        Me.txtSPDonate.Name = "txtSPDonate"
        Me.txtSPDonate.Size = New System.Drawing.Size(120, 20)
        Me.txtSPDonate.TabIndex = 186
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 203)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(183, 13)
        Me.Label11.TabIndex = 185
        Me.Label11.Text = "เงินสนับสนุนเพื่อการศึกษา / การกีฬา"
        '
        'txtSPInterest
        '
        Me.txtSPInterest.Location = New System.Drawing.Point(267, 109)
        Me.txtSPInterest.Name = "txtSPInterest"
        Me.txtSPInterest.Size = New System.Drawing.Size(120, 20)
        Me.txtSPInterest.TabIndex = 184
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 69)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(95, 13)
        Me.Label12.TabIndex = 183
        Me.Label12.Text = "ยอดเงินบริจาคทั้งปี"
        '
        'txtSPComfort
        '
        Me.txtSPComfort.Location = New System.Drawing.Point(267, 38)
        Me.txtSPComfort.Name = "txtSPComfort"
        Me.txtSPComfort.Size = New System.Drawing.Size(120, 20)
        Me.txtSPComfort.TabIndex = 182
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 116)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 13)
        Me.Label13.TabIndex = 181
        Me.Label13.Text = "ดอกเบี้ยเงินกู้ที่อยู่อาศัยทั้งปี"
        '
        'txtSPCollect
        '
        Me.txtSPCollect.Location = New System.Drawing.Point(267, 15)
        Me.txtSPCollect.Name = "txtSPCollect"
        Me.txtSPCollect.Size = New System.Drawing.Size(120, 20)
        Me.txtSPCollect.TabIndex = 180
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(21, 93)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(78, 13)
        Me.Label14.TabIndex = 179
        Me.Label14.Text = "เบี้ยประกันทั้งปี"
        '
        'txtSPInsure
        '
        Me.txtSPInsure.Location = New System.Drawing.Point(267, 86)
        Me.txtSPInsure.Name = "txtSPInsure"
        Me.txtSPInsure.Size = New System.Drawing.Size(120, 20)
        Me.txtSPInsure.TabIndex = 178
        '
        'GroupBox23
        '
        Me.GroupBox23.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox23.Controls.Add(Me.txtIdentitySW)
        Me.GroupBox23.Controls.Add(Me.Label45)
        Me.GroupBox23.Controls.Add(Me.txtLNameSW)
        Me.GroupBox23.Controls.Add(Me.txtFNameSW)
        Me.GroupBox23.Controls.Add(Me.Label44)
        Me.GroupBox23.Controls.Add(Me.Label56)
        Me.GroupBox23.Location = New System.Drawing.Point(452, 2)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(122, 123)
        Me.GroupBox23.TabIndex = 299
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "ข้อมูลคู่สมรส"
        '
        'txtIdentitySW
        '
        Me.txtIdentitySW.Location = New System.Drawing.Point(8, 96)
        Me.txtIdentitySW.Name = "txtIdentitySW"
        Me.txtIdentitySW.Size = New System.Drawing.Size(96, 20)
        Me.txtIdentitySW.TabIndex = 191
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(8, 80)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(96, 16)
        Me.Label45.TabIndex = 190
        Me.Label45.Text = "เลขที่บัตรประชาชน"
        '
        'txtLNameSW
        '
        Me.txtLNameSW.Location = New System.Drawing.Point(36, 48)
        Me.txtLNameSW.Name = "txtLNameSW"
        Me.txtLNameSW.Size = New System.Drawing.Size(82, 20)
        Me.txtLNameSW.TabIndex = 189
        '
        'txtFNameSW
        '
        Me.txtFNameSW.Location = New System.Drawing.Point(36, 24)
        Me.txtFNameSW.Name = "txtFNameSW"
        Me.txtFNameSW.Size = New System.Drawing.Size(82, 20)
        Me.txtFNameSW.TabIndex = 187
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(3, 28)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(24, 16)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "ชื่อ"
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(3, 51)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(33, 17)
        Me.Label56.TabIndex = 192
        Me.Label56.Text = "สกุล"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.XpGradientPanel8)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(585, 371)
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = "ค่าลดหย่อนเฉพาะปี"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'XpGradientPanel8
        '
        Me.XpGradientPanel8.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel8.Controls.Add(Me.gbfes)
        Me.XpGradientPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel8.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel8.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel8.Name = "XpGradientPanel8"
        Me.XpGradientPanel8.Size = New System.Drawing.Size(585, 371)
        Me.XpGradientPanel8.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel8.TabIndex = 301
        '
        'gbfes
        '
        Me.gbfes.BackColor = System.Drawing.Color.Transparent
        Me.gbfes.Controls.Add(Me.txtShopping)
        Me.gbfes.Controls.Add(Me.LblShopping)
        Me.gbfes.Controls.Add(Me.txtfes_2)
        Me.gbfes.Controls.Add(Me.Lblfes3)
        Me.gbfes.Controls.Add(Me.txtfes_1)
        Me.gbfes.Controls.Add(Me.Lblfes2)
        Me.gbfes.Controls.Add(Me.txtfes)
        Me.gbfes.Controls.Add(Me.LblFes1)
        Me.gbfes.Location = New System.Drawing.Point(9, 10)
        Me.gbfes.Name = "gbfes"
        Me.gbfes.Size = New System.Drawing.Size(551, 167)
        Me.gbfes.TabIndex = 306
        Me.gbfes.TabStop = False
        '
        'txtShopping
        '
        Me.txtShopping.Location = New System.Drawing.Point(216, 133)
        Me.txtShopping.Name = "txtShopping"
        Me.txtShopping.Size = New System.Drawing.Size(98, 20)
        Me.txtShopping.TabIndex = 308
        Me.txtShopping.Visible = False
        '
        'LblShopping
        '
        Me.LblShopping.Location = New System.Drawing.Point(25, 132)
        Me.LblShopping.Name = "LblShopping"
        Me.LblShopping.Size = New System.Drawing.Size(171, 26)
        Me.LblShopping.TabIndex = 307
        Me.LblShopping.Text = "ค่าซื้อสินค้าหรือบริการในประเทศ"
        Me.LblShopping.Visible = False
        '
        'txtfes_2
        '
        Me.txtfes_2.Location = New System.Drawing.Point(216, 95)
        Me.txtfes_2.Name = "txtfes_2"
        Me.txtfes_2.Size = New System.Drawing.Size(98, 20)
        Me.txtfes_2.TabIndex = 306
        '
        'Lblfes3
        '
        Me.Lblfes3.Location = New System.Drawing.Point(26, 92)
        Me.Lblfes3.Name = "Lblfes3"
        Me.Lblfes3.Size = New System.Drawing.Size(171, 26)
        Me.Lblfes3.TabIndex = 305
        Me.Lblfes3.Text = "หนังสือ หนังสือที่อยู่ในรูปของข้อมูล"
        '
        'txtfes_1
        '
        Me.txtfes_1.Location = New System.Drawing.Point(216, 59)
        Me.txtfes_1.Name = "txtfes_1"
        Me.txtfes_1.Size = New System.Drawing.Size(98, 20)
        Me.txtfes_1.TabIndex = 304
        '
        'Lblfes2
        '
        Me.Lblfes2.Location = New System.Drawing.Point(27, 57)
        Me.Lblfes2.Name = "Lblfes2"
        Me.Lblfes2.Size = New System.Drawing.Size(171, 26)
        Me.Lblfes2.TabIndex = 303
        Me.Lblfes2.Text = "สินค้า OTOP"
        '
        'txtfes
        '
        Me.txtfes.Location = New System.Drawing.Point(216, 22)
        Me.txtfes.Name = "txtfes"
        Me.txtfes.Size = New System.Drawing.Size(98, 20)
        Me.txtfes.TabIndex = 302
        '
        'LblFes1
        '
        Me.LblFes1.Location = New System.Drawing.Point(26, 18)
        Me.LblFes1.Name = "LblFes1"
        Me.LblFes1.Size = New System.Drawing.Size(171, 26)
        Me.LblFes1.TabIndex = 301
        Me.LblFes1.Text = "ยางล้อรถยนต์ หรือรถจักรยานยนต์"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage4.Controls.Add(Me.XpGradientPanel6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(616, 423)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "เงินเดือนรวม"
        '
        'XpGradientPanel6
        '
        Me.XpGradientPanel6.Controls.Add(Me.GroupBox24)
        Me.XpGradientPanel6.Controls.Add(Me.CheckBox1)
        Me.XpGradientPanel6.Controls.Add(Me.GroupBox25)
        Me.XpGradientPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel6.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel6.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel6.Name = "XpGradientPanel6"
        Me.XpGradientPanel6.Size = New System.Drawing.Size(616, 423)
        Me.XpGradientPanel6.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel6.TabIndex = 340
        '
        'GroupBox24
        '
        Me.GroupBox24.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox24.Controls.Add(Me.Label46)
        Me.GroupBox24.Controls.Add(Me.txtSalary2)
        Me.GroupBox24.Controls.Add(Me.Label47)
        Me.GroupBox24.Controls.Add(Me.Label48)
        Me.GroupBox24.Controls.Add(Me.txtTotalSalary)
        Me.GroupBox24.Controls.Add(Me.Label49)
        Me.GroupBox24.Enabled = False
        Me.GroupBox24.Location = New System.Drawing.Point(18, 20)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(584, 40)
        Me.GroupBox24.TabIndex = 337
        Me.GroupBox24.TabStop = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(224, 16)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(26, 13)
        Me.Label46.TabIndex = 255
        Me.Label46.Text = "บาท"
        '
        'txtSalary2
        '
        Me.txtSalary2.Location = New System.Drawing.Point(112, 12)
        Me.txtSalary2.Name = "txtSalary2"
        Me.txtSalary2.Size = New System.Drawing.Size(96, 20)
        Me.txtSalary2.TabIndex = 254
        '
        'Label47
        '
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Location = New System.Drawing.Point(16, 16)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(110, 16)
        Me.Label47.TabIndex = 253
        Me.Label47.Text = "อัตราเงินเดือน"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(512, 16)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(26, 13)
        Me.Label48.TabIndex = 341
        Me.Label48.Text = "บาท"
        '
        'txtTotalSalary
        '
        Me.txtTotalSalary.Location = New System.Drawing.Point(400, 12)
        Me.txtTotalSalary.Name = "txtTotalSalary"
        Me.txtTotalSalary.Size = New System.Drawing.Size(96, 20)
        Me.txtTotalSalary.TabIndex = 340
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(312, 16)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(80, 16)
        Me.Label49.TabIndex = 339
        Me.Label49.Text = "เงินเดือนรวม"
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Location = New System.Drawing.Point(37, 59)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(231, 24)
        Me.CheckBox1.TabIndex = 339
        Me.CheckBox1.Text = "ไม่แสดงข้อมูลวันทำงานบน SlipOnline"
        Me.CheckBox1.UseVisualStyleBackColor = False
        Me.CheckBox1.Visible = False
        '
        'GroupBox25
        '
        Me.GroupBox25.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox25.Controls.Add(Me.GridFix)
        Me.GroupBox25.Enabled = False
        Me.GroupBox25.Location = New System.Drawing.Point(18, 77)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(584, 327)
        Me.GroupBox25.TabIndex = 338
        Me.GroupBox25.TabStop = False
        '
        'GridFix
        '
        Me.GridFix.AlternatingColors = True
        Me.GridFix.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridFix.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout163.LayoutString = resources.GetString("GridEXLayout163.LayoutString")
        Me.GridFix.DesignTimeLayout = GridEXLayout163
        Me.GridFix.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridFix.Enabled = False
        Me.GridFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridFix.GroupByBoxVisible = False
        Me.GridFix.Location = New System.Drawing.Point(21, 16)
        Me.GridFix.Name = "GridFix"
        Me.GridFix.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridFix.Size = New System.Drawing.Size(544, 304)
        Me.GridFix.TabIndex = 16
        '
        'XpGradientPanel7
        '
        Me.XpGradientPanel7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel7.Controls.Add(Me.GroupBox31)
        Me.XpGradientPanel7.Controls.Add(Me.GroupBox32)
        Me.XpGradientPanel7.Controls.Add(Me.GroupBox33)
        Me.XpGradientPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel7.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel7.Location = New System.Drawing.Point(3, 3)
        Me.XpGradientPanel7.Name = "XpGradientPanel7"
        Me.XpGradientPanel7.Size = New System.Drawing.Size(579, 365)
        Me.XpGradientPanel7.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel7.TabIndex = 300
        '
        'GroupBox31
        '
        Me.GroupBox31.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox31.Controls.Add(Me.Label88)
        Me.GroupBox31.Controls.Add(Me.TextBox3)
        Me.GroupBox31.Controls.Add(Me.Label89)
        Me.GroupBox31.Controls.Add(Me.TextBox4)
        Me.GroupBox31.Controls.Add(Me.Label90)
        Me.GroupBox31.Controls.Add(Me.TextBox5)
        Me.GroupBox31.Controls.Add(Me.Label91)
        Me.GroupBox31.Controls.Add(Me.TextBox6)
        Me.GroupBox31.Location = New System.Drawing.Point(452, 129)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(122, 227)
        Me.GroupBox31.TabIndex = 298
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "รายได้สะสมคู่สมรส"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(14, 160)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(96, 13)
        Me.Label88.TabIndex = 175
        Me.Label88.Text = "กองทุนสำรองฯ ทั้งปี"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(14, 176)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(96, 20)
        Me.TextBox3.TabIndex = 174
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(14, 120)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(46, 13)
        Me.Label89.TabIndex = 173
        Me.Label89.Text = "ภาษีทั้งปี"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(14, 136)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(96, 20)
        Me.TextBox4.TabIndex = 172
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(14, 80)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(49, 13)
        Me.Label90.TabIndex = 171
        Me.Label90.Text = "ปกส.ทั้งปี"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(14, 96)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(96, 20)
        Me.TextBox5.TabIndex = 170
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(14, 40)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(91, 13)
        Me.Label91.TabIndex = 169
        Me.Label91.Text = "รายได้รวมคิดภาษี"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(14, 56)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(96, 20)
        Me.TextBox6.TabIndex = 168
        '
        'GroupBox32
        '
        Me.GroupBox32.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox32.Controls.Add(Me.TextBox7)
        Me.GroupBox32.Controls.Add(Me.TextBox8)
        Me.GroupBox32.Controls.Add(Me.Label92)
        Me.GroupBox32.Controls.Add(Me.TextBox9)
        Me.GroupBox32.Controls.Add(Me.Label93)
        Me.GroupBox32.Controls.Add(Me.TextBox10)
        Me.GroupBox32.Controls.Add(Me.CheckBox2)
        Me.GroupBox32.Controls.Add(Me.CheckBox3)
        Me.GroupBox32.Controls.Add(Me.CheckBox4)
        Me.GroupBox32.Controls.Add(Me.TextBox11)
        Me.GroupBox32.Controls.Add(Me.TextBox12)
        Me.GroupBox32.Controls.Add(Me.CheckBox5)
        Me.GroupBox32.Controls.Add(Me.CheckBox6)
        Me.GroupBox32.Controls.Add(Me.Label94)
        Me.GroupBox32.Controls.Add(Me.TextBox15)
        Me.GroupBox32.Controls.Add(Me.Label95)
        Me.GroupBox32.Controls.Add(Me.TextBox17)
        Me.GroupBox32.Controls.Add(Me.Label96)
        Me.GroupBox32.Controls.Add(Me.TextBox18)
        Me.GroupBox32.Controls.Add(Me.Label97)
        Me.GroupBox32.Controls.Add(Me.Label98)
        Me.GroupBox32.Controls.Add(Me.TextBox19)
        Me.GroupBox32.Controls.Add(Me.Label99)
        Me.GroupBox32.Controls.Add(Me.TextBox20)
        Me.GroupBox32.Controls.Add(Me.Label100)
        Me.GroupBox32.Controls.Add(Me.TextBox21)
        Me.GroupBox32.Controls.Add(Me.Label107)
        Me.GroupBox32.Controls.Add(Me.TextBox22)
        Me.GroupBox32.Controls.Add(Me.Label108)
        Me.GroupBox32.Controls.Add(Me.TextBox23)
        Me.GroupBox32.Enabled = False
        Me.GroupBox32.Location = New System.Drawing.Point(1, 1)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(446, 360)
        Me.GroupBox32.TabIndex = 4
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "ค่าลดหย่อนคู่สมรส"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(120, 298)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(101, 20)
        Me.TextBox7.TabIndex = 272
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(267, 133)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(120, 20)
        Me.TextBox8.TabIndex = 278
        Me.TextBox8.Visible = False
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(21, 136)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(174, 13)
        Me.Label92.TabIndex = 277
        Me.Label92.Text = "ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย"
        Me.Label92.Visible = False
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(267, 222)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(120, 20)
        Me.TextBox9.TabIndex = 276
        Me.TextBox9.Visible = False
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(21, 225)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(167, 13)
        Me.Label93.TabIndex = 275
        Me.Label93.Text = "เงินสนับสนุนเพื่อการกีฬา(จ่ายจริง)"
        Me.Label93.Visible = False
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(348, 298)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(89, 20)
        Me.TextBox10.TabIndex = 274
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(227, 302)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(136, 16)
        Me.CheckBox2.TabIndex = 273
        Me.CheckBox2.Text = "ค่าเบี้ยประกัน มารดา"
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(9, 305)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(136, 16)
        Me.CheckBox3.TabIndex = 271
        Me.CheckBox3.Text = "ค่าเบี้ยประกัน บิดา"
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(9, 325)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(224, 29)
        Me.CheckBox4.TabIndex = 269
        Me.CheckBox4.Text = "คู่สมรส อายุ 65 ปีขึ้น ได้รับยกเว้นเงินได้"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(348, 275)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(89, 20)
        Me.TextBox11.TabIndex = 268
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(120, 275)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(101, 20)
        Me.TextBox12.TabIndex = 267
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(227, 279)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(56, 16)
        Me.CheckBox5.TabIndex = 266
        Me.CheckBox5.Text = "มารดา"
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(9, 283)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox6.TabIndex = 265
        Me.CheckBox6.Text = "บิดา"
        '
        'Label94
        '
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label94.Location = New System.Drawing.Point(6, 249)
        Me.Label94.Name = "Label94"
    End Sub

End Class
