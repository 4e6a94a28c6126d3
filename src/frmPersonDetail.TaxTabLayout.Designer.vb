Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetail))
        Dim GridEXLayout156 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim ButtonBarGroup88 As Janus.Windows.ButtonBar.ButtonBarGroup = New Janus.Windows.ButtonBar.ButtonBarGroup
        Dim GridEXLayout157 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout158 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout159 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout138 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Label6.Location = New System.Drawing.Point(8, 40)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(54, 13)
        Label6.TabIndex = 246
        Label6.Text = "เลขที่บัญชี"
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(8, 64)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(57, 13)
        Label4.TabIndex = 245
        Label4.Text = "ชื่อธนาคาร"
        '
        'cmbBankName
        '
        cmbBankName.BackColor = System.Drawing.SystemColors.Window
        cmbBankName.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout156.LayoutString = resources.GetString("GridEXLayout156.LayoutString")
        cmbBankName.DesignTimeLayout = GridEXLayout156
        cmbBankName.DisplayMember = "BankNameT"
        cmbBankName.ForeColor = System.Drawing.SystemColors.WindowText
        cmbBankName.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        cmbBankName.Location = New System.Drawing.Point(80, 64)
        cmbBankName.Name = "cmbBankName"
        cmbBankName.Size = New System.Drawing.Size(120, 20)
        cmbBankName.TabIndex = 244
        cmbBankName.ValueMember = "BankNameID"
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(8, 16)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(61, 13)
        Label5.TabIndex = 243
        Label5.Text = "การจ่ายเงิน"
        '
        'GroupBox6
        '
        GroupBox6.BackColor = System.Drawing.Color.Transparent
        GroupBox6.Controls.Add(Me.ChkPeriod5)
        GroupBox6.Controls.Add(Me.chkPeriod3)
        GroupBox6.Controls.Add(Me.chkPeriod2)
        GroupBox6.Controls.Add(Me.chkPeriod4)
        GroupBox6.Controls.Add(Me.chkPeriodSP)
        GroupBox6.Controls.Add(Me.chkPeriod1)
        GroupBox6.Location = New System.Drawing.Point(450, 244)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New System.Drawing.Size(156, 96)
        GroupBox6.TabIndex = 295
        GroupBox6.TabStop = False
        GroupBox6.Text = "งวดการประมวลผล"
        '
        'ChkPeriod5
        '
        Me.ChkPeriod5.Location = New System.Drawing.Point(8, 72)
        Me.ChkPeriod5.Name = "ChkPeriod5"
        Me.ChkPeriod5.Size = New System.Drawing.Size(72, 16)
        Me.ChkPeriod5.TabIndex = 5
        Me.ChkPeriod5.Text = "งวดที่ 5"
        '
        'chkPeriod3
        '
        Me.chkPeriod3.Location = New System.Drawing.Point(8, 48)
        Me.chkPeriod3.Name = "chkPeriod3"
        Me.chkPeriod3.Size = New System.Drawing.Size(72, 16)
        Me.chkPeriod3.TabIndex = 4
        Me.chkPeriod3.Text = "งวดที่ 3"
        '
        'chkPeriod2
        '
        Me.chkPeriod2.Location = New System.Drawing.Point(80, 24)
        Me.chkPeriod2.Name = "chkPeriod2"
        Me.chkPeriod2.Size = New System.Drawing.Size(72, 16)
        Me.chkPeriod2.TabIndex = 3
        Me.chkPeriod2.Text = "งวดที่ 2"
        '
        'chkPeriod4
        '
        Me.chkPeriod4.Location = New System.Drawing.Point(80, 48)
        Me.chkPeriod4.Name = "chkPeriod4"
        Me.chkPeriod4.Size = New System.Drawing.Size(72, 16)
        Me.chkPeriod4.TabIndex = 2
        Me.chkPeriod4.Text = "งวดที่ 4"
        '
        'chkPeriodSP
        '
        Me.chkPeriodSP.Location = New System.Drawing.Point(80, 72)
        Me.chkPeriodSP.Name = "chkPeriodSP"
        Me.chkPeriodSP.Size = New System.Drawing.Size(64, 16)
        Me.chkPeriodSP.TabIndex = 1
        Me.chkPeriodSP.Text = "งวดพิเศษ"
        '
        'chkPeriod1
        '
        Me.chkPeriod1.Location = New System.Drawing.Point(8, 24)
        Me.chkPeriod1.Name = "chkPeriod1"
        Me.chkPeriod1.Size = New System.Drawing.Size(72, 16)
        Me.chkPeriod1.TabIndex = 0
        Me.chkPeriod1.Text = "งวดที่ 1"
        '
        'chkNation
        '
        chkNation.BackColor = System.Drawing.Color.Transparent
        chkNation.Location = New System.Drawing.Point(448, 225)
        chkNation.Name = "chkNation"
        chkNation.Size = New System.Drawing.Size(96, 16)
        chkNation.TabIndex = 0
        chkNation.Text = "ชาวต่างชาติ"
        chkNation.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        GroupBox2.BackColor = System.Drawing.Color.Transparent
        GroupBox2.Controls.Add(Me.btnPic)
        GroupBox2.Location = New System.Drawing.Point(451, 179)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(152, 40)
        GroupBox2.TabIndex = 284
        GroupBox2.TabStop = False
        '
        'btnPic
        '
        btnPic.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        btnPic.Enabled = False
        btnPic.FlatStyle = System.Windows.Forms.FlatStyle.System
        btnPic.Location = New System.Drawing.Point(8, 8)
        btnPic.Name = "btnPic"
        btnPic.Size = New System.Drawing.Size(136, 25)
        btnPic.TabIndex = 0
        btnPic.Text = "เลือกรูป"
        btnPic.UseVisualStyleBackColor = False
        '
        'ButtonBar2
        '
        Me.ButtonBar2.Controls.Add(Me.ButtonBarContainerControl2)
        ButtonBarGroup88.Container = True
        ButtonBarGroup88.ContainerControl = Me.ButtonBarContainerControl2
        ButtonBarGroup88.Key = "Group1"
        ButtonBarGroup88.Text = "รูปภาพ"
        Me.ButtonBar2.Groups.AddRange(New Janus.Windows.ButtonBar.ButtonBarGroup() {ButtonBarGroup88})
        Me.ButtonBar2.Location = New System.Drawing.Point(451, 7)
        Me.ButtonBar2.Name = "ButtonBar2"
        Me.ButtonBar2.Size = New System.Drawing.Size(152, 172)
        Me.ButtonBar2.TabIndex = 283
        Me.ButtonBar2.Text = "ButtonBar2"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage2.Controls.Add(Me.XpGradientPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(616, 423)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "ภาษี / ประกันสังคม / กองทุนฯ"
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox22)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox11)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox19)
        Me.XpGradientPanel2.Controls.Add(Me.Button12)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox21)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox20)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(616, 423)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 8
        '
        'GroupBox22
        '
        GroupBox22.BackColor = System.Drawing.Color.Transparent
        GroupBox22.Controls.Add(Me.Label40)
        GroupBox22.Controls.Add(Me.txtHourMOT)
        GroupBox22.Controls.Add(Me.Label41)
        GroupBox22.Controls.Add(Me.Label42)
        GroupBox22.Controls.Add(Me.txtDateMOT)
        GroupBox22.Controls.Add(Me.Label43)
        GroupBox22.Location = New System.Drawing.Point(299, 332)
        GroupBox22.Name = "GroupBox22"
        GroupBox22.Size = New System.Drawing.Size(296, 72)
        GroupBox22.TabIndex = 306
        GroupBox22.TabStop = False
        GroupBox22.Text = "การตั้งค่าเวลา-ค่าล่วงเวลา"
        '
        'Label40
        '
        Label40.AutoSize = True
        Label40.Location = New System.Drawing.Point(217, 44)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(49, 13)
        Label40.TabIndex = 189
        Label40.Text = "ชม. / วัน"
        '
        'txtHourMOT
        '
        Me.txtHourMOT.Location = New System.Drawing.Point(152, 40)
        Me.txtHourMOT.Name = "txtHourMOT"
        Me.txtHourMOT.Size = New System.Drawing.Size(40, 20)
        Me.txtHourMOT.TabIndex = 188
        '
        'Label41
        '
        Label41.AutoSize = True
        Label41.Location = New System.Drawing.Point(25, 44)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(104, 13)
        Label41.TabIndex = 187
        Label41.Text = "จำนวน ชม.วันทำงาน"
        '
        'Label42
        '
        Label42.AutoSize = True
        Label42.Location = New System.Drawing.Point(217, 20)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(58, 13)
        Label42.TabIndex = 183
        Label42.Text = "วัน / เดือน"
        '
        'txtDateMOT
        '
        Me.txtDateMOT.Location = New System.Drawing.Point(152, 16)
        Me.txtDateMOT.Name = "txtDateMOT"
        Me.txtDateMOT.Size = New System.Drawing.Size(40, 20)
        Me.txtDateMOT.TabIndex = 182
        '
        'Label43
        '
        Label43.AutoSize = True
        Label43.Location = New System.Drawing.Point(25, 20)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(84, 13)
        Label43.TabIndex = 175
        Label43.Text = "จำนวนวันทำงาน"
        '
        'GroupBox11
        '
        GroupBox11.BackColor = System.Drawing.Color.Transparent
        GroupBox11.Controls.Add(Me.Label37)
        GroupBox11.Controls.Add(Me.txtHourM)
        GroupBox11.Controls.Add(Me.Label38)
        GroupBox11.Controls.Add(Me.Label33)
        GroupBox11.Controls.Add(Me.txtDateM)
        GroupBox11.Controls.Add(Me.Label35)
        GroupBox11.Location = New System.Drawing.Point(12, 332)
        GroupBox11.Name = "GroupBox11"
        GroupBox11.Size = New System.Drawing.Size(280, 72)
        GroupBox11.TabIndex = 305
        GroupBox11.TabStop = False
        GroupBox11.Text = "การตั้งค่าเวลา-การมาทำงาน"
        '
        'Label37
        '
        Label37.AutoSize = True
        Label37.Location = New System.Drawing.Point(195, 48)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(49, 13)
        Label37.TabIndex = 189
        Label37.Text = "ชม. / วัน"
        '
        'txtHourM
        '
        Me.txtHourM.Location = New System.Drawing.Point(128, 40)
        Me.txtHourM.Name = "txtHourM"
        Me.txtHourM.Size = New System.Drawing.Size(48, 20)
        Me.txtHourM.TabIndex = 188
        '
        'Label38
        '
        Label38.AutoSize = True
        Label38.Location = New System.Drawing.Point(8, 44)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(104, 13)
        Label38.TabIndex = 187
        Label38.Text = "จำนวน ชม.วันทำงาน"
        '
        'Label33
        '
        Label33.AutoSize = True
        Label33.Location = New System.Drawing.Point(195, 20)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(58, 13)
        Label33.TabIndex = 183
        Label33.Text = "วัน / เดือน"
        '
        'txtDateM
        '
        Me.txtDateM.Location = New System.Drawing.Point(128, 16)
        Me.txtDateM.Name = "txtDateM"
        Me.txtDateM.Size = New System.Drawing.Size(48, 20)
        Me.txtDateM.TabIndex = 182
        '
        'Label35
        '
        Label35.AutoSize = True
        Label35.Location = New System.Drawing.Point(8, 20)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(84, 13)
        Label35.TabIndex = 175
        Label35.Text = "จำนวนวันทำงาน"
        '
        'GroupBox19
        '
        GroupBox19.BackColor = System.Drawing.Color.Transparent
        GroupBox19.Controls.Add(Me.Label87)
        GroupBox19.Controls.Add(Me.txtMT)
        GroupBox19.Controls.Add(Me.Chk95)
        GroupBox19.Controls.Add(Me.MultiColumnCombo1)
        GroupBox19.Controls.Add(Me.chkTaxPWCIAS)
        GroupBox19.Controls.Add(Me.btnTaxAdd)
        GroupBox19.Controls.Add(Me.btnTax)
        GroupBox19.Controls.Add(Me.cmbBranchTax)
        GroupBox19.Controls.Add(Me.GroupBox14)
        GroupBox19.Controls.Add(Me.GroupBox15)
        GroupBox19.Controls.Add(Me.cmbTaxType)
        GroupBox19.Controls.Add(Me.chkTax)
        GroupBox19.Controls.Add(Me.chkTax3)
        GroupBox19.Controls.Add(Me.Label57)
        GroupBox19.Controls.Add(Me.Label18)
        GroupBox19.Location = New System.Drawing.Point(12, 6)
        GroupBox19.Name = "GroupBox19"
        GroupBox19.Size = New System.Drawing.Size(360, 152)
        GroupBox19.TabIndex = 304
        GroupBox19.TabStop = False
        GroupBox19.Text = "ภาษี"
        '
        'Label87
        '
        Label87.AutoSize = True
        Label87.Location = New System.Drawing.Point(168, 64)
        Label87.Name = "Label87"
        Label87.Size = New System.Drawing.Size(33, 13)
        Label87.TabIndex = 184
        Label87.Text = "เดือน"
        Label87.Visible = False
        '
        'txtMT
        '
        Me.txtMT.Location = New System.Drawing.Point(116, 61)
        Me.txtMT.Name = "txtMT"
        Me.txtMT.Size = New System.Drawing.Size(51, 20)
        Me.txtMT.TabIndex = 190
        Me.txtMT.Visible = False
        '
        'Chk95
        '
        Me.Chk95.Location = New System.Drawing.Point(17, 46)
        Me.Chk95.Name = "Chk95"
        Me.Chk95.Size = New System.Drawing.Size(95, 17)
        Me.Chk95.TabIndex = 259
        Me.Chk95.Text = "ภงด.95 (ROH)"
        '
        'MultiColumnCombo1
        '
        Me.MultiColumnCombo1.BackColor = System.Drawing.SystemColors.Window
        Me.MultiColumnCombo1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout157.LayoutString = resources.GetString("GridEXLayout157.LayoutString")
        Me.MultiColumnCombo1.DesignTimeLayout = GridEXLayout157
        Me.MultiColumnCombo1.DisplayMember = "BranchTaxaddID"
        Me.MultiColumnCombo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MultiColumnCombo1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.MultiColumnCombo1.Location = New System.Drawing.Point(193, 11)
        Me.MultiColumnCombo1.Name = "MultiColumnCombo1"
        Me.MultiColumnCombo1.Size = New System.Drawing.Size(136, 20)
        Me.MultiColumnCombo1.TabIndex = 257
        Me.MultiColumnCombo1.ValueMember = "BranchTaxaddID"
        Me.MultiColumnCombo1.Visible = False
        '
        'chkTaxPWCIAS
        '
        Me.chkTaxPWCIAS.Location = New System.Drawing.Point(17, 63)
        Me.chkTaxPWCIAS.Name = "chkTaxPWCIAS"
        Me.chkTaxPWCIAS.Size = New System.Drawing.Size(88, 16)
        Me.chkTaxPWCIAS.TabIndex = 258
        Me.chkTaxPWCIAS.Text = "ภาษีหักเก็บ"
        Me.chkTaxPWCIAS.Visible = False
        '
        'btnTaxAdd
        '
        Me.btnTaxAdd.BackColor = System.Drawing.Color.LightBlue
        Me.btnTaxAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTaxAdd.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnTaxAdd.ImageIndex = 0
        Me.btnTaxAdd.Location = New System.Drawing.Point(330, 11)
        Me.btnTaxAdd.Name = "btnTaxAdd"
        Me.btnTaxAdd.Size = New System.Drawing.Size(24, 21)
        Me.btnTaxAdd.TabIndex = 256
        Me.btnTaxAdd.Text = "..."
        Me.btnTaxAdd.UseVisualStyleBackColor = False
        Me.btnTaxAdd.Visible = False
        '
        'btnTax
        '
        Me.btnTax.BackColor = System.Drawing.Color.LightBlue
        Me.btnTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTax.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnTax.ImageIndex = 0
        Me.btnTax.Location = New System.Drawing.Point(331, 11)
        Me.btnTax.Name = "btnTax"
        Me.btnTax.Size = New System.Drawing.Size(24, 21)
        Me.btnTax.TabIndex = 255
        Me.btnTax.Text = "..."
        Me.btnTax.UseVisualStyleBackColor = False
        '
        'cmbBranchTax
        '
        Me.cmbBranchTax.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchTax.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout158.LayoutString = resources.GetString("GridEXLayout158.LayoutString")
        Me.cmbBranchTax.DesignTimeLayout = GridEXLayout158
        Me.cmbBranchTax.DisplayMember = "BranchTaxID"
        Me.cmbBranchTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchTax.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbBranchTax.Location = New System.Drawing.Point(193, 11)
        Me.cmbBranchTax.Name = "cmbBranchTax"
        Me.cmbBranchTax.Size = New System.Drawing.Size(136, 20)
        Me.cmbBranchTax.TabIndex = 253
        Me.cmbBranchTax.ValueMember = "BranchTaxID"
        '
        'GroupBox14
        '
        GroupBox14.Controls.Add(Me.rdiTaxModeP)
        GroupBox14.Controls.Add(Me.rdiTaxModeC)
        GroupBox14.Controls.Add(Me.Button1)
        GroupBox14.Location = New System.Drawing.Point(224, 56)
        GroupBox14.Name = "GroupBox14"
        GroupBox14.Size = New System.Drawing.Size(128, 88)
        GroupBox14.TabIndex = 250
        GroupBox14.TabStop = False
        '
        'rdiTaxModeP
        '
        Me.rdiTaxModeP.Location = New System.Drawing.Point(8, 16)
        Me.rdiTaxModeP.Name = "rdiTaxModeP"
        Me.rdiTaxModeP.Size = New System.Drawing.Size(112, 16)
        Me.rdiTaxModeP.TabIndex = 247
        Me.rdiTaxModeP.Text = "พนักงานจ่ายภาษี"
        '
        'rdiTaxModeC
        '
        Me.rdiTaxModeC.Location = New System.Drawing.Point(8, 40)
        Me.rdiTaxModeC.Name = "rdiTaxModeC"
        Me.rdiTaxModeC.Size = New System.Drawing.Size(88, 16)
        Me.rdiTaxModeC.TabIndex = 248
        Me.rdiTaxModeC.Text = "บริษัทจ่าย"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LightBlue
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button1.Location = New System.Drawing.Point(8, 60)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 24)
        Me.Button1.TabIndex = 249
        Me.Button1.Text = "ตั้งค่า(บ.จ่าย)"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'GroupBox15
        '
        GroupBox15.Controls.Add(Me.Label163)
        GroupBox15.Controls.Add(Me.Label161)
        GroupBox15.Controls.Add(Me.txtTaxFix)
        GroupBox15.Controls.Add(Me.txtTaxPer)
        GroupBox15.Controls.Add(Me.Label162)
        GroupBox15.Location = New System.Drawing.Point(8, 75)
        GroupBox15.Name = "GroupBox15"
        GroupBox15.Size = New System.Drawing.Size(216, 69)
        GroupBox15.TabIndex = 251
        GroupBox15.TabStop = False
        '
        'Label163
        '
        Label163.AutoSize = True
        Label163.Location = New System.Drawing.Point(4, 17)
        Label163.Name = "Label163"
        Label163.Size = New System.Drawing.Size(135, 13)
        Label163.TabIndex = 170
        Label163.Text = "สำหรับการจ่ายภาษีแบบคงที่"
        '
        'Label161
        '
        Label161.AutoSize = True
        Label161.Location = New System.Drawing.Point(3, 45)
        Label161.Name = "Label161"
        Label161.Size = New System.Drawing.Size(88, 13)
        Label161.TabIndex = 166
        Label161.Text = "สำหรับภาษีร้อยละ"
        '
        'txtTaxFix
        '
        Me.txtTaxFix.Enabled = False
        Me.txtTaxFix.Location = New System.Drawing.Point(141, 10)
        Me.txtTaxFix.Name = "txtTaxFix"
        Me.txtTaxFix.Size = New System.Drawing.Size(40, 20)
        Me.txtTaxFix.TabIndex = 167
        Me.txtTaxFix.Text = "0 "
        '
        'txtTaxPer
        '
        Me.txtTaxPer.Enabled = False
        Me.txtTaxPer.Location = New System.Drawing.Point(141, 41)
        Me.txtTaxPer.Name = "txtTaxPer"
        Me.txtTaxPer.Size = New System.Drawing.Size(40, 20)
        Me.txtTaxPer.TabIndex = 176
        Me.txtTaxPer.Text = "0 "
        '
        'Label162
        '
        Label162.AutoSize = True
        Label162.Location = New System.Drawing.Point(184, 17)
        Label162.Name = "Label162"
        Label162.Size = New System.Drawing.Size(26, 13)
        Label162.TabIndex = 168
        Label162.Text = "บาท"
        '
        'cmbTaxType
        '
        Me.cmbTaxType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTaxType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout159.LayoutString = resources.GetString("GridEXLayout159.LayoutString")
        Me.cmbTaxType.DesignTimeLayout = GridEXLayout159
        Me.cmbTaxType.DisplayMember = "TaxTypeNameT"
        Me.cmbTaxType.Enabled = False
        Me.cmbTaxType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTaxType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbTaxType.Location = New System.Drawing.Point(193, 35)
        Me.cmbTaxType.Name = "cmbTaxType"
        Me.cmbTaxType.Size = New System.Drawing.Size(136, 20)
        Me.cmbTaxType.TabIndex = 245
        Me.cmbTaxType.ValueMember = "TaxTypeID"
        '
        'chkTax
        '
        Me.chkTax.Location = New System.Drawing.Point(17, 13)
        Me.chkTax.Name = "chkTax"
        Me.chkTax.Size = New System.Drawing.Size(88, 16)
        Me.chkTax.TabIndex = 169
        Me.chkTax.Text = "คิดภาษี"
        '
        'chkTax3
        '
        Me.chkTax3.Enabled = False
        Me.chkTax3.Location = New System.Drawing.Point(17, 28)
        Me.chkTax3.Name = "chkTax3"
        Me.chkTax3.Size = New System.Drawing.Size(99, 19)
        Me.chkTax3.TabIndex = 252
        Me.chkTax3.Text = "ออกภงด. 3"
        '
        'Label57
        '
        Label57.AutoSize = True
        Label57.Location = New System.Drawing.Point(113, 14)
        Label57.Name = "Label57"
        Label57.Size = New System.Drawing.Size(54, 13)
        Label57.TabIndex = 254
        Label57.Text = "ลำดับสาขา"
        '
        'Label18
        '
        Label18.AutoSize = True
        Label18.Location = New System.Drawing.Point(113, 39)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(80, 13)
        Label18.TabIndex = 246
        Label18.Text = "การคำนวณภาษี"
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.LightBlue
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button12.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button12.ImageIndex = 0
        Me.Button12.Location = New System.Drawing.Point(280, 276)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(313, 24)
        Me.Button12.TabIndex = 250
        Me.Button12.Text = "ตั้งค่ากองทุน (callalio)"
        Me.Button12.UseVisualStyleBackColor = False
        Me.Button12.Visible = False
        '
        'GroupBox21
        '
        GroupBox21.BackColor = System.Drawing.Color.Transparent
        GroupBox21.Controls.Add(Me.GroupBox27)
        GroupBox21.Controls.Add(Me.gbOvrPF)
        GroupBox21.Controls.Add(Me.Btnpfdate)
        GroupBox21.Controls.Add(Me.Button5)
        GroupBox21.Controls.Add(Me.CalendarCombo1)
        GroupBox21.Controls.Add(Me.cmbBranchProvident)
        GroupBox21.Controls.Add(Me.dptExit)
        GroupBox21.Controls.Add(Me.dtpStart)
        GroupBox21.Controls.Add(Me.btnPF)
        GroupBox21.Controls.Add(Me.Label165)
        GroupBox21.Controls.Add(Me.chkPF)
        GroupBox21.Controls.Add(Me.GroupBox13)
        GroupBox21.Controls.Add(Me.GroupBox12)
        GroupBox21.Controls.Add(Me.chkOvrPF)
        GroupBox21.Controls.Add(Me.Label171)
        GroupBox21.Controls.Add(Me.Label170)
        GroupBox21.Controls.Add(Me.Label53)
        GroupBox21.Controls.Add(Me.GroupBox18)
        GroupBox21.Location = New System.Drawing.Point(11, 161)
        GroupBox21.Name = "GroupBox21"
        GroupBox21.Size = New System.Drawing.Size(591, 160)
        GroupBox21.TabIndex = 303
        GroupBox21.TabStop = False
        GroupBox21.Text = "กองทุนสำรองเลี้ยงชีพ"
        '
        'GroupBox27
        '
        GroupBox27.Controls.Add(Me.Label81)
        GroupBox27.Controls.Add(Me.txtrateempB)
        GroupBox27.Controls.Add(Me.Label74)
        GroupBox27.Controls.Add(Me.txtratecomB)
        GroupBox27.Controls.Add(Me.Label80)
        GroupBox27.Controls.Add(Me.cksaving)
        GroupBox27.Controls.Add(Me.Label73)
        GroupBox27.Controls.Add(Me.Label71)
        GroupBox27.Location = New System.Drawing.Point(348, 88)
        GroupBox27.Name = "GroupBox27"
        GroupBox27.Size = New System.Drawing.Size(178, 67)
        GroupBox27.TabIndex = 184
        GroupBox27.TabStop = False
        GroupBox27.Text = "% การหักเงินสะสมบริษัท"
        GroupBox27.Visible = False
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(222, 44)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(15, 13)
        Me.Label81.TabIndex = 313
        Me.Label81.Text = "%"
        Me.Label81.Visible = False
        '
        'txtrateempB
        '
        Me.txtrateempB.Location = New System.Drawing.Point(54, 40)
        Me.txtrateempB.Name = "txtrateempB"
        Me.txtrateempB.Size = New System.Drawing.Size(53, 20)
        Me.txtrateempB.TabIndex = 181
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(131, 42)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(35, 13)
        Me.Label74.TabIndex = 312
        Me.Label74.Text = "บริษัท"
        Me.Label74.Visible = False
        '
        'txtratecomB
        '
        Me.txtratecomB.Location = New System.Drawing.Point(166, 40)
        Me.txtratecomB.Name = "txtratecomB"
        Me.txtratecomB.Size = New System.Drawing.Size(54, 20)
        Me.txtratecomB.TabIndex = 310
        Me.txtratecomB.Visible = False
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(238, 44)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(15, 13)
        Me.Label80.TabIndex = 311
        Me.Label80.Text = "%"
        Me.Label80.Visible = False
        '
        'cksaving
        '
        cksaving.BackColor = System.Drawing.Color.Transparent
        cksaving.Location = New System.Drawing.Point(8, 15)
        cksaving.Name = "cksaving"
        cksaving.Size = New System.Drawing.Size(114, 24)
        cksaving.TabIndex = 309
        cksaving.Text = "คิดเงินสะสมบริษัท"
        cksaving.UseVisualStyleBackColor = False
        '
        'Label73
        '
        Label73.AutoSize = True
        Label73.Location = New System.Drawing.Point(5, 42)
        Label73.Name = "Label73"
        Label73.Size = New System.Drawing.Size(48, 13)
        Label73.TabIndex = 183
        Label73.Text = "พนักงาน"
        '
        'Label71
        '
        Label71.AutoSize = True
        Label71.Location = New System.Drawing.Point(108, 44)
        Label71.Name = "Label71"
        Label71.Size = New System.Drawing.Size(15, 13)
        Label71.TabIndex = 182
        Label71.Text = "%"
        '
        'Btnpfdate
        '
        Me.Btnpfdate.BackColor = System.Drawing.Color.LightBlue
        Me.Btnpfdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btnpfdate.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Btnpfdate.ImageIndex = 0
        Me.Btnpfdate.Location = New System.Drawing.Point(226, 76)
        Me.Btnpfdate.Name = "Btnpfdate"
        Me.Btnpfdate.Size = New System.Drawing.Size(31, 21)
        Me.Btnpfdate.TabIndex = 341
        Me.Btnpfdate.Text = "Add"
        Me.Btnpfdate.UseVisualStyleBackColor = False
        Me.Btnpfdate.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.LightBlue
        Me.Button5.Enabled = False
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button5.ImageIndex = 0
        Me.Button5.Location = New System.Drawing.Point(211, 16)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(24, 21)
        Me.Button5.TabIndex = 338
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'CalendarCombo1
        '
        Me.CalendarCombo1.BindableValue = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        '
        '
        Me.CalendarCombo1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.CalendarCombo1.DropDownCalendar.Name = ""
        Me.CalendarCombo1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo1.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo1.Location = New System.Drawing.Point(115, 131)
        Me.CalendarCombo1.Name = "CalendarCombo1"
        Me.CalendarCombo1.ShowNullButton = True
        Me.CalendarCombo1.Size = New System.Drawing.Size(110, 20)
        Me.CalendarCombo1.TabIndex = 339
        Me.CalendarCombo1.Value = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        'cmbBranchProvident
        '
        Me.cmbBranchProvident.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchProvident.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout138.LayoutString = resources.GetString("GridEXLayout138.LayoutString")
        Me.cmbBranchProvident.DesignTimeLayout = GridEXLayout138
        Me.cmbBranchProvident.DisplayMember = "BranchPFNameT"
        Me.cmbBranchProvident.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchProvident.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbBranchProvident.Location = New System.Drawing.Point(88, 48)
        Me.cmbBranchProvident.Name = "cmbBranchProvident"
        Me.cmbBranchProvident.Size = New System.Drawing.Size(120, 20)
        Me.cmbBranchProvident.TabIndex = 336
        Me.cmbBranchProvident.ValueMember = "BranchPFID"
        '
        'dptExit
        '
        Me.dptExit.BindableValue = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        '
        '
        Me.dptExit.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dptExit.DropDownCalendar.Name = ""
        Me.dptExit.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dptExit.DropDownCalendar.TabIndex = 0
        Me.dptExit.Location = New System.Drawing.Point(115, 104)
        Me.dptExit.Name = "dptExit"
        Me.dptExit.ShowNullButton = True
        Me.dptExit.Size = New System.Drawing.Size(110, 20)
        Me.dptExit.TabIndex = 185
        Me.dptExit.Value = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        'dtpStart
        '
        Me.dtpStart.BindableValue = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        '
        '
        Me.dtpStart.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dtpStart.DropDownCalendar.Name = ""
        Me.dtpStart.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dtpStart.DropDownCalendar.TabIndex = 0
        Me.dtpStart.Location = New System.Drawing.Point(115, 77)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.ShowNullButton = True
        Me.dtpStart.Size = New System.Drawing.Size(110, 20)
        Me.dtpStart.TabIndex = 177
        Me.dtpStart.Value = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        'btnPF
        '
        Me.btnPF.BackColor = System.Drawing.Color.LightBlue
        Me.btnPF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPF.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnPF.ImageIndex = 0
        Me.btnPF.Location = New System.Drawing.Point(208, 48)
        Me.btnPF.Name = "btnPF"
        Me.btnPF.Size = New System.Drawing.Size(24, 21)
        Me.btnPF.TabIndex = 176
        Me.btnPF.Text = "..."
        Me.btnPF.UseVisualStyleBackColor = False
        '
        'Label165
        '
        Label165.AutoSize = True
        Label165.Location = New System.Drawing.Point(12, 52)
        Label165.Name = "Label165"
        Label165.Size = New System.Drawing.Size(77, 13)
        Label165.TabIndex = 175
        Label165.Text = "ประเภทกองทุน"
        '
        'chkPF
        '
        Me.chkPF.Location = New System.Drawing.Point(18, 15)
        Me.chkPF.Name = "chkPF"
        Me.chkPF.Size = New System.Drawing.Size(76, 32)
        Me.chkPF.TabIndex = 173
        Me.chkPF.Text = "คิดกองทุน"
        '
        'GroupBox13
        '
        GroupBox13.Controls.Add(Me.TextBox1)
        GroupBox13.Controls.Add(Me.Label62)
        GroupBox13.Controls.Add(Me.RadioButton1)
        GroupBox13.Controls.Add(Me.txtPF_ERateNew)
        GroupBox13.Controls.Add(Me.Label54)
        GroupBox13.Controls.Add(Me.rbPF_ECalEach)
        GroupBox13.Controls.Add(Me.rbPF_ECalYr)
        GroupBox13.Location = New System.Drawing.Point(259, 16)
        GroupBox13.Name = "GroupBox13"
        GroupBox13.Size = New System.Drawing.Size(152, 69)
        GroupBox13.TabIndex = 306
        GroupBox13.TabStop = False
        GroupBox13.Text = "วิธีคิดกองทุน พนักงาน"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(96, 69)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(40, 20)
        Me.TextBox1.TabIndex = 187
        Me.TextBox1.Visible = False
        '
        'Label62
        '
        Label62.AutoSize = True
        Label62.Location = New System.Drawing.Point(135, 72)
        Label62.Name = "Label62"
        Label62.Size = New System.Drawing.Size(26, 13)
        Label62.TabIndex = 188
        Label62.Text = "บาท"
        Label62.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(9, 71)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(102, 16)
        Me.RadioButton1.TabIndex = 186
        Me.RadioButton1.Text = "ตั้งค่าแต่ละคน"
        Me.RadioButton1.Visible = False
        '
        'txtPF_ERateNew
        '
        Me.txtPF_ERateNew.Enabled = False
        Me.txtPF_ERateNew.Location = New System.Drawing.Point(95, 43)
        Me.txtPF_ERateNew.Name = "txtPF_ERateNew"
        Me.txtPF_ERateNew.Size = New System.Drawing.Size(40, 20)
        Me.txtPF_ERateNew.TabIndex = 184
        '
        'Label54
        '
        Label54.AutoSize = True
        Label54.Location = New System.Drawing.Point(139, 48)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(15, 13)
        Label54.TabIndex = 185
        Label54.Text = "%"
        '
        'rbPF_ECalEach
        '
        Me.rbPF_ECalEach.Location = New System.Drawing.Point(8, 45)
        Me.rbPF_ECalEach.Name = "rbPF_ECalEach"
        Me.rbPF_ECalEach.Size = New System.Drawing.Size(102, 16)
        Me.rbPF_ECalEach.TabIndex = 16
        Me.rbPF_ECalEach.Text = "ตั้งค่าแต่ละคน"
        '
        'rbPF_ECalYr
        '
        Me.rbPF_ECalYr.Location = New System.Drawing.Point(8, 24)
        Me.rbPF_ECalYr.Name = "rbPF_ECalYr"
        Me.rbPF_ECalYr.Size = New System.Drawing.Size(136, 16)
        Me.rbPF_ECalYr.TabIndex = 15
        Me.rbPF_ECalYr.Text = "คำนวณจากอายุงาน"
        '
        'GroupBox12
        '
        GroupBox12.Controls.Add(Me.TextBox2)
        GroupBox12.Controls.Add(Me.Label63)
        GroupBox12.Controls.Add(Me.txtPF_CRateNew)
        GroupBox12.Controls.Add(Me.RadioButton2)
        GroupBox12.Controls.Add(Me.Label55)
        GroupBox12.Controls.Add(Me.rbPF_CCalEach)
        GroupBox12.Controls.Add(Me.rbPF_CCalYr)
        GroupBox12.Location = New System.Drawing.Point(422, 16)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Size = New System.Drawing.Size(154, 69)
        GroupBox12.TabIndex = 307
        GroupBox12.TabStop = False
        GroupBox12.Text = "วิธีคิดกองทุน บริษัท"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(91, 71)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(40, 20)
        Me.TextBox2.TabIndex = 190
        Me.TextBox2.Visible = False
        '
        'Label63
        '
        Label63.AutoSize = True
        Label63.Location = New System.Drawing.Point(129, 74)
        Label63.Name = "Label63"
        Label63.Size = New System.Drawing.Size(26, 13)
        Label63.TabIndex = 191
        Label63.Text = "บาท"
        Label63.Visible = False
        '
        'txtPF_CRateNew
        '
        Me.txtPF_CRateNew.Enabled = False
        Me.txtPF_CRateNew.Location = New System.Drawing.Point(91, 44)
        Me.txtPF_CRateNew.Name = "txtPF_CRateNew"
        Me.txtPF_CRateNew.Size = New System.Drawing.Size(40, 20)
        Me.txtPF_CRateNew.TabIndex = 184
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(6, 73)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(102, 16)
        Me.RadioButton2.TabIndex = 189
        Me.RadioButton2.Text = "ตั้งค่าแต่ละคน"
        Me.RadioButton2.Visible = False
        '
        'Label55
        '
        Label55.AutoSize = True
        Label55.Location = New System.Drawing.Point(131, 48)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(15, 13)
        Label55.TabIndex = 185
        Label55.Text = "%"
        '
        'rbPF_CCalEach
        '
        Me.rbPF_CCalEach.Location = New System.Drawing.Point(6, 45)
        Me.rbPF_CCalEach.Name = "rbPF_CCalEach"
        Me.rbPF_CCalEach.Size = New System.Drawing.Size(96, 16)
        Me.rbPF_CCalEach.TabIndex = 16
        Me.rbPF_CCalEach.Text = "ตั้งค่าแต่ละคน"
        '
        'rbPF_CCalYr
        '
        Me.rbPF_CCalYr.Location = New System.Drawing.Point(6, 23)
        Me.rbPF_CCalYr.Name = "rbPF_CCalYr"
        Me.rbPF_CCalYr.Size = New System.Drawing.Size(136, 16)
        Me.rbPF_CCalYr.TabIndex = 15
        Me.rbPF_CCalYr.Text = "คำนวณจากอายุงาน"
        '
        'chkOvrPF
        '
        Me.chkOvrPF.Location = New System.Drawing.Point(103, 14)
        Me.chkOvrPF.Name = "chkOvrPF"
        Me.chkOvrPF.Size = New System.Drawing.Size(116, 32)
        Me.chkOvrPF.TabIndex = 337
        Me.chkOvrPF.Text = "มากกว่า 1 กองทุน"
        Me.chkOvrPF.Visible = False
        '
        'Label171
        '
        Label171.AutoSize = True
        Label171.Location = New System.Drawing.Point(12, 108)
        Label171.Name = "Label171"
        Label171.Size = New System.Drawing.Size(80, 13)
        Label171.TabIndex = 186
        Label171.Text = "วันที่ออกกองทุน"
        '
        'Label170
        '
        Label170.AutoSize = True
        Label170.Location = New System.Drawing.Point(12, 81)
        Label170.Name = "Label170"
        Label170.Size = New System.Drawing.Size(77, 13)
        Label170.TabIndex = 184
        Label170.Text = "วันที่เข้ากองทุน"
        '
        'Label53
        '
        Label53.AutoSize = True
        Label53.Location = New System.Drawing.Point(12, 135)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(105, 13)
        Label53.TabIndex = 340
        Label53.Text = "วันเริ่มนับอายุกองทุน"
        '
        'GroupBox18
        '
        GroupBox18.Controls.Add(Me.chksaving_a)
        GroupBox18.Controls.Add(Me.CalendarCombo3)
        GroupBox18.Controls.Add(Me.Label115)
        GroupBox18.Controls.Add(Me.txtShare_ERate)
        GroupBox18.Controls.Add(Me.CalendarCombo2)
        GroupBox18.Controls.Add(Me.txtShare_EBaht)
        GroupBox18.Controls.Add(Me.Label85)
        GroupBox18.Controls.Add(Me.Label166)
        GroupBox18.Controls.Add(Me.RadioButton4)
        GroupBox18.Controls.Add(Me.RadioButton3)
        GroupBox18.Controls.Add(Me.Label83)
        GroupBox18.Controls.Add(Me.txtShare_CBaht)
        GroupBox18.Controls.Add(Me.Label84)
        GroupBox18.Controls.Add(Me.Label167)
        GroupBox18.Controls.Add(Me.Label169)
        GroupBox18.Controls.Add(Me.txtShare_CRate)
        GroupBox18.Controls.Add(Me.Label168)
        GroupBox18.Location = New System.Drawing.Point(262, 85)
        GroupBox18.Name = "GroupBox18"
        GroupBox18.Size = New System.Drawing.Size(322, 69)
        GroupBox18.TabIndex = 309
        GroupBox18.TabStop = False
        GroupBox18.Text = "หักเงินสะสมหุ้น"
        GroupBox18.Visible = False
        '
        'chksaving_a
        '
        chksaving_a.BackColor = System.Drawing.Color.Transparent
        chksaving_a.Location = New System.Drawing.Point(104, 22)
        chksaving_a.Name = "chksaving_a"
        chksaving_a.Size = New System.Drawing.Size(114, 24)
        chksaving_a.TabIndex = 310
        chksaving_a.UseVisualStyleBackColor = False
        chksaving_a.Visible = False
        '
        'CalendarCombo3
        '
        Me.CalendarCombo3.BindableValue = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        '
        '
        Me.CalendarCombo3.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.CalendarCombo3.DropDownCalendar.Name = ""
        Me.CalendarCombo3.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo3.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo3.Location = New System.Drawing.Point(219, 44)
        Me.CalendarCombo3.Name = "CalendarCombo3"
        Me.CalendarCombo3.ShowNullButton = True
        Me.CalendarCombo3.Size = New System.Drawing.Size(101, 20)
        Me.CalendarCombo3.TabIndex = 254
        Me.CalendarCombo3.Value = New Date(2003, 6, 27, 0, 0, 0, 0)
        Me.CalendarCombo3.Visible = False
        '
        'Label115
        '
        Label115.AutoSize = True
        Label115.Location = New System.Drawing.Point(223, 27)
        Label115.Name = "Label115"
        Label115.Size = New System.Drawing.Size(63, 13)
        Label115.TabIndex = 255
        Label115.Text = "วันที่เข้าร่วม"
        Label115.Visible = False
        '
        'txtShare_ERate
        '
        Me.txtShare_ERate.Location = New System.Drawing.Point(83, 44)
        Me.txtShare_ERate.Name = "txtShare_ERate"
        Me.txtShare_ERate.Size = New System.Drawing.Size(40, 20)
        Me.txtShare_ERate.TabIndex = 178
        '
        'CalendarCombo2
        '
        Me.CalendarCombo2.BindableValue = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        '
        '
        Me.CalendarCombo2.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.CalendarCombo2.DropDownCalendar.Name = ""
    End Sub

End Class
