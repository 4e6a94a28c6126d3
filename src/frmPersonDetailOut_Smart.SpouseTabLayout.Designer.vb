Option Compare Text

Partial Public Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetailOut_Smart))
        Dim GridEXLayout74 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout99 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout120 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        '
        'txtChidstu
        '
        Me.txtChidstu.Location = New System.Drawing.Point(107, 16)
        Me.txtChidstu.Name = "txtChidstu"
        Me.txtChidstu.Size = New System.Drawing.Size(24, 20)
        Me.txtChidstu.TabIndex = 5
        '
        'txtTour
        '
        Me.txtTour.Location = New System.Drawing.Point(158, 223)
        Me.txtTour.Name = "txtTour"
        Me.txtTour.Size = New System.Drawing.Size(35, 20)
        Me.txtTour.TabIndex = 293
        '
        'lblTour
        '
        Me.lblTour.AutoSize = True
        Me.lblTour.Location = New System.Drawing.Point(12, 227)
        Me.lblTour.Name = "lblTour"
        Me.lblTour.Size = New System.Drawing.Size(139, 13)
        Me.lblTour.TabIndex = 292
        Me.lblTour.Text = "การท่องเที่ยวภายในประเทศ"
        '
        'GBFirstHome
        '
        Me.GBFirstHome.Controls.Add(Me.Label61)
        Me.GBFirstHome.Controls.Add(Me.txtFirstHome)
        Me.GBFirstHome.Controls.Add(Me.Label68)
        Me.GBFirstHome.Controls.Add(Me.txtHome)
        Me.GBFirstHome.Controls.Add(Me.Label51)
        Me.GBFirstHome.Location = New System.Drawing.Point(9, 249)
        Me.GBFirstHome.Name = "GBFirstHome"
        Me.GBFirstHome.Size = New System.Drawing.Size(272, 52)
        Me.GBFirstHome.TabIndex = 288
        Me.GBFirstHome.TabStop = False
        Me.GBFirstHome.Text = "ลดหย่อนบ้านหลังแรก  ใช้เฉพาะปี 2555-2559"
        Me.GBFirstHome.Visible = False
        '
        'Label61
        '
        Me.Label61.ForeColor = System.Drawing.Color.Red
        Me.Label61.Location = New System.Drawing.Point(8, 32)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(258, 18)
        Me.Label61.TabIndex = 290
        Me.Label61.Text = "(ค่าซื้อฯ ไม่เกิน 5,000,000  * 10%  / 5 ปี )"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFirstHome
        '
        Me.txtFirstHome.Location = New System.Drawing.Point(106, 14)
        Me.txtFirstHome.Name = "txtFirstHome"
        Me.txtFirstHome.Size = New System.Drawing.Size(143, 20)
        Me.txtFirstHome.TabIndex = 262
        '
        'Label68
        '
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(5, 16)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(106, 20)
        Me.Label68.TabIndex = 289
        Me.Label68.Text = "สิทธิยกเว้นภาษีต่อปี"
        '
        'txtHome
        '
        Me.txtHome.Location = New System.Drawing.Point(181, 13)
        Me.txtHome.Name = "txtHome"
        Me.txtHome.Size = New System.Drawing.Size(73, 20)
        Me.txtHome.TabIndex = 274
        Me.txtHome.Visible = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(2, 18)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(174, 13)
        Me.Label51.TabIndex = 273
        Me.Label51.Text = "ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย"
        Me.Label51.Visible = False
        '
        'chkDisabled
        '
        Me.chkDisabled.Location = New System.Drawing.Point(288, 215)
        Me.chkDisabled.Name = "chkDisabled"
        Me.chkDisabled.Size = New System.Drawing.Size(285, 18)
        Me.chkDisabled.TabIndex = 287
        Me.chkDisabled.Text = "ผู้มีเงินได้เป็นผู้พิการ"
        '
        'txtPensionIns
        '
        Me.txtPensionIns.Location = New System.Drawing.Point(156, 54)
        Me.txtPensionIns.Name = "txtPensionIns"
        Me.txtPensionIns.Size = New System.Drawing.Size(112, 20)
        Me.txtPensionIns.TabIndex = 285
        '
        'lblHandicap2
        '
        Me.lblHandicap2.AutoSize = True
        Me.lblHandicap2.Location = New System.Drawing.Point(244, 163)
        Me.lblHandicap2.Name = "lblHandicap2"
        Me.lblHandicap2.Size = New System.Drawing.Size(22, 13)
        Me.lblHandicap2.TabIndex = 280
        Me.lblHandicap2.Text = "คน"
        '
        'txtHandicap
        '
        Me.txtHandicap.Location = New System.Drawing.Point(193, 159)
        Me.txtHandicap.Name = "txtHandicap"
        Me.txtHandicap.Size = New System.Drawing.Size(45, 20)
        Me.txtHandicap.TabIndex = 279
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.txtFather)
        Me.GroupBox28.Controls.Add(Me.chkFather)
        Me.GroupBox28.Controls.Add(Me.chkMather)
        Me.GroupBox28.Controls.Add(Me.txtMather)
        Me.GroupBox28.Controls.Add(Me.chkInsF)
        Me.GroupBox28.Controls.Add(Me.txtInsAmtF)
        Me.GroupBox28.Controls.Add(Me.chkInsM)
        Me.GroupBox28.Controls.Add(Me.txtInsAmtM)
        Me.GroupBox28.Controls.Add(Me.Label78)
        Me.GroupBox28.Location = New System.Drawing.Point(287, 248)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(282, 107)
        Me.GroupBox28.TabIndex = 277
        Me.GroupBox28.TabStop = False
        '
        'txtFather
        '
        Me.txtFather.Location = New System.Drawing.Point(95, 21)
        Me.txtFather.Name = "txtFather"
        Me.txtFather.Size = New System.Drawing.Size(155, 20)
        Me.txtFather.TabIndex = 262
        '
        'chkFather
        '
        Me.chkFather.Location = New System.Drawing.Point(17, 24)
        Me.chkFather.Name = "chkFather"
        Me.chkFather.Size = New System.Drawing.Size(72, 16)
        Me.chkFather.TabIndex = 260
        Me.chkFather.Text = "บิดา"
        '
        'chkMather
        '
        Me.chkMather.Location = New System.Drawing.Point(17, 45)
        Me.chkMather.Name = "chkMather"
        Me.chkMather.Size = New System.Drawing.Size(64, 16)
        Me.chkMather.TabIndex = 261
        Me.chkMather.Text = "มารดา"
        '
        'txtMather
        '
        Me.txtMather.Location = New System.Drawing.Point(95, 42)
        Me.txtMather.Name = "txtMather"
        Me.txtMather.Size = New System.Drawing.Size(155, 20)
        Me.txtMather.TabIndex = 263
        '
        'chkInsF
        '
        Me.chkInsF.Location = New System.Drawing.Point(17, 66)
        Me.chkInsF.Name = "chkInsF"
        Me.chkInsF.Size = New System.Drawing.Size(128, 16)
        Me.chkInsF.TabIndex = 267
        Me.chkInsF.Text = "ค่าเบี้ยประกัน บิดา"
        '
        'txtInsAmtF
        '
        Me.txtInsAmtF.Location = New System.Drawing.Point(151, 63)
        Me.txtInsAmtF.Name = "txtInsAmtF"
        Me.txtInsAmtF.Size = New System.Drawing.Size(99, 20)
        Me.txtInsAmtF.TabIndex = 268
        '
        'chkInsM
        '
        Me.chkInsM.Location = New System.Drawing.Point(17, 87)
        Me.chkInsM.Name = "chkInsM"
        Me.chkInsM.Size = New System.Drawing.Size(128, 16)
        Me.chkInsM.TabIndex = 269
        Me.chkInsM.Text = "ค่าเบี้ยประกัน มารดา"
        '
        'txtInsAmtM
        '
        Me.txtInsAmtM.Location = New System.Drawing.Point(151, 84)
        Me.txtInsAmtM.Name = "txtInsAmtM"
        Me.txtInsAmtM.Size = New System.Drawing.Size(99, 20)
        Me.txtInsAmtM.TabIndex = 270
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(36, 7)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(209, 13)
        Me.Label78.TabIndex = 259
        Me.Label78.Text = "เลขที่บัตรประชาชน(กรณีอุปการะบิดามารดา)"
        '
        'cmbSpouseWS
        '
        Me.cmbSpouseWS.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSpouseWS.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout74.LayoutString = resources.GetString("GridEXLayout74.LayoutString")
        Me.cmbSpouseWS.DesignTimeLayout = GridEXLayout74
        Me.cmbSpouseWS.DisplayMember = "WorkSpouseNameT"
        Me.cmbSpouseWS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSpouseWS.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbSpouseWS.Location = New System.Drawing.Point(426, 10)
        Me.cmbSpouseWS.Name = "cmbSpouseWS"
        Me.cmbSpouseWS.Size = New System.Drawing.Size(132, 20)
        Me.cmbSpouseWS.TabIndex = 253
        Me.cmbSpouseWS.ValueMember = "WorkSpouseID"
        '
        'cmbTaxTypeSP
        '
        Me.cmbTaxTypeSP.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTaxTypeSP.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout99.LayoutString = resources.GetString("GridEXLayout99.LayoutString")
        Me.cmbTaxTypeSP.DesignTimeLayout = GridEXLayout99
        Me.cmbTaxTypeSP.DisplayMember = "SpouseTaxTypeNameT"
        Me.cmbTaxTypeSP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTaxTypeSP.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbTaxTypeSP.Location = New System.Drawing.Point(426, 31)
        Me.cmbTaxTypeSP.Name = "cmbTaxTypeSP"
        Me.cmbTaxTypeSP.Size = New System.Drawing.Size(132, 20)
        Me.cmbTaxTypeSP.TabIndex = 252
        Me.cmbTaxTypeSP.ValueMember = "SpouseTaxTypeID"
        '
        'txtSport
        '
        Me.txtSport.Location = New System.Drawing.Point(193, 161)
        Me.txtSport.Name = "txtSport"
        Me.txtSport.Size = New System.Drawing.Size(73, 20)
        Me.txtSport.TabIndex = 272
        Me.txtSport.Visible = False
        '
        'txtStudy
        '
        Me.txtStudy.Location = New System.Drawing.Point(193, 138)
        Me.txtStudy.Name = "txtStudy"
        Me.txtStudy.Size = New System.Drawing.Size(73, 20)
        Me.txtStudy.TabIndex = 265
        '
        'txtRMF
        '
        Me.txtRMF.Location = New System.Drawing.Point(193, 96)
        Me.txtRMF.Name = "txtRMF"
        Me.txtRMF.Size = New System.Drawing.Size(73, 20)
        Me.txtRMF.TabIndex = 264
        '
        'txtLTF
        '
        Me.txtLTF.Location = New System.Drawing.Point(193, 117)
        Me.txtLTF.Name = "txtLTF"
        Me.txtLTF.Size = New System.Drawing.Size(73, 20)
        Me.txtLTF.TabIndex = 171
        Me.txtLTF.Visible = False
        '
        'txtDonate
        '
        Me.txtDonate.Location = New System.Drawing.Point(158, 202)
        Me.txtDonate.Name = "txtDonate"
        Me.txtDonate.Size = New System.Drawing.Size(112, 20)
        Me.txtDonate.TabIndex = 166
        '
        'txtInterest
        '
        Me.txtInterest.Location = New System.Drawing.Point(156, 75)
        Me.txtInterest.Name = "txtInterest"
        Me.txtInterest.Size = New System.Drawing.Size(112, 20)
        Me.txtInterest.TabIndex = 164
        '
        'txtComfort
        '
        Me.txtComfort.Location = New System.Drawing.Point(158, 181)
        Me.txtComfort.Name = "txtComfort"
        Me.txtComfort.Size = New System.Drawing.Size(112, 20)
        Me.txtComfort.TabIndex = 162
        '
        'txtCollect
        '
        Me.txtCollect.Location = New System.Drawing.Point(156, 12)
        Me.txtCollect.Name = "txtCollect"
        Me.txtCollect.Size = New System.Drawing.Size(48, 20)
        Me.txtCollect.TabIndex = 158
        '
        'txtInsurePerson
        '
        Me.txtInsurePerson.Location = New System.Drawing.Point(156, 33)
        Me.txtInsurePerson.Name = "txtInsurePerson"
        Me.txtInsurePerson.Size = New System.Drawing.Size(112, 20)
        Me.txtInsurePerson.TabIndex = 156
        '
        'lblPensionIns
        '
        Me.lblPensionIns.AutoSize = True
        Me.lblPensionIns.Location = New System.Drawing.Point(11, 56)
        Me.lblPensionIns.Name = "lblPensionIns"
        Me.lblPensionIns.Size = New System.Drawing.Size(135, 13)
        Me.lblPensionIns.TabIndex = 286
        Me.lblPensionIns.Text = "เบี้ยประกันชีวิตแบบบำนาญ"
        '
        'lblHandicap
        '
        Me.lblHandicap.AutoSize = True
        Me.lblHandicap.Location = New System.Drawing.Point(9, 162)
        Me.lblHandicap.Name = "lblHandicap"
        Me.lblHandicap.Size = New System.Drawing.Size(158, 13)
        Me.lblHandicap.TabIndex = 278
        Me.lblHandicap.Text = "อุปการะคนพิการ หรือ ทุพพลภาพ"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 165)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(167, 13)
        Me.Label8.TabIndex = 271
        Me.Label8.Text = "เงินสนับสนุนเพื่อการกีฬา(จ่ายจริง)"
        Me.Label8.Visible = False
        '
        'lblStudy
        '
        Me.lblStudy.AutoSize = True
        Me.lblStudy.Location = New System.Drawing.Point(9, 141)
        Me.lblStudy.Name = "lblStudy"
        Me.lblStudy.Size = New System.Drawing.Size(177, 13)
        Me.lblStudy.TabIndex = 258
        Me.lblStudy.Text = "เงินสนับสนุนเพื่อการศึกษา/การกีฬา"
        '
        'lblRMF
        '
        Me.lblRMF.AutoSize = True
        Me.lblRMF.Location = New System.Drawing.Point(9, 100)
        Me.lblRMF.Name = "lblRMF"
        Me.lblRMF.Size = New System.Drawing.Size(168, 13)
        Me.lblRMF.TabIndex = 256
        Me.lblRMF.Text = "หน่วยลงทุนเพื่อการเลี้ยงชีพ (RMF)"
        '
        'lblLTF
        '
        Me.lblLTF.AutoSize = True
        Me.lblLTF.Location = New System.Drawing.Point(9, 121)
        Me.lblLTF.Name = "lblLTF"
        Me.lblLTF.Size = New System.Drawing.Size(143, 13)
        Me.lblLTF.TabIndex = 170
        Me.lblLTF.Text = "กองทุนรวมหุ้นระยะยาว (LTF)"
        Me.lblLTF.Visible = False
        '
        'lblCollect
        '
        Me.lblCollect.AutoSize = True
        Me.lblCollect.Location = New System.Drawing.Point(11, 15)
        Me.lblCollect.Name = "lblCollect"
        Me.lblCollect.Size = New System.Drawing.Size(108, 13)
        Me.lblCollect.TabIndex = 167
        Me.lblCollect.Text = "เงินสะสม กบข.ไม่เกิน"
        '
        'lblInterest
        '
        Me.lblInterest.AutoSize = True
        Me.lblInterest.Location = New System.Drawing.Point(11, 78)
        Me.lblInterest.Name = "lblInterest"
        Me.lblInterest.Size = New System.Drawing.Size(136, 13)
        Me.lblInterest.TabIndex = 159
        Me.lblInterest.Text = "ดอกเบี้ยเงินกู้ที่อยู่อาศัยทั้งปี"
        '
        'lblInsurePerson
        '
        Me.lblInsurePerson.AutoSize = True
        Me.lblInsurePerson.Location = New System.Drawing.Point(11, 37)
        Me.lblInsurePerson.Name = "lblInsurePerson"
        Me.lblInsurePerson.Size = New System.Drawing.Size(78, 13)
        Me.lblInsurePerson.TabIndex = 157
        Me.lblInsurePerson.Text = "เบี้ยประกันทั้งปี"
        '
        'lblTaxTypeSP
        '
        Me.lblTaxTypeSP.AutoSize = True
        Me.lblTaxTypeSP.Location = New System.Drawing.Point(289, 33)
        Me.lblTaxTypeSP.Name = "lblTaxTypeSP"
        Me.lblTaxTypeSP.Size = New System.Drawing.Size(112, 13)
        Me.lblTaxTypeSP.TabIndex = 155
        Me.lblTaxTypeSP.Text = "การคำนวณภาษีคู่สมรส"
        '
        'lblSpouseWS
        '
        Me.lblSpouseWS.AutoSize = True
        Me.lblSpouseWS.Location = New System.Drawing.Point(289, 14)
        Me.lblSpouseWS.Name = "lblSpouseWS"
        Me.lblSpouseWS.Size = New System.Drawing.Size(118, 13)
        Me.lblSpouseWS.TabIndex = 153
        Me.lblSpouseWS.Text = "สถานะการทำงานคู่สมรส"
        '
        'lblComfort
        '
        Me.lblComfort.AutoSize = True
        Me.lblComfort.Location = New System.Drawing.Point(10, 185)
        Me.lblComfort.Name = "lblComfort"
        Me.lblComfort.Size = New System.Drawing.Size(137, 13)
        Me.lblComfort.TabIndex = 168
        Me.lblComfort.Text = "เงินกองทุนสงเคราะห์เอกชน"
        '
        'lblDonate
        '
        Me.lblDonate.AutoSize = True
        Me.lblDonate.Location = New System.Drawing.Point(12, 206)
        Me.lblDonate.Name = "lblDonate"
        Me.lblDonate.Size = New System.Drawing.Size(95, 13)
        Me.lblDonate.TabIndex = 163
        Me.lblDonate.Text = "ยอดเงินบริจาคทั้งปี"
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.txtCarRepair)
        Me.GroupBox27.Controls.Add(Me.Label70)
        Me.GroupBox27.Controls.Add(Me.Label60)
        Me.GroupBox27.Controls.Add(Me.txtHomeRepair)
        Me.GroupBox27.Controls.Add(Me.Label72)
        Me.GroupBox27.Location = New System.Drawing.Point(5, 277)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(289, 79)
        Me.GroupBox27.TabIndex = 291
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "มาตรการฟื้นฟูผู้ได้รับผบกระทบจากอุทกภัย"
        Me.GroupBox27.Visible = False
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
        Me.XpGradientPanel5.BackColor = System.Drawing.Color.MistyRose
        Me.XpGradientPanel5.Controls.Add(Me.GBSP)
        Me.XpGradientPanel5.Controls.Add(Me.GroupBox17)
        Me.XpGradientPanel5.Controls.Add(Me.GBSW)
        Me.XpGradientPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel5.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel5.Location = New System.Drawing.Point(3, 3)
        Me.XpGradientPanel5.Name = "XpGradientPanel5"
        Me.XpGradientPanel5.Size = New System.Drawing.Size(579, 365)
        Me.XpGradientPanel5.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel5.TabIndex = 300
        '
        'GBSP
        '
        Me.GBSP.BackColor = System.Drawing.Color.Transparent
        Me.GBSP.Controls.Add(Me.lblSPPF)
        Me.GBSP.Controls.Add(Me.txtSPPF)
        Me.GBSP.Controls.Add(Me.lblSPTax)
        Me.GBSP.Controls.Add(Me.txtSPTax)
        Me.GBSP.Controls.Add(Me.lblSPSSF)
        Me.GBSP.Controls.Add(Me.txtSPSSF)
        Me.GBSP.Controls.Add(Me.lblSPTotalIncome)
        Me.GBSP.Controls.Add(Me.txtSPTotalIncome)
        Me.GBSP.Location = New System.Drawing.Point(452, 129)
        Me.GBSP.Name = "GBSP"
        Me.GBSP.Size = New System.Drawing.Size(122, 227)
        Me.GBSP.TabIndex = 298
        Me.GBSP.TabStop = False
        Me.GBSP.Text = "รายได้สะสมคู่สมรส"
        '
        'lblSPPF
        '
        Me.lblSPPF.AutoSize = True
        Me.lblSPPF.Location = New System.Drawing.Point(14, 160)
        Me.lblSPPF.Name = "lblSPPF"
        Me.lblSPPF.Size = New System.Drawing.Size(96, 13)
        Me.lblSPPF.TabIndex = 175
        Me.lblSPPF.Text = "กองทุนสำรองฯ ทั้งปี"
        '
        'txtSPPF
        '
        Me.txtSPPF.Location = New System.Drawing.Point(14, 176)
        Me.txtSPPF.Name = "txtSPPF"
        Me.txtSPPF.Size = New System.Drawing.Size(96, 20)
        Me.txtSPPF.TabIndex = 174
        '
        'lblSPTax
        '
        Me.lblSPTax.AutoSize = True
        Me.lblSPTax.Location = New System.Drawing.Point(14, 120)
        Me.lblSPTax.Name = "lblSPTax"
        Me.lblSPTax.Size = New System.Drawing.Size(46, 13)
        Me.lblSPTax.TabIndex = 173
        Me.lblSPTax.Text = "ภาษีทั้งปี"
        '
        'txtSPTax
        '
        Me.txtSPTax.Location = New System.Drawing.Point(14, 136)
        Me.txtSPTax.Name = "txtSPTax"
        Me.txtSPTax.Size = New System.Drawing.Size(96, 20)
        Me.txtSPTax.TabIndex = 172
        '
        'lblSPSSF
        '
        Me.lblSPSSF.AutoSize = True
        Me.lblSPSSF.Location = New System.Drawing.Point(14, 80)
        Me.lblSPSSF.Name = "lblSPSSF"
        Me.lblSPSSF.Size = New System.Drawing.Size(49, 13)
        Me.lblSPSSF.TabIndex = 171
        Me.lblSPSSF.Text = "ปกส.ทั้งปี"
        '
        'txtSPSSF
        '
        Me.txtSPSSF.Location = New System.Drawing.Point(14, 96)
        Me.txtSPSSF.Name = "txtSPSSF"
        Me.txtSPSSF.Size = New System.Drawing.Size(96, 20)
        Me.txtSPSSF.TabIndex = 170
        '
        'lblSPTotalIncome
        '
        Me.lblSPTotalIncome.AutoSize = True
        Me.lblSPTotalIncome.Location = New System.Drawing.Point(14, 40)
        Me.lblSPTotalIncome.Name = "lblSPTotalIncome"
        Me.lblSPTotalIncome.Size = New System.Drawing.Size(91, 13)
        Me.lblSPTotalIncome.TabIndex = 169
        Me.lblSPTotalIncome.Text = "รายได้รวมคิดภาษี"
        Me.lblSPTotalIncome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.GroupBox17.Controls.Add(Me.lblHomeSp)
        Me.GroupBox17.Controls.Add(Me.txtSPSport)
        Me.GroupBox17.Controls.Add(Me.lblSPSport)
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
        Me.GroupBox17.Controls.Add(Me.lblSPRMF)
        Me.GroupBox17.Controls.Add(Me.txtSPLTF)
        Me.GroupBox17.Controls.Add(Me.lblSPLTF)
        Me.GroupBox17.Controls.Add(Me.txtSPStudy)
        Me.GroupBox17.Controls.Add(Me.lblSPComfort)
        Me.GroupBox17.Controls.Add(Me.lblSPCollect)
        Me.GroupBox17.Controls.Add(Me.txtSPDonate)
        Me.GroupBox17.Controls.Add(Me.lblSPStudy)
        Me.GroupBox17.Controls.Add(Me.txtSPInterest)
        Me.GroupBox17.Controls.Add(Me.lblSPDonate)
        Me.GroupBox17.Controls.Add(Me.txtSPComfort)
        Me.GroupBox17.Controls.Add(Me.lblSPInterest)
        Me.GroupBox17.Controls.Add(Me.txtSPCollect)
        Me.GroupBox17.Controls.Add(Me.lblSPInsure)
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
        'lblHomeSp
        '
        Me.lblHomeSp.AutoSize = True
        Me.lblHomeSp.Location = New System.Drawing.Point(21, 136)
        Me.lblHomeSp.Name = "lblHomeSp"
        Me.lblHomeSp.Size = New System.Drawing.Size(174, 13)
        Me.lblHomeSp.TabIndex = 277
        Me.lblHomeSp.Text = "ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย"
        Me.lblHomeSp.Visible = False
        '
        'txtSPSport
        '
        Me.txtSPSport.Location = New System.Drawing.Point(267, 222)
        Me.txtSPSport.Name = "txtSPSport"
        Me.txtSPSport.Size = New System.Drawing.Size(120, 20)
        Me.txtSPSport.TabIndex = 276
        Me.txtSPSport.Visible = False
        '
        'lblSPSport
        '
        Me.lblSPSport.AutoSize = True
        Me.lblSPSport.Location = New System.Drawing.Point(21, 225)
        Me.lblSPSport.Name = "lblSPSport"
        Me.lblSPSport.Size = New System.Drawing.Size(167, 13)
        Me.lblSPSport.TabIndex = 275
        Me.lblSPSport.Text = "เงินสนับสนุนเพื่อการกีฬา(จ่ายจริง)"
        Me.lblSPSport.Visible = False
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
        'lblSPRMF
        '
        Me.lblSPRMF.AutoSize = True
        Me.lblSPRMF.Location = New System.Drawing.Point(21, 158)
        Me.lblSPRMF.Name = "lblSPRMF"
        Me.lblSPRMF.Size = New System.Drawing.Size(168, 13)
        Me.lblSPRMF.TabIndex = 254
        Me.lblSPRMF.Text = "หน่วยลงทุนเพื่อการเลี้ยงชีพ (RMF)"
        '
        'txtSPLTF
        '
        Me.txtSPLTF.Location = New System.Drawing.Point(267, 178)
        Me.txtSPLTF.Name = "txtSPLTF"
        Me.txtSPLTF.Size = New System.Drawing.Size(120, 20)
        Me.txtSPLTF.TabIndex = 191
        '
        'lblSPLTF
        '
        Me.lblSPLTF.AutoSize = True
        Me.lblSPLTF.Location = New System.Drawing.Point(21, 181)
        Me.lblSPLTF.Name = "lblSPLTF"
        Me.lblSPLTF.Size = New System.Drawing.Size(143, 13)
        Me.lblSPLTF.TabIndex = 190
        Me.lblSPLTF.Text = "กองทุนรวมหุ้นระยะยาว (LTF)"
        '
        'txtSPStudy
        '
        Me.txtSPStudy.Location = New System.Drawing.Point(267, 200)
        Me.txtSPStudy.Name = "txtSPStudy"
        Me.txtSPStudy.Size = New System.Drawing.Size(120, 20)
        Me.txtSPStudy.TabIndex = 189
        '
        'lblSPComfort
        '
        Me.lblSPComfort.AutoSize = True
        Me.lblSPComfort.Location = New System.Drawing.Point(21, 45)
        Me.lblSPComfort.Name = "lblSPComfort"
        Me.lblSPComfort.Size = New System.Drawing.Size(137, 13)
        Me.lblSPComfort.TabIndex = 188
        Me.lblSPComfort.Text = "เงินกองทุนสงเคราะห์เอกชน"
        '
        'lblSPCollect
        '
        Me.lblSPCollect.AutoSize = True
        Me.lblSPCollect.Location = New System.Drawing.Point(21, 22)
        Me.lblSPCollect.Name = "lblSPCollect"
        Me.lblSPCollect.Size = New System.Drawing.Size(108, 13)
        Me.lblSPCollect.TabIndex = 187
        Me.lblSPCollect.Text = "เงินสะสม กบข.ไม่เกิน"
        '
        'txtSPDonate
        '
        Me.txtSPDonate.Location = New System.Drawing.Point(267, 62)
        Me.txtSPDonate.Name = "txtSPDonate"
        Me.txtSPDonate.Size = New System.Drawing.Size(120, 20)
        Me.txtSPDonate.TabIndex = 186
        '
        'lblSPStudy
        '
        Me.lblSPStudy.AutoSize = True
        Me.lblSPStudy.Location = New System.Drawing.Point(21, 203)
        Me.lblSPStudy.Name = "lblSPStudy"
        Me.lblSPStudy.Size = New System.Drawing.Size(177, 13)
        Me.lblSPStudy.TabIndex = 185
        Me.lblSPStudy.Text = "เงินสนับสนุนเพื่อการศึกษา/การกีฬา"
        '
        'txtSPInterest
        '
        Me.txtSPInterest.Location = New System.Drawing.Point(267, 109)
        Me.txtSPInterest.Name = "txtSPInterest"
        Me.txtSPInterest.Size = New System.Drawing.Size(120, 20)
        Me.txtSPInterest.TabIndex = 184
        '
        'lblSPDonate
        '
        Me.lblSPDonate.AutoSize = True
        Me.lblSPDonate.Location = New System.Drawing.Point(21, 69)
        Me.lblSPDonate.Name = "lblSPDonate"
        Me.lblSPDonate.Size = New System.Drawing.Size(95, 13)
        Me.lblSPDonate.TabIndex = 183
        Me.lblSPDonate.Text = "ยอดเงินบริจาคทั้งปี"
        '
        'txtSPComfort
        '
        Me.txtSPComfort.Location = New System.Drawing.Point(267, 38)
        Me.txtSPComfort.Name = "txtSPComfort"
        Me.txtSPComfort.Size = New System.Drawing.Size(120, 20)
        Me.txtSPComfort.TabIndex = 182
        '
        'lblSPInterest
        '
        Me.lblSPInterest.AutoSize = True
        Me.lblSPInterest.Location = New System.Drawing.Point(21, 116)
        Me.lblSPInterest.Name = "lblSPInterest"
        Me.lblSPInterest.Size = New System.Drawing.Size(136, 13)
        Me.lblSPInterest.TabIndex = 181
        Me.lblSPInterest.Text = "ดอกเบี้ยเงินกู้ที่อยู่อาศัยทั้งปี"
        '
        'txtSPCollect
        '
        Me.txtSPCollect.Location = New System.Drawing.Point(267, 15)
        Me.txtSPCollect.Name = "txtSPCollect"
        Me.txtSPCollect.Size = New System.Drawing.Size(120, 20)
        Me.txtSPCollect.TabIndex = 180
        '
        'lblSPInsure
        '
        Me.lblSPInsure.AutoSize = True
        Me.lblSPInsure.Location = New System.Drawing.Point(21, 93)
        Me.lblSPInsure.Name = "lblSPInsure"
        Me.lblSPInsure.Size = New System.Drawing.Size(78, 13)
        Me.lblSPInsure.TabIndex = 179
        Me.lblSPInsure.Text = "เบี้ยประกันทั้งปี"
        '
        'txtSPInsure
        '
        Me.txtSPInsure.Location = New System.Drawing.Point(267, 86)
        Me.txtSPInsure.Name = "txtSPInsure"
        Me.txtSPInsure.Size = New System.Drawing.Size(120, 20)
        Me.txtSPInsure.TabIndex = 178
        '
        'GBSW
        '
        Me.GBSW.BackColor = System.Drawing.Color.Transparent
        Me.GBSW.Controls.Add(Me.txtIdentitySW)
        Me.GBSW.Controls.Add(Me.lblIdentitySW)
        Me.GBSW.Controls.Add(Me.txtLNameSW)
        Me.GBSW.Controls.Add(Me.txtFNameSW)
        Me.GBSW.Controls.Add(Me.lblFNameSW)
        Me.GBSW.Controls.Add(Me.lblLNameSW)
        Me.GBSW.Location = New System.Drawing.Point(452, 2)
        Me.GBSW.Name = "GBSW"
        Me.GBSW.Size = New System.Drawing.Size(122, 123)
        Me.GBSW.TabIndex = 299
        Me.GBSW.TabStop = False
        Me.GBSW.Text = "ข้อมูลคู่สมรส"
        '
        'txtIdentitySW
        '
        Me.txtIdentitySW.Location = New System.Drawing.Point(8, 96)
        Me.txtIdentitySW.Name = "txtIdentitySW"
        Me.txtIdentitySW.Size = New System.Drawing.Size(96, 20)
        Me.txtIdentitySW.TabIndex = 191
        '
        'lblIdentitySW
        '
        Me.lblIdentitySW.Location = New System.Drawing.Point(8, 80)
        Me.lblIdentitySW.Name = "lblIdentitySW"
        Me.lblIdentitySW.Size = New System.Drawing.Size(96, 16)
        Me.lblIdentitySW.TabIndex = 190
        Me.lblIdentitySW.Text = "เลขที่บัตรประชาชน"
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
        'lblFNameSW
        '
        Me.lblFNameSW.Location = New System.Drawing.Point(3, 28)
        Me.lblFNameSW.Name = "lblFNameSW"
        Me.lblFNameSW.Size = New System.Drawing.Size(24, 16)
        Me.lblFNameSW.TabIndex = 0
        Me.lblFNameSW.Text = "ชื่อ"
        '
        'lblLNameSW
        '
        Me.lblLNameSW.Location = New System.Drawing.Point(3, 51)
        Me.lblLNameSW.Name = "lblLNameSW"
        Me.lblLNameSW.Size = New System.Drawing.Size(33, 17)
        Me.lblLNameSW.TabIndex = 192
        Me.lblLNameSW.Text = "สกุล"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.XpGradientPanel8)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(585, 371)
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = "ค่าลดหย่อนเฉพาะปี"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'XpGradientPanel8
        '
        Me.XpGradientPanel8.BackColor = System.Drawing.Color.MistyRose
        Me.XpGradientPanel8.Controls.Add(Me.gbfes)
        Me.XpGradientPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel8.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel8.Location = New System.Drawing.Point(3, 3)
        Me.XpGradientPanel8.Name = "XpGradientPanel8"
        Me.XpGradientPanel8.Size = New System.Drawing.Size(579, 365)
        Me.XpGradientPanel8.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel8.TabIndex = 303
        '
        'gbfes
        '
        Me.gbfes.BackColor = System.Drawing.Color.Transparent
        Me.gbfes.Controls.Add(Me.Label123)
        Me.gbfes.Controls.Add(Me.Label122)
        Me.gbfes.Controls.Add(Me.txtShopping)
        Me.gbfes.Controls.Add(Me.Label115)
        Me.gbfes.Controls.Add(Me.txtfes_2)
        Me.gbfes.Controls.Add(Me.Label114)
        Me.gbfes.Controls.Add(Me.txtfes_1)
        Me.gbfes.Controls.Add(Me.Label113)
        Me.gbfes.Controls.Add(Me.txtfes)
        Me.gbfes.Controls.Add(Me.Label112)
        Me.gbfes.Location = New System.Drawing.Point(9, 10)
        Me.gbfes.Name = "gbfes"
        Me.gbfes.Size = New System.Drawing.Size(318, 165)
        Me.gbfes.TabIndex = 306
        Me.gbfes.TabStop = False
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(26, 106)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(119, 13)
        Me.Label123.TabIndex = 310
        Me.Label123.Text = " Electronic ผ่าน Internet"
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(23, 39)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(81, 13)
        Me.Label122.TabIndex = 309
        Me.Label122.Text = " หรือรถจักรยาน"
        '
        'txtShopping
        '
        Me.txtShopping.Location = New System.Drawing.Point(200, 132)
        Me.txtShopping.Name = "txtShopping"
        Me.txtShopping.Size = New System.Drawing.Size(98, 20)
        Me.txtShopping.TabIndex = 308
        Me.txtShopping.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(25, 135)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(160, 13)
        Me.Label115.TabIndex = 307
        Me.Label115.Text = "ค่าซื้อสินค้าหรือบริการในประเทศ"
        Me.Label115.Visible = False
        '
        'txtfes_2
        '
        Me.txtfes_2.Location = New System.Drawing.Point(200, 93)
        Me.txtfes_2.Name = "txtfes_2"
        Me.txtfes_2.Size = New System.Drawing.Size(98, 20)
        Me.txtfes_2.TabIndex = 306
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(26, 89)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(163, 13)
        Me.Label114.TabIndex = 305
        Me.Label114.Text = "หนังสือ หนังสือที่อยู่ในรูปของข้อมูล"
        '
        'txtfes_1
        '
        Me.txtfes_1.Location = New System.Drawing.Point(200, 58)
        Me.txtfes_1.Name = "txtfes_1"
        Me.txtfes_1.Size = New System.Drawing.Size(98, 20)
        Me.txtfes_1.TabIndex = 304
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(27, 62)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(66, 13)
        Me.Label113.TabIndex = 303
        Me.Label113.Text = "สินค้า OTOP"
        '
        'txtfes
        '
        Me.txtfes.Location = New System.Drawing.Point(200, 26)
        Me.txtfes.Name = "txtfes"
        Me.txtfes.Size = New System.Drawing.Size(98, 20)
        Me.txtfes.TabIndex = 302
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(26, 24)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(167, 13)
        Me.Label112.TabIndex = 301
        Me.Label112.Text = "ยางล้อรถยนต์ หรือรถจักรยานยนต์"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.MistyRose
        Me.TabPage4.Controls.Add(Me.XpGradientPanel6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(616, 427)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "เงินเดือนรวม"
        '
        'XpGradientPanel6
        '
        Me.XpGradientPanel6.Controls.Add(Me.GroupBox25)
        Me.XpGradientPanel6.Controls.Add(Me.GroupBox24)
        Me.XpGradientPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel6.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel6.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel6.Name = "XpGradientPanel6"
        Me.XpGradientPanel6.Size = New System.Drawing.Size(616, 427)
        Me.XpGradientPanel6.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel6.TabIndex = 341
        '
        'GroupBox25
        '
        Me.GroupBox25.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox25.Controls.Add(Me.GridFix)
        Me.GroupBox25.Enabled = False
        Me.GroupBox25.Location = New System.Drawing.Point(19, 71)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(576, 336)
        Me.GroupBox25.TabIndex = 338
        Me.GroupBox25.TabStop = False
        '
        'GridFix
        '
        Me.GridFix.AlternatingColors = True
        Me.GridFix.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridFix.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout120.LayoutString = resources.GetString("GridEXLayout120.LayoutString")
        Me.GridFix.DesignTimeLayout = GridEXLayout120
        Me.GridFix.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridFix.Enabled = False
        Me.GridFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridFix.GroupByBoxVisible = False
        Me.GridFix.Location = New System.Drawing.Point(16, 16)
        Me.GridFix.Name = "GridFix"
        Me.GridFix.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridFix.Size = New System.Drawing.Size(544, 304)
        Me.GridFix.TabIndex = 16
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
    End Sub

End Class
