Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigCal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigCal))
        GridEXLayout3 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout4 = New Janus.Windows.GridEX.GridEXLayout
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.tlbMenubar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton18 = New System.Windows.Forms.ToolBarButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chk30 = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkWork = New System.Windows.Forms.CheckBox
        Me.chkWorkPeriod = New System.Windows.Forms.CheckBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.txtRateSalary = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.chkProAmountFix = New System.Windows.Forms.CheckBox
        Me.chkMonthAmountFix = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txtOT5 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtOT4 = New System.Windows.Forms.TextBox
        Me.txtOT3 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtOT1 = New System.Windows.Forms.TextBox
        Me.txtOT2 = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtRateLeaveM = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtRateAbsentM = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txtRateLeaveD = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtRateAbsentD = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdiPayroll = New System.Windows.Forms.RadioButton
        Me.rdiTime = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rbPF_CalMonth = New System.Windows.Forms.RadioButton
        Me.rbPF_CalPeriod = New System.Windows.Forms.RadioButton
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.txtSSFMin_C = New System.Windows.Forms.TextBox
        Me.txtSSFMax_C = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtykk = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtSSFMin = New System.Windows.Forms.TextBox
        Me.txtSSFMax = New System.Windows.Forms.TextBox
        Me.txtSalaryMin = New System.Windows.Forms.TextBox
        Me.txtSalaryMax = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCPay = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.rbSSF_CalMonth = New System.Windows.Forms.RadioButton
        Me.rbSSF_CalPeriod = New System.Windows.Forms.RadioButton
        Me.txtEPay = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbTax_CalMonth = New System.Windows.Forms.RadioButton
        Me.rbTax_CalPeriod = New System.Windows.Forms.RadioButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.chkRealWD = New System.Windows.Forms.CheckBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.gbConfigPayroll = New System.Windows.Forms.GroupBox
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.ChkTaxRD_New = New System.Windows.Forms.CheckBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.ChkChayoloan = New System.Windows.Forms.CheckBox
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.ChkTaxResign = New System.Windows.Forms.CheckBox
        Me.GbPeramountfix = New System.Windows.Forms.GroupBox
        Me.ChkPeramountfix = New System.Windows.Forms.CheckBox
        Me.GBOTR = New System.Windows.Forms.GroupBox
        Me.chkOTR = New System.Windows.Forms.CheckBox
        Me.gbCopy = New System.Windows.Forms.GroupBox
        Me.GridEX4 = New Janus.Windows.GridEX.GridEX
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label52 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.mcc_Company = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.ChkPROT = New System.Windows.Forms.CheckBox
        Me.GBIncomeRegular = New System.Windows.Forms.GroupBox
        Me.ChkIncomeRegular = New System.Windows.Forms.CheckBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.ChkOTSpacial = New System.Windows.Forms.CheckBox
        Me.GBnisin = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtbaseotday = New System.Windows.Forms.TextBox
        Me.txtbaseothour = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.rdiWorkday = New System.Windows.Forms.RadioButton
        Me.rdiDeduc = New System.Windows.Forms.RadioButton
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.ChkPRAB_L = New System.Windows.Forms.CheckBox
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpGradientPanel1.SuspendLayout()
        Me.gbConfigPayroll.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GbPeramountfix.SuspendLayout()
        Me.GBOTR.SuspendLayout()
        Me.gbCopy.SuspendLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBIncomeRegular.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GBnisin.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList4
        '
        Me.ImageList4.ImageStream = CType(resources.GetObject("ImageList4.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList4.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList4.Images.SetKeyName(0, "")
        Me.ImageList4.Images.SetKeyName(1, "")
        Me.ImageList4.Images.SetKeyName(2, "")
        Me.ImageList4.Images.SetKeyName(3, "")
        Me.ImageList4.Images.SetKeyName(4, "")
        Me.ImageList4.Images.SetKeyName(5, "")
        Me.ImageList4.Images.SetKeyName(6, "")
        Me.ImageList4.Images.SetKeyName(7, "")
        Me.ImageList4.Images.SetKeyName(8, "")
        Me.ImageList4.Images.SetKeyName(9, "")
        Me.ImageList4.Images.SetKeyName(10, "")
        Me.ImageList4.Images.SetKeyName(11, "")
        '
        'tlbMenubar
        '
        Me.tlbMenubar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMenubar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13, Me.ToolBarButton14, Me.ToolBarButton15, Me.ToolBarButton16, Me.ToolBarButton18})
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.ImageList = Me.ImageList4
        Me.tlbMenubar.Location = New System.Drawing.Point(0, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(805, 58)
        Me.tlbMenubar.TabIndex = 14
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "เพิ่ม"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Text = "แก้ไข"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Text = "ลบ"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Text = "บันทึก"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Text = "ยกเลิก"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 5
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Text = "แรก"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 6
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Text = "ก่อนหน้า"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 7
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Text = "ถัดไป"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 8
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Text = "สุดท้าย"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 9
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Text = "ค้นหา"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.ImageIndex = 10
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Text = "ออก"
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.Enabled = False
        Me.ToolBarButton14.Name = "ToolBarButton14"
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Enabled = False
        Me.ToolBarButton15.Name = "ToolBarButton15"
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.Enabled = False
        Me.ToolBarButton16.Name = "ToolBarButton16"
        '
        'ToolBarButton18
        '
        Me.ToolBarButton18.Enabled = False
        Me.ToolBarButton18.ImageIndex = 11
        Me.ToolBarButton18.Name = "ToolBarButton18"
        Me.ToolBarButton18.Text = "Copy"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.chk30)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.chkWork)
        Me.GroupBox3.Location = New System.Drawing.Point(152, 41)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 55)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = ""
        '
        'chk30
        '
        Me.chk30.Location = New System.Drawing.Point(9, 8)
        Me.chk30.Name = "chk30"
        Me.chk30.Size = New System.Drawing.Size(191, 53)
        Me.chk30.TabIndex = 3
        Me.chk30.Text = "การนับวันทำงานเข้า-ออกระหว่างงวด,การปรับเงินเดือน (คิดนับหักจากฐาน30)"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(168, 16)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "***เฉพาะคิดข้อมูลจากระบบเวลา***"
        Me.Label17.Visible = False
        '
        'chkWork
        '
        Me.chkWork.Location = New System.Drawing.Point(24, 40)
        Me.chkWork.Name = "chkWork"
        Me.chkWork.Size = New System.Drawing.Size(160, 24)
        Me.chkWork.TabIndex = 0
        Me.chkWork.Text = "นับจากวันมาทำงาน"
        Me.chkWork.Visible = False
        '
        'chkWorkPeriod
        '
        Me.chkWorkPeriod.Location = New System.Drawing.Point(158, 7)
        Me.chkWorkPeriod.Name = "chkWorkPeriod"
        Me.chkWorkPeriod.Size = New System.Drawing.Size(200, 44)
        Me.chkWorkPeriod.TabIndex = 1
        Me.chkWorkPeriod.Text = "ค่าจ้างตัดงวดตามระบบเงินเดือน (กรณีคิดจากระบบเวลา)"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtRateSalary)
        Me.GroupBox11.Controls.Add(Me.Label18)
        Me.GroupBox11.Location = New System.Drawing.Point(659, 10)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(115, 50)
        Me.GroupBox11.TabIndex = 26
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "อัตราค่าจ้างขั้นต่ำ"
        Me.GroupBox11.Visible = False
        '
        'txtRateSalary
        '
        Me.txtRateSalary.Location = New System.Drawing.Point(8, 21)
        Me.txtRateSalary.Name = "txtRateSalary"
        Me.txtRateSalary.Size = New System.Drawing.Size(78, 20)
        Me.txtRateSalary.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(85, 21)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(28, 16)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "บาท"
        Me.Label18.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkProAmountFix)
        Me.GroupBox10.Controls.Add(Me.chkMonthAmountFix)
        Me.GroupBox10.Location = New System.Drawing.Point(361, 9)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(287, 65)
        Me.GroupBox10.TabIndex = 25
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "การคิดรายได้ / รายหัก ประจำ (สำหรับพนักงานเข้าระหว่างงวด)"
        '
        'chkProAmountFix
        '
        Me.chkProAmountFix.Location = New System.Drawing.Point(73, 19)
        Me.chkProAmountFix.Name = "chkProAmountFix"
        Me.chkProAmountFix.Size = New System.Drawing.Size(167, 24)
        Me.chkProAmountFix.TabIndex = 0
        Me.chkProAmountFix.Text = "Prorate ตามวันเริ่มงาน"
        Me.chkProAmountFix.Visible = False
        '
        'chkMonthAmountFix
        '
        Me.chkMonthAmountFix.Location = New System.Drawing.Point(73, 36)
        Me.chkMonthAmountFix.Name = "chkMonthAmountFix"
        Me.chkMonthAmountFix.Size = New System.Drawing.Size(197, 30)
        Me.chkMonthAmountFix.TabIndex = 1
        Me.chkMonthAmountFix.Text = "กำหนดเงินรายได้ประจำต่อเดือน"
        Me.chkMonthAmountFix.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtOT5)
        Me.GroupBox8.Controls.Add(Me.Label32)
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Controls.Add(Me.Label29)
        Me.GroupBox8.Controls.Add(Me.txtOT4)
        Me.GroupBox8.Controls.Add(Me.txtOT3)
        Me.GroupBox8.Controls.Add(Me.Label33)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Controls.Add(Me.txtOT1)
        Me.GroupBox8.Controls.Add(Me.txtOT2)
        Me.GroupBox8.Location = New System.Drawing.Point(361, 191)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(377, 75)
        Me.GroupBox8.TabIndex = 22
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "อัตราค่าแรงโอที(แรง)"
        '
        'txtOT5
        '
        Me.txtOT5.Location = New System.Drawing.Point(176, 46)
        Me.txtOT5.Name = "txtOT5"
        Me.txtOT5.Size = New System.Drawing.Size(56, 20)
        Me.txtOT5.TabIndex = 24
        Me.txtOT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(128, 25)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(41, 13)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "ระดับ 2"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(7, 50)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(41, 13)
        Me.Label31.TabIndex = 19
        Me.Label31.Text = "ระดับ 4"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(8, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(41, 13)
        Me.Label29.TabIndex = 15
        Me.Label29.Text = "ระดับ 1"
        '
        'txtOT4
        '
        Me.txtOT4.Location = New System.Drawing.Point(58, 46)
        Me.txtOT4.Name = "txtOT4"
        Me.txtOT4.Size = New System.Drawing.Size(56, 20)
        Me.txtOT4.TabIndex = 20
        Me.txtOT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOT3
        '
        Me.txtOT3.Location = New System.Drawing.Point(288, 22)
        Me.txtOT3.Name = "txtOT3"
        Me.txtOT3.Size = New System.Drawing.Size(56, 20)
        Me.txtOT3.TabIndex = 18
        Me.txtOT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(128, 49)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 13)
        Me.Label33.TabIndex = 23
        Me.Label33.Text = "ระดับ 5"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(240, 26)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(41, 13)
        Me.Label30.TabIndex = 17
        Me.Label30.Text = "ระดับ 3"
        '
        'txtOT1
        '
        Me.txtOT1.Location = New System.Drawing.Point(56, 21)
        Me.txtOT1.Name = "txtOT1"
        Me.txtOT1.Size = New System.Drawing.Size(56, 20)
        Me.txtOT1.TabIndex = 16
        Me.txtOT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOT2
        '
        Me.txtOT2.Location = New System.Drawing.Point(176, 22)
        Me.txtOT2.Name = "txtOT2"
        Me.txtOT2.Size = New System.Drawing.Size(56, 20)
        Me.txtOT2.TabIndex = 22
        Me.txtOT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Controls.Add(Me.GroupBox7)
        Me.GroupBox5.Location = New System.Drawing.Point(361, 267)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(377, 161)
        Me.GroupBox5.TabIndex = 21
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "วิธีการหักเงินการมาทำงาน"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtRateLeaveM)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Controls.Add(Me.txtRateAbsentM)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 75)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(352, 82)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "พนักงานรายเดือน"
        '
        'txtRateLeaveM
        '
        Me.txtRateLeaveM.Location = New System.Drawing.Point(169, 52)
        Me.txtRateLeaveM.Name = "txtRateLeaveM"
        Me.txtRateLeaveM.Size = New System.Drawing.Size(64, 20)
        Me.txtRateLeaveM.TabIndex = 17
        Me.txtRateLeaveM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(243, 55)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(51, 13)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "แรง / วัน"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(41, 55)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(50, 13)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "ลาหักเงิน"
        '
        'txtRateAbsentM
        '
        Me.txtRateAbsentM.Location = New System.Drawing.Point(169, 21)
        Me.txtRateAbsentM.Name = "txtRateAbsentM"
        Me.txtRateAbsentM.Size = New System.Drawing.Size(64, 20)
        Me.txtRateAbsentM.TabIndex = 14
        Me.txtRateAbsentM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(243, 24)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 13)
        Me.Label21.TabIndex = 13
        Me.Label21.Text = "แรง / วัน"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(41, 25)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(75, 13)
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "ขาดงานหักเงิน"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtRateLeaveD)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.txtRateAbsentD)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(352, 64)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "พนักงานรายวัน"
        '
        'txtRateLeaveD
        '
        Me.txtRateLeaveD.Location = New System.Drawing.Point(167, 38)
        Me.txtRateLeaveD.Name = "txtRateLeaveD"
        Me.txtRateLeaveD.Size = New System.Drawing.Size(64, 20)
        Me.txtRateLeaveD.TabIndex = 17
        Me.txtRateLeaveD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(241, 42)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "แรง / วัน"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(40, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 13)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "ลาหักเงิน"
        '
        'txtRateAbsentD
        '
        Me.txtRateAbsentD.Location = New System.Drawing.Point(167, 12)
        Me.txtRateAbsentD.Name = "txtRateAbsentD"
        Me.txtRateAbsentD.Size = New System.Drawing.Size(64, 20)
        Me.txtRateAbsentD.TabIndex = 14
        Me.txtRateAbsentD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(241, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 13)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "แรง / วัน"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(39, 13)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "ขาดงานหักเงิน"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.rdiPayroll)
        Me.GroupBox1.Controls.Add(Me.rdiTime)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 88)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "การคิดเงินเดือน"
        '
        'rdiPayroll
        '
        Me.rdiPayroll.Location = New System.Drawing.Point(12, 52)
        Me.rdiPayroll.Name = "rdiPayroll"
        Me.rdiPayroll.Size = New System.Drawing.Size(135, 32)
        Me.rdiPayroll.TabIndex = 14
        Me.rdiPayroll.Text = "ข้อมูลจากระบบเงินเดือน"
        '
        'rdiTime
        '
        Me.rdiTime.Location = New System.Drawing.Point(12, 28)
        Me.rdiTime.Name = "rdiTime"
        Me.rdiTime.Size = New System.Drawing.Size(112, 16)
        Me.rdiTime.TabIndex = 13
        Me.rdiTime.Text = "ข้อมูลจากระบบเวลา"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.rbPF_CalMonth)
        Me.GroupBox4.Controls.Add(Me.rbPF_CalPeriod)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 372)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(344, 56)
        Me.GroupBox4.TabIndex = 18
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "ตั้งค่ากองทุนสำรองเลี้ยงชีพ"
        '
        'rbPF_CalMonth
        '
        Me.rbPF_CalMonth.BackColor = System.Drawing.Color.Transparent
        Me.rbPF_CalMonth.Location = New System.Drawing.Point(186, 32)
        Me.rbPF_CalMonth.Name = "rbPF_CalMonth"
        Me.rbPF_CalMonth.Size = New System.Drawing.Size(164, 18)
        Me.rbPF_CalMonth.TabIndex = 16
        Me.rbPF_CalMonth.Text = "คิดงวดสิ้นเดือน"
        Me.rbPF_CalMonth.UseVisualStyleBackColor = False
        '
        'rbPF_CalPeriod
        '
        Me.rbPF_CalPeriod.BackColor = System.Drawing.Color.Transparent
        Me.rbPF_CalPeriod.Location = New System.Drawing.Point(36, 32)
        Me.rbPF_CalPeriod.Name = "rbPF_CalPeriod"
        Me.rbPF_CalPeriod.Size = New System.Drawing.Size(136, 16)
        Me.rbPF_CalPeriod.TabIndex = 15
        Me.rbPF_CalPeriod.Text = "คิดทุกงวด"
        Me.rbPF_CalPeriod.UseVisualStyleBackColor = False
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox12.Controls.Add(Me.txtSSFMin_C)
        Me.GroupBox12.Controls.Add(Me.txtSSFMax_C)
        Me.GroupBox12.Controls.Add(Me.Label24)
        Me.GroupBox12.Controls.Add(Me.txtykk)
        Me.GroupBox12.Controls.Add(Me.Label23)
        Me.GroupBox12.Controls.Add(Me.Label12)
        Me.GroupBox12.Controls.Add(Me.Label11)
        Me.GroupBox12.Controls.Add(Me.Label10)
        Me.GroupBox12.Controls.Add(Me.Label9)
        Me.GroupBox12.Controls.Add(Me.txtSSFMin)
        Me.GroupBox12.Controls.Add(Me.txtSSFMax)
        Me.GroupBox12.Controls.Add(Me.txtSalaryMin)
        Me.GroupBox12.Controls.Add(Me.txtSalaryMax)
        Me.GroupBox12.Controls.Add(Me.Label8)
        Me.GroupBox12.Controls.Add(Me.Label7)
        Me.GroupBox12.Controls.Add(Me.Label6)
        Me.GroupBox12.Controls.Add(Me.Label5)
        Me.GroupBox12.Controls.Add(Me.Label4)
        Me.GroupBox12.Controls.Add(Me.Label3)
        Me.GroupBox12.Controls.Add(Me.txtCPay)
        Me.GroupBox12.Controls.Add(Me.Label1)
        Me.GroupBox12.Controls.Add(Me.rbSSF_CalMonth)
        Me.GroupBox12.Controls.Add(Me.rbSSF_CalPeriod)
        Me.GroupBox12.Controls.Add(Me.txtEPay)
        Me.GroupBox12.Controls.Add(Me.Label2)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 125)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(344, 194)
        Me.GroupBox12.TabIndex = 15
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "ตั้งค่าประกันสังคม"
        '
        'txtSSFMin_C
        '
        Me.txtSSFMin_C.Location = New System.Drawing.Point(267, 146)
        Me.txtSSFMin_C.Name = "txtSSFMin_C"
        Me.txtSSFMin_C.Size = New System.Drawing.Size(36, 20)
        Me.txtSSFMin_C.TabIndex = 48
        '
        'txtSSFMax_C
        '
        Me.txtSSFMax_C.Location = New System.Drawing.Point(267, 122)
        Me.txtSSFMax_C.Name = "txtSSFMax_C"
        Me.txtSSFMax_C.Size = New System.Drawing.Size(36, 20)
        Me.txtSSFMax_C.TabIndex = 47
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(172, 172)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(15, 13)
        Me.Label24.TabIndex = 46
        Me.Label24.Text = "%"
        Me.Label24.Visible = False
        '
        'txtykk
        '
        Me.txtykk.Location = New System.Drawing.Point(123, 168)
        Me.txtykk.Name = "txtykk"
        Me.txtykk.Size = New System.Drawing.Size(49, 20)
        Me.txtykk.TabIndex = 45
        Me.txtykk.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(24, 172)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(98, 13)
        Me.Label23.TabIndex = 44
        Me.Label23.Text = "เงินคืนประกันสังคม"
        Me.Label23.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(309, 149)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 13)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "บาท"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(309, 125)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "บาท"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(309, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "บาท"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(309, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 13)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "บาท"
        '
        'txtSSFMin
        '
        Me.txtSSFMin.Location = New System.Drawing.Point(222, 146)
        Me.txtSSFMin.Name = "txtSSFMin"
        Me.txtSSFMin.Size = New System.Drawing.Size(36, 20)
        Me.txtSSFMin.TabIndex = 36
        '
        'txtSSFMax
        '
        Me.txtSSFMax.Location = New System.Drawing.Point(222, 122)
        Me.txtSSFMax.Name = "txtSSFMax"
        Me.txtSSFMax.Size = New System.Drawing.Size(36, 20)
        Me.txtSSFMax.TabIndex = 35
        '
        'txtSalaryMin
        '
        Me.txtSalaryMin.Location = New System.Drawing.Point(222, 95)
        Me.txtSalaryMin.Name = "txtSalaryMin"
        Me.txtSalaryMin.Size = New System.Drawing.Size(80, 20)
        Me.txtSalaryMin.TabIndex = 34
        '
        'txtSalaryMax
        '
        Me.txtSalaryMax.Location = New System.Drawing.Point(222, 71)
        Me.txtSalaryMax.Name = "txtSalaryMax"
        Me.txtSalaryMax.Size = New System.Drawing.Size(80, 20)
        Me.txtSalaryMax.TabIndex = 33
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 151)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(193, 13)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "หักประกันสังคมขั้นต่ำ (พนักงาน//บริษัท)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 127)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(200, 13)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "หักประกันสังคมไม่เกิน (พนักงาน//บริษัท)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "ฐานเงินเดือนขั้นต่ำ"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "ฐานเงินเดือนไม่เกิน"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(325, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "%"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(159, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(15, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "%"
        '
        'txtCPay
        '
        Me.txtCPay.Location = New System.Drawing.Point(272, 41)
        Me.txtCPay.Name = "txtCPay"
        Me.txtCPay.Size = New System.Drawing.Size(48, 20)
        Me.txtCPay.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(176, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "บริษัทสมทบ "
        '
        'rbSSF_CalMonth
        '
        Me.rbSSF_CalMonth.Location = New System.Drawing.Point(190, 19)
        Me.rbSSF_CalMonth.Name = "rbSSF_CalMonth"
        Me.rbSSF_CalMonth.Size = New System.Drawing.Size(174, 16)
        Me.rbSSF_CalMonth.TabIndex = 14
        Me.rbSSF_CalMonth.Text = "คิดงวดสิ้นเดือน"
        '
        'rbSSF_CalPeriod
        '
        Me.rbSSF_CalPeriod.Location = New System.Drawing.Point(35, 19)
        Me.rbSSF_CalPeriod.Name = "rbSSF_CalPeriod"
        Me.rbSSF_CalPeriod.Size = New System.Drawing.Size(161, 16)
        Me.rbSSF_CalPeriod.TabIndex = 13
        Me.rbSSF_CalPeriod.Text = "คิดทุกงวด"
        '
        'txtEPay
        '
        Me.txtEPay.Location = New System.Drawing.Point(109, 43)
        Me.txtEPay.Name = "txtEPay"
        Me.txtEPay.Size = New System.Drawing.Size(49, 20)
        Me.txtEPay.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "พนักงานสะสม "
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.rbTax_CalMonth)
        Me.GroupBox2.Controls.Add(Me.rbTax_CalPeriod)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 325)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(344, 48)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ตั้งค่าภาษี"
        '
        'rbTax_CalMonth
        '
        Me.rbTax_CalMonth.Location = New System.Drawing.Point(186, 24)
        Me.rbTax_CalMonth.Name = "rbTax_CalMonth"
        Me.rbTax_CalMonth.Size = New System.Drawing.Size(161, 16)
        Me.rbTax_CalMonth.TabIndex = 14
        Me.rbTax_CalMonth.Text = "คิดงวดสิ้นเดือน"
        '
        'rbTax_CalPeriod
        '
        Me.rbTax_CalPeriod.Location = New System.Drawing.Point(36, 24)
        Me.rbTax_CalPeriod.Name = "rbTax_CalPeriod"
        Me.rbTax_CalPeriod.Size = New System.Drawing.Size(160, 16)
        Me.rbTax_CalPeriod.TabIndex = 13
        Me.rbTax_CalPeriod.Text = "คิดทุกงวด"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.GroupBox9.Location = New System.Drawing.Point(151, 80)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(200, 16)
        Me.GroupBox9.TabIndex = 24
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Tag = ""
        Me.GroupBox9.Text = "นับวันทำงาน(เข้า-ออก ระหว่างงวด)"
        Me.GroupBox9.Visible = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.chkRealWD)
        Me.GroupBox13.Location = New System.Drawing.Point(361, 76)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(287, 43)
        Me.GroupBox13.TabIndex = 211
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "การคิดค่าจ้าง "
        '
        'chkRealWD
        '
        Me.chkRealWD.Location = New System.Drawing.Point(19, 12)
        Me.chkRealWD.Name = "chkRealWD"
        Me.chkRealWD.Size = New System.Drawing.Size(268, 30)
        Me.chkRealWD.TabIndex = 1
        Me.chkRealWD.Text = "ฐานการคิดค่าจ้างคิดจากจำนวนวันแต่ละงวด "
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 512)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(805, 24)
        Me.StatusBar1.TabIndex = 16
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 150
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        '
        'StatusBarPanel4
        '
        Me.StatusBarPanel4.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel4.Name = "StatusBarPanel4"
        Me.StatusBarPanel4.Width = 30
        '
        'StatusBarPanel5
        '
        Me.StatusBarPanel5.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel5.Name = "StatusBarPanel5"
        Me.StatusBarPanel5.Width = 50
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 320
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox19)
        Me.XpGradientPanel1.Controls.Add(Me.gbConfigPayroll)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(805, 536)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 17
        '
        'gbConfigPayroll
        '
        Me.gbConfigPayroll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbConfigPayroll.BackColor = System.Drawing.Color.Transparent
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox18)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox17)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox16)
        Me.gbConfigPayroll.Controls.Add(Me.GbPeramountfix)
        Me.gbConfigPayroll.Controls.Add(Me.GBOTR)
        Me.gbConfigPayroll.Controls.Add(Me.chkWorkPeriod)
        Me.gbConfigPayroll.Controls.Add(Me.gbCopy)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox13)
        Me.gbConfigPayroll.Controls.Add(Me.ChkPROT)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox3)
        Me.gbConfigPayroll.Controls.Add(Me.GBIncomeRegular)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox15)
        Me.gbConfigPayroll.Controls.Add(Me.GBnisin)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox11)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox10)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox5)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox1)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox4)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox12)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox2)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox9)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox14)
        Me.gbConfigPayroll.Controls.Add(Me.GroupBox8)
        Me.gbConfigPayroll.Enabled = False
        Me.gbConfigPayroll.Location = New System.Drawing.Point(9, 63)
        Me.gbConfigPayroll.Name = "gbConfigPayroll"
        Me.gbConfigPayroll.Size = New System.Drawing.Size(787, 440)
        Me.gbConfigPayroll.TabIndex = 15
        Me.gbConfigPayroll.TabStop = False
        '
        'GroupBox18
        '
        Me.GroupBox18.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox18.Controls.Add(Me.ChkTaxRD_New)
        Me.GroupBox18.Location = New System.Drawing.Point(605, 232)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(175, 37)
        Me.GroupBox18.TabIndex = 219
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "การคำนวณภาษี"
        Me.GroupBox18.Visible = False
        '
        'ChkTaxRD_New
        '
        Me.ChkTaxRD_New.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ChkTaxRD_New.Location = New System.Drawing.Point(10, 11)
        Me.ChkTaxRD_New.Name = "ChkTaxRD_New"
        Me.ChkTaxRD_New.Size = New System.Drawing.Size(166, 28)
        Me.ChkTaxRD_New.TabIndex = 16
        Me.ChkTaxRD_New.Text = "RD_New"
        '
        'GroupBox17
        '
        Me.GroupBox17.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox17.Controls.Add(Me.ChkChayoloan)
        Me.GroupBox17.Location = New System.Drawing.Point(605, 268)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(175, 37)
        Me.GroupBox17.TabIndex = 218
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "เปิดใช้งาน ZaltatroLoan"
        '
        'ChkChayoloan
        '
        Me.ChkChayoloan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkChayoloan.Location = New System.Drawing.Point(10, 11)
        Me.ChkChayoloan.Name = "ChkChayoloan"
        Me.ChkChayoloan.Size = New System.Drawing.Size(166, 28)
        Me.ChkChayoloan.TabIndex = 16
        Me.ChkChayoloan.Text = "รับข้อมูลจากระบบ Zaltatro_loan"
        '
        'GroupBox16
        '
        Me.GroupBox16.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox16.Controls.Add(Me.ChkTaxResign)
        Me.GroupBox16.Location = New System.Drawing.Point(605, 196)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(175, 37)
        Me.GroupBox16.TabIndex = 217
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "พึงประเมินภาษีพนักงานลาออก"
        '
        'ChkTaxResign
        '
        Me.ChkTaxResign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkTaxResign.Location = New System.Drawing.Point(10, 11)
        Me.ChkTaxResign.Name = "ChkTaxResign"
        Me.ChkTaxResign.Size = New System.Drawing.Size(138, 28)
        Me.ChkTaxResign.TabIndex = 16
        Me.ChkTaxResign.Text = "สิ้นสุดในเดือนที่ลาออก"
        '
        'GbPeramountfix
        '
        Me.GbPeramountfix.Controls.Add(Me.ChkPeramountfix)
        Me.GbPeramountfix.Location = New System.Drawing.Point(652, 156)
        Me.GbPeramountfix.Name = "GbPeramountfix"
        Me.GbPeramountfix.Size = New System.Drawing.Size(129, 37)
        Me.GbPeramountfix.TabIndex = 216
        Me.GbPeramountfix.TabStop = False
        Me.GbPeramountfix.Text = "รายได้ประจำคิดเป็น %"
        '
        'ChkPeramountfix
        '
        Me.ChkPeramountfix.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkPeramountfix.Location = New System.Drawing.Point(19, 11)
        Me.ChkPeramountfix.Name = "ChkPeramountfix"
        Me.ChkPeramountfix.Size = New System.Drawing.Size(97, 28)
        Me.ChkPeramountfix.TabIndex = 16
        Me.ChkPeramountfix.Text = "ฐานเงินเดือน"
        '
        'GBOTR
        '
        Me.GBOTR.Controls.Add(Me.chkOTR)
        Me.GBOTR.Location = New System.Drawing.Point(653, 57)
        Me.GBOTR.Name = "GBOTR"
        Me.GBOTR.Size = New System.Drawing.Size(128, 56)
        Me.GBOTR.TabIndex = 215
        Me.GBOTR.TabStop = False
        Me.GBOTR.Text = "โอทีตกเบิกกรณีลาออก"
        Me.GBOTR.Visible = False
        '
        'chkOTR
        '
        Me.chkOTR.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkOTR.Location = New System.Drawing.Point(7, 15)
        Me.chkOTR.Name = "chkOTR"
        Me.chkOTR.Size = New System.Drawing.Size(115, 37)
        Me.chkOTR.TabIndex = 16
        Me.chkOTR.Text = "รายได้ประจำนำมาเป็นฐาน OT"
        '
        'gbCopy
        '
        Me.gbCopy.BackColor = System.Drawing.Color.Transparent
        Me.gbCopy.Controls.Add(Me.GridEX4)
        Me.gbCopy.Controls.Add(Me.Button3)
        Me.gbCopy.Controls.Add(Me.Button4)
        Me.gbCopy.Controls.Add(Me.Label52)
        Me.gbCopy.Controls.Add(Me.Button5)
        Me.gbCopy.Controls.Add(Me.mcc_Company)
        Me.gbCopy.Location = New System.Drawing.Point(215, 38)
        Me.gbCopy.Name = "gbCopy"
        Me.gbCopy.Size = New System.Drawing.Size(385, 358)
        Me.gbCopy.TabIndex = 210
        Me.gbCopy.TabStop = False
        Me.gbCopy.Visible = False
        '
        'GridEX4
        '
        Me.GridEX4.AlternatingColors = True
        Me.GridEX4.AlternatingRowFormatStyle.BackColor = System.Drawing.SystemColors.Info
        Me.GridEX4.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.GridEX4.DesignTimeLayout = GridEXLayout3
        Me.GridEX4.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        Me.GridEX4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GridEX4.GroupByBoxVisible = False
        Me.GridEX4.Location = New System.Drawing.Point(8, 16)
        Me.GridEX4.Name = "GridEX4"
        Me.GridEX4.Size = New System.Drawing.Size(368, 296)
        Me.GridEX4.TabIndex = 27
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(120, 328)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 24)
        Me.Button3.TabIndex = 26
        Me.Button3.Text = "ลบทั้งหมด"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(296, 328)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 24)
        Me.Button4.TabIndex = 25
        Me.Button4.Text = "ปิด"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label52.Location = New System.Drawing.Point(8, 32)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(35, 13)
        Me.Label52.TabIndex = 24
        Me.Label52.Text = "บริษัท"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(208, 328)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 24)
        Me.Button5.TabIndex = 23
        Me.Button5.Text = "ตกลง"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'mcc_Company
        '
        Me.mcc_Company.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_Company.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.mcc_Company.DesignTimeLayout = GridEXLayout4
        Me.mcc_Company.DisplayMember = "Company_NameT"
        Me.mcc_Company.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_Company.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_Company.Location = New System.Drawing.Point(48, 24)
        Me.mcc_Company.Name = "mcc_Company"
        Me.mcc_Company.Size = New System.Drawing.Size(240, 20)
        Me.mcc_Company.TabIndex = 22
        Me.mcc_Company.ValueMember = "ID_Company"
        '
        'ChkPROT
        '
        Me.ChkPROT.Location = New System.Drawing.Point(9, 97)
        Me.ChkPROT.Name = "ChkPROT"
        Me.ChkPROT.Size = New System.Drawing.Size(363, 28)
        Me.ChkPROT.TabIndex = 214
        Me.ChkPROT.Text = "เข้า-ออกระหว่างงวด รายได้ประจำคิดเต็มจำนวน เมื่อนำมาเป็นฐาน OT"
        '
        'GBIncomeRegular
        '
        Me.GBIncomeRegular.Controls.Add(Me.ChkIncomeRegular)
        Me.GBIncomeRegular.Location = New System.Drawing.Point(653, 6)
        Me.GBIncomeRegular.Name = "GBIncomeRegular"
        Me.GBIncomeRegular.Size = New System.Drawing.Size(120, 52)
        Me.GBIncomeRegular.TabIndex = 2
        Me.GBIncomeRegular.TabStop = False
        Me.GBIncomeRegular.Text = "การคิดรายได้ประจำ"
        '
        'ChkIncomeRegular
        '
        Me.ChkIncomeRegular.Location = New System.Drawing.Point(6, 12)
        Me.ChkIncomeRegular.Name = "ChkIncomeRegular"
        Me.ChkIncomeRegular.Size = New System.Drawing.Size(109, 37)
        Me.ChkIncomeRegular.TabIndex = 4
        Me.ChkIncomeRegular.Text = "เข้าระหว่างงวด    (นับวันทำงานจริง)"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.ChkOTSpacial)
        Me.GroupBox15.Location = New System.Drawing.Point(651, 111)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(130, 45)
        Me.GroupBox15.TabIndex = 213
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "โอทีงวดพิเศษ"
        '
        'ChkOTSpacial
        '
        Me.ChkOTSpacial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkOTSpacial.Location = New System.Drawing.Point(20, 11)
        Me.ChkOTSpacial.Name = "ChkOTSpacial"
        Me.ChkOTSpacial.Size = New System.Drawing.Size(109, 37)
        Me.ChkOTSpacial.TabIndex = 16
        Me.ChkOTSpacial.Text = "คิดโอทีงวดพิเศษ"
        '
        'GBnisin
        '
        Me.GBnisin.Controls.Add(Me.Label26)
        Me.GBnisin.Controls.Add(Me.txtbaseotday)
        Me.GBnisin.Controls.Add(Me.txtbaseothour)
        Me.GBnisin.Controls.Add(Me.Label25)
        Me.GBnisin.Location = New System.Drawing.Point(657, 61)
        Me.GBnisin.Name = "GBnisin"
        Me.GBnisin.Size = New System.Drawing.Size(115, 59)
        Me.GBnisin.TabIndex = 27
        Me.GBnisin.TabStop = False
        Me.GBnisin.Text = "ฐานคิดโอที"
        Me.GBnisin.Visible = False
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(69, 40)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 16)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "ชั่วโมง"
        '
        'txtbaseotday
        '
        Me.txtbaseotday.Location = New System.Drawing.Point(19, 15)
        Me.txtbaseotday.Name = "txtbaseotday"
        Me.txtbaseotday.Size = New System.Drawing.Size(46, 20)
        Me.txtbaseotday.TabIndex = 0
        '
        'txtbaseothour
        '
        Me.txtbaseothour.Location = New System.Drawing.Point(19, 37)
        Me.txtbaseothour.Name = "txtbaseothour"
        Me.txtbaseothour.Size = New System.Drawing.Size(46, 20)
        Me.txtbaseothour.TabIndex = 2
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(69, 17)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(28, 16)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "วัน"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.rdiWorkday)
        Me.GroupBox14.Controls.Add(Me.rdiDeduc)
        Me.GroupBox14.Location = New System.Drawing.Point(359, 129)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(287, 43)
        Me.GroupBox14.TabIndex = 212
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "การคิดเงินเดือน(เข้า-ออก ระหว่างงวด)"
        '
        'rdiWorkday
        '
        Me.rdiWorkday.Location = New System.Drawing.Point(164, 11)
        Me.rdiWorkday.Name = "rdiWorkday"
        Me.rdiWorkday.Size = New System.Drawing.Size(122, 32)
        Me.rdiWorkday.TabIndex = 16
        Me.rdiWorkday.Text = "คิดตามวันทำงานจริง"
        '
        'rdiDeduc
        '
        Me.rdiDeduc.Checked = True
        Me.rdiDeduc.Location = New System.Drawing.Point(29, 11)
        Me.rdiDeduc.Name = "rdiDeduc"
        Me.rdiDeduc.Size = New System.Drawing.Size(112, 31)
        Me.rdiDeduc.TabIndex = 15
        Me.rdiDeduc.TabStop = True
        Me.rdiDeduc.Text = "คิดแบบนับหัก"
        '
        'GroupBox19
        '
        Me.GroupBox19.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox19.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox19.Controls.Add(Me.ChkPRAB_L)
        Me.GroupBox19.Enabled = False
        Me.GroupBox19.Location = New System.Drawing.Point(615, 368)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(175, 68)
        Me.GroupBox19.TabIndex = 219
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "เข้า-ออกระหว่างงวด"
        '
        'ChkPRAB_L
        '
        Me.ChkPRAB_L.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkPRAB_L.Location = New System.Drawing.Point(10, 12)
        Me.ChkPRAB_L.Name = "ChkPRAB_L"
        Me.ChkPRAB_L.Size = New System.Drawing.Size(166, 51)
        Me.ChkPRAB_L.TabIndex = 16
        Me.ChkPRAB_L.Text = "รายได้ประจำคิดเต็มจำนวน เมื่อนำมาเป็นฐาน ขาด/ลา/  มาสาย/ออกก่อน"
        '
        'frmConfigCal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(805, 536)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.tlbMenubar)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmConfigCal"
        Me.Text = "frmConfigCal"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.gbConfigPayroll.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GbPeramountfix.ResumeLayout(False)
        Me.GBOTR.ResumeLayout(False)
        Me.gbCopy.ResumeLayout(False)
        Me.gbCopy.PerformLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBIncomeRegular.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GBnisin.ResumeLayout(False)
        Me.GBnisin.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
