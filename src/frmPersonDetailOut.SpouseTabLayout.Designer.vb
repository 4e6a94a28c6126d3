Partial Class frmPersonDetailOut
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetailOut))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Label58.AutoSize = True
        Label58.Location = New System.Drawing.Point(10, 237)
        Label58.Name = "Label58"
        Label58.Size = New System.Drawing.Size(158, 13)
        Label58.TabIndex = 278
        Label58.Text = "อุปการะคนพิการ หรือ ทุพพลภาพ"
        Label51.AutoSize = True
        Label51.Location = New System.Drawing.Point(10, 149)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(174, 13)
        Label51.TabIndex = 273
        Label51.Text = "ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย"
        Label51.Visible = False
        Label8.AutoSize = True
        Label8.Location = New System.Drawing.Point(10, 238)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(167, 13)
        Label8.TabIndex = 271
        Label8.Text = "เงินสนับสนุนเพื่อการกีฬา(จ่ายจริง)"
        Label8.Visible = False
        Label77.AutoSize = True
        Label77.Location = New System.Drawing.Point(10, 215)
        Label77.Name = "Label77"
        Label77.Size = New System.Drawing.Size(177, 13)
        Label77.TabIndex = 258
        Label77.Text = "เงินสนับสนุนเพื่อการศึกษา/การกีฬา"
        Label76.AutoSize = True
        Label76.Location = New System.Drawing.Point(10, 172)
        Label76.Name = "Label76"
        Label76.Size = New System.Drawing.Size(168, 13)
        Label76.TabIndex = 256
        Label76.Text = "หน่วยลงทุนเพื่อการเลี้ยงชีพ (RMF)"
        Label22.AutoSize = True
        Label22.Location = New System.Drawing.Point(10, 194)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(143, 13)
        Label22.TabIndex = 170
        Label22.Text = "กองทุนรวมหุ้นระยะยาว (LTF)"
        Label22.Visible = False
        Label20.AutoSize = True
        Label20.Location = New System.Drawing.Point(10, 61)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(108, 13)
        Label20.TabIndex = 167
        Label20.Text = "เงินสะสม กบข.ไม่เกิน"
        Label146.AutoSize = True
        Label146.Location = New System.Drawing.Point(10, 127)
        Label146.Name = "Label146"
        Label146.Size = New System.Drawing.Size(136, 13)
        Label146.TabIndex = 159
        Label146.Text = "ดอกเบี้ยเงินกู้ที่อยู่อาศัยทั้งปี"
        Label145.AutoSize = True
        Label145.Location = New System.Drawing.Point(10, 84)
        Label145.Name = "Label145"
        Label145.Size = New System.Drawing.Size(78, 13)
        Label145.TabIndex = 157
        Label145.Text = "เบี้ยประกันทั้งปี"
        Label144.AutoSize = True
        Label144.Location = New System.Drawing.Point(10, 38)
        Label144.Name = "Label144"
        Label144.Size = New System.Drawing.Size(75, 13)
        Label144.TabIndex = 155
        Label144.Text = "บุตรที่ไม่ศึกษา"
        Label143.AutoSize = True
        Label143.Location = New System.Drawing.Point(10, 17)
        Label143.Name = "Label143"
        Label143.Size = New System.Drawing.Size(62, 13)
        Label143.TabIndex = 153
        Label143.Text = "บุตรที่ศึกษา"
        Label157.AutoSize = True
        Label157.Location = New System.Drawing.Point(281, 35)
        Label157.Name = "Label157"
        Label157.Size = New System.Drawing.Size(112, 13)
        Label157.TabIndex = 155
        Label157.Text = "การคำนวณภาษีคู่สมรส"
        Label158.AutoSize = True
        Label158.Location = New System.Drawing.Point(281, 13)
        Label158.Name = "Label158"
        Label158.Size = New System.Drawing.Size(118, 13)
        Label158.TabIndex = 153
        Label158.Text = "สถานะการทำงานคู่สมรส"
        Label21.AutoSize = True
        Label21.Location = New System.Drawing.Point(281, 59)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(137, 13)
        Label21.TabIndex = 168
        Label21.Text = "เงินกองทุนสงเคราะห์เอกชน"
        Label149.AutoSize = True
        Label149.Location = New System.Drawing.Point(286, 81)
        Label149.Name = "Label149"
        Label149.Size = New System.Drawing.Size(95, 13)
        Label149.TabIndex = 163
        Label149.Text = "ยอดเงินบริจาคทั้งปี"
        TabPage6.BackColor = System.Drawing.Color.DarkSeaGreen
        TabPage6.Controls.Add(Me.XpGradientPanel5)
        TabPage6.Location = New System.Drawing.Point(4, 22)
        TabPage6.Name = "TabPage6"
        TabPage6.Padding = New System.Windows.Forms.Padding(3)
        TabPage6.Size = New System.Drawing.Size(585, 371)
        TabPage6.TabIndex = 1
        TabPage6.Text = "ค่าลดหย่อน รายได้คู่สมรส"
        XpGradientPanel5.BackColor = System.Drawing.Color.DarkSeaGreen
        XpGradientPanel5.Controls.Add(Me.GroupBox8)
        XpGradientPanel5.Controls.Add(Me.GroupBox17)
        XpGradientPanel5.Controls.Add(Me.GroupBox23)
        XpGradientPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        XpGradientPanel5.EndColor = System.Drawing.Color.DarkSeaGreen
        XpGradientPanel5.Location = New System.Drawing.Point(3, 3)
        XpGradientPanel5.Name = "XpGradientPanel5"
        XpGradientPanel5.Size = New System.Drawing.Size(579, 365)
        XpGradientPanel5.StartColor = System.Drawing.Color.White
        XpGradientPanel5.TabIndex = 300
        GroupBox8.BackColor = System.Drawing.Color.Transparent
        GroupBox8.Controls.Add(Me.Label153)
        GroupBox8.Controls.Add(Me.txtSPPF)
        GroupBox8.Controls.Add(Me.Label154)
        GroupBox8.Controls.Add(Me.txtSPTax)
        GroupBox8.Controls.Add(Me.Label159)
        GroupBox8.Controls.Add(Me.txtSPSSF)
        GroupBox8.Controls.Add(Me.Label160)
        GroupBox8.Controls.Add(Me.txtSPTotalIncome)
        GroupBox8.Location = New System.Drawing.Point(452, 129)
        GroupBox8.Name = "GroupBox8"
        GroupBox8.Size = New System.Drawing.Size(122, 227)
        GroupBox8.TabIndex = 298
        GroupBox8.TabStop = False
        GroupBox8.Text = "รายได้สะสมคู่สมรส"
        Label153.AutoSize = True
        Label153.Location = New System.Drawing.Point(14, 160)
        Label153.Name = "Label153"
        Label153.Size = New System.Drawing.Size(96, 13)
        Label153.TabIndex = 175
        Label153.Text = "กองทุนสำรองฯ ทั้งปี"
        txtSPPF.Location = New System.Drawing.Point(14, 176)
        txtSPPF.Name = "txtSPPF"
        txtSPPF.Size = New System.Drawing.Size(96, 20)
        txtSPPF.TabIndex = 174
        Label154.AutoSize = True
        Label154.Location = New System.Drawing.Point(14, 120)
        Label154.Name = "Label154"
        Label154.Size = New System.Drawing.Size(46, 13)
        Label154.TabIndex = 173
        Label154.Text = "ภาษีทั้งปี"
        txtSPTax.Location = New System.Drawing.Point(14, 136)
        txtSPTax.Name = "txtSPTax"
        txtSPTax.Size = New System.Drawing.Size(96, 20)
        txtSPTax.TabIndex = 172
        Label159.AutoSize = True
        Label159.Location = New System.Drawing.Point(14, 80)
        Label159.Name = "Label159"
        Label159.Size = New System.Drawing.Size(49, 13)
        Label159.TabIndex = 171
        Label159.Text = "ปกส.ทั้งปี"
        txtSPSSF.Location = New System.Drawing.Point(14, 96)
        txtSPSSF.Name = "txtSPSSF"
        txtSPSSF.Size = New System.Drawing.Size(96, 20)
        txtSPSSF.TabIndex = 170
        Label160.AutoSize = True
        Label160.Location = New System.Drawing.Point(14, 40)
        Label160.Name = "Label160"
        Label160.Size = New System.Drawing.Size(91, 13)
        Label160.TabIndex = 169
        Label160.Text = "รายได้รวมคิดภาษี"
        Label160.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        txtSPTotalIncome.Location = New System.Drawing.Point(14, 56)
        txtSPTotalIncome.Name = "txtSPTotalIncome"
        txtSPTotalIncome.Size = New System.Drawing.Size(96, 20)
        txtSPTotalIncome.TabIndex = 168
        'GroupBox17
        GroupBox17.BackColor = System.Drawing.Color.Transparent
        GroupBox17.Controls.Add(Me.txtInsAmtFSW)
        GroupBox17.Controls.Add(Me.txtHomeSp)
        GroupBox17.Controls.Add(Me.Label52)
        GroupBox17.Controls.Add(Me.txtSPSport)
        GroupBox17.Controls.Add(Me.Label50)
        GroupBox17.Controls.Add(Me.txtInsAmtMSW)
        GroupBox17.Controls.Add(Me.chkInsMSW)
        GroupBox17.Controls.Add(Me.chkInsFSW)
        GroupBox17.Controls.Add(Me.chkOVR65SW)
        GroupBox17.Controls.Add(Me.txtSPMather)
        GroupBox17.Controls.Add(Me.txtSPFather)
        GroupBox17.Controls.Add(Me.chkSPMather)
        GroupBox17.Controls.Add(Me.chkSPFather)
        GroupBox17.Controls.Add(Me.Label79)
        GroupBox17.Controls.Add(Me.txtSPRMF)
        GroupBox17.Controls.Add(Me.Label75)
        GroupBox17.Controls.Add(Me.txtSPLTF)
        GroupBox17.Controls.Add(Me.Label9)
        GroupBox17.Controls.Add(Me.txtSPStudy)
        GroupBox17.Controls.Add(Me.Label10)
        GroupBox17.Controls.Add(Me.Label11)
        GroupBox17.Controls.Add(Me.txtSPDonate)
        GroupBox17.Controls.Add(Me.Label12)
        GroupBox17.Controls.Add(Me.txtSPInterest)
        GroupBox17.Controls.Add(Me.Label13)
        GroupBox17.Controls.Add(Me.txtSPComfort)
        GroupBox17.Controls.Add(Me.Label14)
        GroupBox17.Controls.Add(Me.txtSPCollect)
        GroupBox17.Controls.Add(Me.Label44)
        GroupBox17.Controls.Add(Me.txtSPInsure)
        GroupBox17.Enabled = False
        GroupBox17.Location = New System.Drawing.Point(1, 1)
        GroupBox17.Name = "GroupBox17"
        GroupBox17.Size = New System.Drawing.Size(446, 360)
        GroupBox17.TabIndex = 4
        GroupBox17.TabStop = False
        GroupBox17.Text = "ค่าลดหย่อนคู่สมรส"
        txtInsAmtFSW.Location = New System.Drawing.Point(120, 298)
        txtInsAmtFSW.Name = "txtInsAmtFSW"
        txtInsAmtFSW.Size = New System.Drawing.Size(101, 20)
        txtInsAmtFSW.TabIndex = 272
        txtHomeSp.Location = New System.Drawing.Point(267, 133)
        txtHomeSp.Name = "txtHomeSp"
        txtHomeSp.Size = New System.Drawing.Size(120, 20)
        txtHomeSp.TabIndex = 278
        txtHomeSp.Visible = False
        Label52.AutoSize = True
        Label52.Location = New System.Drawing.Point(21, 136)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(174, 13)
        Label52.TabIndex = 277
        Label52.Text = "ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย"
        Label52.Visible = False
        txtSPSport.Location = New System.Drawing.Point(267, 222)
        txtSPSport.Name = "txtSPSport"
        txtSPSport.Size = New System.Drawing.Size(120, 20)
        txtSPSport.TabIndex = 276
        txtSPSport.Visible = False
        Label50.AutoSize = True
        Label50.Location = New System.Drawing.Point(21, 225)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(167, 13)
        Label50.TabIndex = 275
        Label50.Text = "เงินสนับสนุนเพื่อการกีฬา(จ่ายจริง)"
        Label50.Visible = False
        txtInsAmtMSW.Location = New System.Drawing.Point(348, 298)
        txtInsAmtMSW.Name = "txtInsAmtMSW"
        txtInsAmtMSW.Size = New System.Drawing.Size(89, 20)
        txtInsAmtMSW.TabIndex = 274
        chkInsMSW.Location = New System.Drawing.Point(227, 302)
        chkInsMSW.Name = "chkInsMSW"
        chkInsMSW.Size = New System.Drawing.Size(136, 16)
        chkInsMSW.TabIndex = 273
        chkInsMSW.Text = "ค่าเบี้ยประกัน มารดา"
        chkInsFSW.Location = New System.Drawing.Point(9, 305)
        chkInsFSW.Name = "chkInsFSW"
        chkInsFSW.Size = New System.Drawing.Size(136, 16)
        chkInsFSW.TabIndex = 271
        chkInsFSW.Text = "ค่าเบี้ยประกัน บิดา"
        chkOVR65SW.Location = New System.Drawing.Point(9, 325)
        chkOVR65SW.Name = "chkOVR65SW"
        chkOVR65SW.Size = New System.Drawing.Size(224, 29)
        chkOVR65SW.TabIndex = 269
        chkOVR65SW.Text = "คู่สมรส อายุ 65 ปีขึ้น ได้รับยกเว้นเงินได้"
        txtSPMather.Location = New System.Drawing.Point(348, 275)
        txtSPMather.Name = "txtSPMather"
        txtSPMather.Size = New System.Drawing.Size(89, 20)
        txtSPMather.TabIndex = 268
        txtSPFather.Location = New System.Drawing.Point(120, 275)
        txtSPFather.Name = "txtSPFather"
        txtSPFather.Size = New System.Drawing.Size(101, 20)
        txtSPFather.TabIndex = 267
        chkSPMather.Location = New System.Drawing.Point(227, 279)
        chkSPMather.Name = "chkSPMather"
        chkSPMather.Size = New System.Drawing.Size(56, 16)
        chkSPMather.TabIndex = 266
        chkSPMather.Text = "มารดา"
        chkSPFather.Location = New System.Drawing.Point(9, 283)
        chkSPFather.Name = "chkSPFather"
        chkSPFather.Size = New System.Drawing.Size(48, 16)
        chkSPFather.TabIndex = 265
        chkSPFather.Text = "บิดา"
        Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Label79.Location = New System.Drawing.Point(6, 249)
        Label79.Name = "Label79"
        Label79.Size = New System.Drawing.Size(215, 20)
        Label79.TabIndex = 264
        Label79.Text = "เลขที่บัตรประชาชน(กรณีอุปการะบิดามารดา)"
        txtSPRMF.Location = New System.Drawing.Point(267, 155)
        txtSPRMF.Name = "txtSPRMF"
        txtSPRMF.Size = New System.Drawing.Size(120, 20)
        txtSPRMF.TabIndex = 255
        Label75.AutoSize = True
        Label75.Location = New System.Drawing.Point(21, 158)
        Label75.Name = "Label75"
        Label75.Size = New System.Drawing.Size(168, 13)
        Label75.TabIndex = 254
        Label75.Text = "หน่วยลงทุนเพื่อการเลี้ยงชีพ (RMF)"
        txtSPLTF.Location = New System.Drawing.Point(267, 178)
        txtSPLTF.Name = "txtSPLTF"
        txtSPLTF.Size = New System.Drawing.Size(120, 20)
        txtSPLTF.TabIndex = 191
        Label9.AutoSize = True
        Label9.Location = New System.Drawing.Point(21, 181)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(143, 13)
        Label9.TabIndex = 190
        Label9.Text = "กองทุนรวมหุ้นระยะยาว (LTF)"
        txtSPStudy.Location = New System.Drawing.Point(267, 200)
        txtSPStudy.Name = "txtSPStudy"
        txtSPStudy.Size = New System.Drawing.Size(120, 20)
        txtSPStudy.TabIndex = 189
        Label10.AutoSize = True
        Label10.Location = New System.Drawing.Point(21, 45)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(137, 13)
        Label10.TabIndex = 188
        Label10.Text = "เงินกองทุนสงเคราะห์เอกชน"
        Label11.AutoSize = True
        Label11.Location = New System.Drawing.Point(21, 22)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(108, 13)
        Label11.TabIndex = 187
        Label11.Text = "เงินสะสม กบข.ไม่เกิน"
        txtSPDonate.Location = New System.Drawing.Point(267, 62)
        txtSPDonate.Name = "txtSPDonate"
        txtSPDonate.Size = New System.Drawing.Size(120, 20)
        txtSPDonate.TabIndex = 186
        Label12.AutoSize = True
        Label12.Location = New System.Drawing.Point(21, 203)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(177, 13)
        Label12.TabIndex = 185
        Label12.Text = "เงินสนับสนุนเพื่อการศึกษา/การกีฬา"
        txtSPInterest.Location = New System.Drawing.Point(267, 109)
        txtSPInterest.Name = "txtSPInterest"
        txtSPInterest.Size = New System.Drawing.Size(120, 20)
        txtSPInterest.TabIndex = 184
        Label13.AutoSize = True
        Label13.Location = New System.Drawing.Point(21, 69)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(95, 13)
        Label13.TabIndex = 183
        Label13.Text = "ยอดเงินบริจาคทั้งปี"
        txtSPComfort.Location = New System.Drawing.Point(267, 38)
        txtSPComfort.Name = "txtSPComfort"
        txtSPComfort.Size = New System.Drawing.Size(120, 20)
        txtSPComfort.TabIndex = 182
        Label14.AutoSize = True
        Label14.Location = New System.Drawing.Point(21, 116)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(136, 13)
        Label14.TabIndex = 181
        Label14.Text = "ดอกเบี้ยเงินกู้ที่อยู่อาศัยทั้งปี"
        txtSPCollect.Location = New System.Drawing.Point(267, 15)
        txtSPCollect.Name = "txtSPCollect"
        txtSPCollect.Size = New System.Drawing.Size(120, 20)
        txtSPCollect.TabIndex = 180
        Label44.AutoSize = True
        Label44.Location = New System.Drawing.Point(21, 93)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(78, 13)
        Label44.TabIndex = 179
        Label44.Text = "เบี้ยประกันทั้งปี"
        txtSPInsure.Location = New System.Drawing.Point(267, 86)
        txtSPInsure.Name = "txtSPInsure"
        txtSPInsure.Size = New System.Drawing.Size(120, 20)
        txtSPInsure.TabIndex = 178
        'GroupBox23
        GroupBox23.BackColor = System.Drawing.Color.Transparent
        GroupBox23.Controls.Add(Me.txtIdentitySW)
        GroupBox23.Controls.Add(Me.Label45)
        GroupBox23.Controls.Add(Me.txtLNameSW)
        GroupBox23.Controls.Add(Me.txtFNameSW)
        GroupBox23.Controls.Add(Me.Label53)
        GroupBox23.Controls.Add(Me.Label56)
        GroupBox23.Location = New System.Drawing.Point(452, 2)
        GroupBox23.Name = "GroupBox23"
        GroupBox23.Size = New System.Drawing.Size(122, 123)
        GroupBox23.TabIndex = 299
        GroupBox23.TabStop = False
        GroupBox23.Text = "ข้อมูลคู่สมรส"
        txtIdentitySW.Location = New System.Drawing.Point(8, 96)
        txtIdentitySW.Name = "txtIdentitySW"
        txtIdentitySW.Size = New System.Drawing.Size(96, 20)
        txtIdentitySW.TabIndex = 191
        Label45.Location = New System.Drawing.Point(8, 80)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(96, 16)
        Label45.TabIndex = 190
        Label45.Text = "เลขที่บัตรประชาชน"
        txtLNameSW.Location = New System.Drawing.Point(36, 48)
        txtLNameSW.Name = "txtLNameSW"
        txtLNameSW.Size = New System.Drawing.Size(82, 20)
        txtLNameSW.TabIndex = 189
        txtFNameSW.Location = New System.Drawing.Point(36, 24)
        txtFNameSW.Name = "txtFNameSW"
        txtFNameSW.Size = New System.Drawing.Size(82, 20)
        txtFNameSW.TabIndex = 187
        Label53.Location = New System.Drawing.Point(3, 28)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(24, 16)
        Label53.TabIndex = 0
        Label53.Text = "ชื่อ"
        Label56.Location = New System.Drawing.Point(3, 51)
        Label56.Name = "Label56"
        Label56.Size = New System.Drawing.Size(33, 17)
        Label56.TabIndex = 192
        Label56.Text = "สกุล"
        TabPage4.BackColor = System.Drawing.Color.MistyRose
        TabPage4.Controls.Add(Me.XpGradientPanel6)
        TabPage4.Location = New System.Drawing.Point(4, 22)
        TabPage4.Name = "TabPage4"
        TabPage4.Size = New System.Drawing.Size(616, 427)
        TabPage4.TabIndex = 4
        TabPage4.Text = "เงินเดือนรวม"
        XpGradientPanel6.Controls.Add(Me.GroupBox25)
        XpGradientPanel6.Controls.Add(Me.GroupBox24)
        XpGradientPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        XpGradientPanel6.EndColor = System.Drawing.Color.DarkSeaGreen
        XpGradientPanel6.Location = New System.Drawing.Point(0, 0)
        XpGradientPanel6.Name = "XpGradientPanel6"
        XpGradientPanel6.Size = New System.Drawing.Size(616, 427)
        XpGradientPanel6.StartColor = System.Drawing.Color.White
        XpGradientPanel6.TabIndex = 341
        GroupBox25.BackColor = System.Drawing.Color.Transparent
        GroupBox25.Controls.Add(Me.GridFix)
        GroupBox25.Enabled = False
        GroupBox25.Location = New System.Drawing.Point(19, 71)
        GroupBox25.Name = "GroupBox25"
        GroupBox25.Size = New System.Drawing.Size(576, 336)
        GroupBox25.TabIndex = 338
        GroupBox25.TabStop = False
        GridFix.AlternatingColors = True
        GridFix.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        GridFix.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout96.LayoutString")
        GridFix.DesignTimeLayout = GridEXLayout1
        GridFix.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridFix.Enabled = False
        GridFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        GridFix.GroupByBoxVisible = False
        GridFix.Location = New System.Drawing.Point(16, 16)
        GridFix.Name = "GridFix"
        GridFix.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        GridFix.Size = New System.Drawing.Size(544, 304)
        GridFix.TabIndex = 16
        GroupBox24.BackColor = System.Drawing.Color.Transparent
        GroupBox24.Controls.Add(Me.Label46)
        GroupBox24.Controls.Add(Me.txtSalary2)
        GroupBox24.Controls.Add(Me.Label47)
        GroupBox24.Controls.Add(Me.Label48)
        GroupBox24.Controls.Add(Me.txtTotalSalary)
        GroupBox24.Controls.Add(Me.Label49)
        GroupBox24.Enabled = False
        GroupBox24.Location = New System.Drawing.Point(19, 15)
        GroupBox24.Name = "GroupBox24"
        GroupBox24.Size = New System.Drawing.Size(576, 40)
        GroupBox24.TabIndex = 337
        GroupBox24.TabStop = False
        Label46.AutoSize = True
        Label46.Location = New System.Drawing.Point(224, 16)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(26, 13)
        Label46.TabIndex = 255
        Label46.Text = "บาท"
        txtSalary2.Location = New System.Drawing.Point(112, 12)
        txtSalary2.Name = "txtSalary2"
        txtSalary2.Size = New System.Drawing.Size(96, 20)
        txtSalary2.TabIndex = 254
        Label47.Location = New System.Drawing.Point(16, 16)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(72, 16)
        Label47.TabIndex = 253
        Label47.Text = "เงินเดือนมูลฐาน"
        Label48.AutoSize = True
        Label48.Location = New System.Drawing.Point(512, 16)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(26, 13)
        Label48.TabIndex = 341
        Label48.Text = "บาท"
        txtTotalSalary.Location = New System.Drawing.Point(400, 12)
        txtTotalSalary.Name = "txtTotalSalary"
        txtTotalSalary.Size = New System.Drawing.Size(96, 20)
        txtTotalSalary.TabIndex = 340
        Label49.Location = New System.Drawing.Point(312, 16)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(80, 16)
        Label49.TabIndex = 339
        Label49.Text = "เงินเดือนรวม"
        GroupBox29.BackColor = System.Drawing.Color.Transparent
        GroupBox29.Controls.Add(Me.GridEX3)
        GroupBox29.Enabled = False
        GroupBox29.Location = New System.Drawing.Point(18, 77)
        GroupBox29.Name = "GroupBox29"
        GroupBox29.Size = New System.Drawing.Size(584, 327)
        GroupBox29.TabIndex = 338
        GroupBox29.TabStop = False
        GridEX3.AlternatingColors = True
        GridEX3.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        GridEX3.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout97.LayoutString")
        GridEX3.DesignTimeLayout = GridEXLayout2
        GridEX3.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEX3.Enabled = False
        GridEX3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        GridEX3.GroupByBoxVisible = False
        GridEX3.Location = New System.Drawing.Point(21, 16)
        GridEX3.Name = "GridEX3"
        GridEX3.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        GridEX3.Size = New System.Drawing.Size(544, 304)
        GridEX3.TabIndex = 16
        GroupBox30.BackColor = System.Drawing.Color.Transparent
        GroupBox30.Controls.Add(Me.Label86)
        GroupBox30.Controls.Add(Me.TextBox34)
        GroupBox30.Controls.Add(Me.Label87)
        GroupBox30.Controls.Add(Me.Label88)
        GroupBox30.Controls.Add(Me.TextBox35)
        GroupBox30.Controls.Add(Me.Label89)
        GroupBox30.Enabled = False
        GroupBox30.Location = New System.Drawing.Point(18, 20)
        GroupBox30.Name = "GroupBox30"
        GroupBox30.Size = New System.Drawing.Size(584, 40)
        GroupBox30.TabIndex = 337
        GroupBox30.TabStop = False
        Label86.AutoSize = True
        Label86.Location = New System.Drawing.Point(224, 16)
        Label86.Name = "Label86"
        Label86.Size = New System.Drawing.Size(26, 13)
        Label86.TabIndex = 255
        Label86.Text = "บาท"
        TextBox34.Location = New System.Drawing.Point(112, 12)
        TextBox34.Name = "TextBox34"
        TextBox34.Size = New System.Drawing.Size(96, 20)
        TextBox34.TabIndex = 254
        Label87.Location = New System.Drawing.Point(16, 16)
        Label87.Name = "Label87"
        Label87.Size = New System.Drawing.Size(110, 16)
        Label87.TabIndex = 253
        Label87.Text = "อัตราเงินเดือน"
        Label88.AutoSize = True
        Label88.Location = New System.Drawing.Point(512, 16)
        Label88.Name = "Label88"
        Label88.Size = New System.Drawing.Size(26, 13)
        Label88.TabIndex = 341
        Label88.Text = "บาท"
        TextBox35.Location = New System.Drawing.Point(400, 12)
        TextBox35.Name = "TextBox35"
        TextBox35.Size = New System.Drawing.Size(96, 20)
        TextBox35.TabIndex = 340
        Label89.Location = New System.Drawing.Point(312, 16)
        Label89.Name = "Label89"
        Label89.Size = New System.Drawing.Size(80, 16)
        Label89.TabIndex = 339
        Label89.Text = "เงินเดือนรวม"
        txtSSF.Location = New System.Drawing.Point(483, 194)
        txtSSF.Name = "txtSSF"
        txtSSF.Size = New System.Drawing.Size(80, 20)
        txtSSF.TabIndex = 314
        Label113.AutoSize = True
        Label113.Location = New System.Drawing.Point(419, 182)
        Label113.Name = "Label113"
        Label113.Size = New System.Drawing.Size(144, 13)
        Label113.TabIndex = 313
        Label113.Text = "กองทุนรวมเพื่อการออม (SSF)"
        Label120.AutoSize = True
        Label120.Location = New System.Drawing.Point(10, 258)
        Label120.Name = "Label120"
        Label120.Size = New System.Drawing.Size(91, 13)
        Label120.TabIndex = 315
        Label120.Text = "เบี้ยประกันสุขภาพ"
        txtHealth.Location = New System.Drawing.Point(146, 255)
        txtHealth.Name = "txtHealth"
        txtHealth.Size = New System.Drawing.Size(117, 20)
        txtHealth.TabIndex = 316
        'frmPersonDetailOut
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(805, 536)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ButtonBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.tlbMenubar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPersonDetailOut"
        Me.Text = "frmPersonDetail"
        Me.ButtonBarContainerControl1.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBarContainerControl2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.ButtonBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar2.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.gbSalary.ResumeLayout(False)
        Me.gbSalary.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.gbOvrPF.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.XpGradientPanel3.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.XpGradientPanel4.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.XpGradientPanel5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.XpGradientPanel6.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        CType(Me.GridFix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
