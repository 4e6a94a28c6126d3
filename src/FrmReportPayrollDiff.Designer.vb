Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReportPayrollDiff
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmReportPayrollDiff))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.mcc_GroupReport = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Button3 = New System.Windows.Forms.Button
        Me.gbSSFYear = New System.Windows.Forms.GroupBox
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.TxtInc = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cry1 = New AxCrystal.AxCrystalReport
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkmonth = New System.Windows.Forms.CheckBox
        Me.calenPayDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.ccmYear = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.ccmPeriod = New System.Windows.Forms.ComboBox
        Me.mccMonth = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.mccMonth1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.ccmYear1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label8 = New System.Windows.Forms.Label
        Me.ccmPeriod1 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cknewp3 = New System.Windows.Forms.CheckBox
        Me.cknewp2 = New System.Windows.Forms.CheckBox
        Me.cknewp1 = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.MccConfigReport = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Button4 = New System.Windows.Forms.Button
        Me.gbCaltax = New System.Windows.Forms.GroupBox
        Me.chkZero = New System.Windows.Forms.CheckBox
        Me.rdbTaxA = New System.Windows.Forms.RadioButton
        Me.rdbTaxX = New System.Windows.Forms.RadioButton
        Me.chkWork = New System.Windows.Forms.CheckBox
        Me.gexLoanDetail = New Janus.Windows.GridEX.GridEX
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ccbYear = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.rdoTorE = New System.Windows.Forms.RadioButton
        Me.ck_Detail = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ccb2 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.ccb1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.txtReportName = New System.Windows.Forms.TextBox
        Me.ccbSelect = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbSSFYear.SuspendLayout()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.gbCaltax.SuspendLayout()
        CType(Me.gexLoanDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel1.Controls.Add(Me.gbSSFYear)
        Me.XpGradientPanel1.Controls.Add(Me.cry1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox4)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox7)
        Me.XpGradientPanel1.Controls.Add(Me.Button4)
        Me.XpGradientPanel1.Controls.Add(Me.gbCaltax)
        Me.XpGradientPanel1.Controls.Add(Me.gexLoanDetail)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox6)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox5)
        Me.XpGradientPanel1.Controls.Add(Me.ck_Detail)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.Button1)
        Me.XpGradientPanel1.Controls.Add(Me.Button2)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(568, 475)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.mcc_GroupReport)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 266)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(552, 54)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "การจัดกลุ่มข้อมูล"
        '
        'mcc_GroupReport
        '
        Me.mcc_GroupReport.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_GroupReport.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.mcc_GroupReport.DesignTimeLayout = GridEXLayout1
        Me.mcc_GroupReport.DisplayMember = "P_Name"
        Me.mcc_GroupReport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_GroupReport.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_GroupReport.Location = New System.Drawing.Point(8, 16)
        Me.mcc_GroupReport.Name = "mcc_GroupReport"
        Me.mcc_GroupReport.Size = New System.Drawing.Size(488, 20)
        Me.mcc_GroupReport.TabIndex = 28
        Me.mcc_GroupReport.ValueMember = "ID_GroupReport"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(504, 16)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 20)
        Me.Button3.TabIndex = 27
        Me.Button3.Text = "..."
        '
        'gbSSFYear
        '
        Me.gbSSFYear.BackColor = System.Drawing.Color.Transparent
        Me.gbSSFYear.Controls.Add(Me.txtRate)
        Me.gbSSFYear.Controls.Add(Me.TxtInc)
        Me.gbSSFYear.Controls.Add(Me.Label10)
        Me.gbSSFYear.Controls.Add(Me.Label3)
        Me.gbSSFYear.Location = New System.Drawing.Point(160, 328)
        Me.gbSSFYear.Name = "gbSSFYear"
        Me.gbSSFYear.Size = New System.Drawing.Size(304, 96)
        Me.gbSSFYear.TabIndex = 443
        Me.gbSSFYear.TabStop = False
        Me.gbSSFYear.Text = "รายงาน กท.20"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(144, 48)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(112, 20)
        Me.txtRate.TabIndex = 3
        '
        'TxtInc
        '
        Me.TxtInc.Location = New System.Drawing.Point(144, 24)
        Me.TxtInc.Name = "TxtInc"
        Me.TxtInc.Size = New System.Drawing.Size(112, 20)
        Me.TxtInc.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(32, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "อัตราสมทบ ร้อยละ"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(32, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "จำนวนเงินได้ไม่เกิน "
        '
        'cry1
        '
        Me.cry1.Enabled = True
        Me.cry1.Location = New System.Drawing.Point(200, 432)
        Me.cry1.Name = "cry1"
        Me.cry1.OcxState = CType(resources.GetObject("cry1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.cry1.Size = New System.Drawing.Size(28, 28)
        Me.cry1.TabIndex = 442
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.chkmonth)
        Me.GroupBox4.Controls.Add(Me.calenPayDate)
        Me.GroupBox4.Controls.Add(Me.ccmYear)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.ccmPeriod)
        Me.GroupBox4.Controls.Add(Me.mccMonth)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.mccMonth1)
        Me.GroupBox4.Controls.Add(Me.ccmYear1)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.ccmPeriod1)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.XtraProgressBar1)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(552, 128)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "เลือกเดือน / ปี"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(24, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 13)
        Me.Label12.TabIndex = 445
        Me.Label12.Text = "งวดก่อน"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(24, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 13)
        Me.Label11.TabIndex = 444
        Me.Label11.Text = "งวดปัจจุบัน"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkmonth
        '
        Me.chkmonth.Location = New System.Drawing.Point(376, 96)
        Me.chkmonth.Name = "chkmonth"
        Me.chkmonth.Size = New System.Drawing.Size(88, 16)
        Me.chkmonth.TabIndex = 46
        Me.chkmonth.Text = "ข้อมูลทั้งเดือน"
        Me.chkmonth.Visible = False
        '
        'calenPayDate
        '
        Me.calenPayDate.BindableValue = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.calenPayDate.CustomFormat = "dd/MMM/yyyy"
        Me.calenPayDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'calenPayDate.DropDownCalendar
        '
        Me.calenPayDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.calenPayDate.DropDownCalendar.Name = ""
        Me.calenPayDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.calenPayDate.DropDownCalendar.TabIndex = 0
        Me.calenPayDate.Location = New System.Drawing.Point(224, 96)
        Me.calenPayDate.Name = "calenPayDate"
        Me.calenPayDate.Size = New System.Drawing.Size(120, 20)
        Me.calenPayDate.TabIndex = 45
        Me.calenPayDate.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        '
        'ccmYear
        '
        Me.ccmYear.BindableValue = New Date(2005, 4, 23, 0, 0, 0, 0)
        Me.ccmYear.CustomFormat = "yyyy"
        Me.ccmYear.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'ccmYear.DropDownCalendar
        '
        Me.ccmYear.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.ccmYear.DropDownCalendar.Name = ""
        Me.ccmYear.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear.DropDownCalendar.TabIndex = 0
        Me.ccmYear.Location = New System.Drawing.Point(144, 24)
        Me.ccmYear.Name = "ccmYear"
        Me.ccmYear.ShowDropDown = False
        Me.ccmYear.ShowUpDown = True
        Me.ccmYear.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear.TabIndex = 1
        Me.ccmYear.Value = New Date(2005, 4, 23, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(152, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "วันที่จ่ายเงิน"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccmPeriod
        '
        Me.ccmPeriod.Location = New System.Drawing.Point(432, 23)
        Me.ccmPeriod.Name = "ccmPeriod"
        Me.ccmPeriod.Size = New System.Drawing.Size(48, 21)
        Me.ccmPeriod.TabIndex = 37
        '
        'mccMonth
        '
        Me.mccMonth.BackColor = System.Drawing.SystemColors.Window
        Me.mccMonth.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.mccMonth.DesignTimeLayout = GridEXLayout2
        Me.mccMonth.DisplayMember = "M_Name"
        Me.mccMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccMonth.Location = New System.Drawing.Point(256, 24)
        Me.mccMonth.Name = "mccMonth"
        Me.mccMonth.Size = New System.Drawing.Size(120, 20)
        Me.mccMonth.TabIndex = 2
        Me.mccMonth.ValueMember = "ID"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(216, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "เดือน"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(120, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 13)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "ปี"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mccMonth1
        '
        Me.mccMonth1.BackColor = System.Drawing.SystemColors.Window
        Me.mccMonth1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.mccMonth1.DesignTimeLayout = GridEXLayout3
        Me.mccMonth1.DisplayMember = "M_Name"
        Me.mccMonth1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccMonth1.Location = New System.Drawing.Point(256, 56)
        Me.mccMonth1.Name = "mccMonth1"
        Me.mccMonth1.Size = New System.Drawing.Size(120, 20)
        Me.mccMonth1.TabIndex = 39
        Me.mccMonth1.ValueMember = "ID"
        '
        'ccmYear1
        '
        Me.ccmYear1.BindableValue = New Date(2004, 12, 13, 0, 0, 0, 0)
        Me.ccmYear1.CustomFormat = "yyyy"
        Me.ccmYear1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'ccmYear1.DropDownCalendar
        '
        Me.ccmYear1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccmYear1.DropDownCalendar.Name = ""
        Me.ccmYear1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear1.DropDownCalendar.TabIndex = 0
        Me.ccmYear1.Location = New System.Drawing.Point(144, 56)
        Me.ccmYear1.Name = "ccmYear1"
        Me.ccmYear1.ShowDropDown = False
        Me.ccmYear1.ShowUpDown = True
        Me.ccmYear1.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear1.TabIndex = 38
        Me.ccmYear1.Value = New Date(2004, 12, 13, 0, 0, 0, 0)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(392, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 16)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "งวด"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccmPeriod1
        '
        Me.ccmPeriod1.Location = New System.Drawing.Point(432, 55)
        Me.ccmPeriod1.Name = "ccmPeriod1"
        Me.ccmPeriod1.Size = New System.Drawing.Size(48, 21)
        Me.ccmPeriod1.TabIndex = 43
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(216, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "เดือน"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(120, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "ปี"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(392, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "งวด"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.BackColor2 = System.Drawing.SystemColors.GrayText
        Me.XtraProgressBar1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.XtraProgressBar1.Location = New System.Drawing.Point(16, 40)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(8, 40)
        Me.XtraProgressBar1.TabIndex = 443
        Me.XtraProgressBar1.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cknewp3)
        Me.GroupBox1.Controls.Add(Me.cknewp2)
        Me.GroupBox1.Controls.Add(Me.cknewp1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 328)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 96)
        Me.GroupBox1.TabIndex = 441
        Me.GroupBox1.TabStop = False
        '
        'cknewp3
        '
        Me.cknewp3.BackColor = System.Drawing.Color.Transparent
        Me.cknewp3.Location = New System.Drawing.Point(16, 56)
        Me.cknewp3.Name = "cknewp3"
        Me.cknewp3.Size = New System.Drawing.Size(120, 32)
        Me.cknewp3.TabIndex = 37
        Me.cknewp3.Text = "ขึ้นหน้าใหม่ กลุ่ม 3"
        Me.cknewp3.UseVisualStyleBackColor = False
        '
        'cknewp2
        '
        Me.cknewp2.BackColor = System.Drawing.Color.Transparent
        Me.cknewp2.Location = New System.Drawing.Point(16, 32)
        Me.cknewp2.Name = "cknewp2"
        Me.cknewp2.Size = New System.Drawing.Size(120, 32)
        Me.cknewp2.TabIndex = 36
        Me.cknewp2.Text = "ขึ้นหน้าใหม่ กลุ่ม 2"
        Me.cknewp2.UseVisualStyleBackColor = False
        '
        'cknewp1
        '
        Me.cknewp1.BackColor = System.Drawing.Color.Transparent
        Me.cknewp1.Location = New System.Drawing.Point(16, 8)
        Me.cknewp1.Name = "cknewp1"
        Me.cknewp1.Size = New System.Drawing.Size(120, 32)
        Me.cknewp1.TabIndex = 35
        Me.cknewp1.Text = "ขึ้นหน้าใหม่ กลุ่ม 1"
        Me.cknewp1.UseVisualStyleBackColor = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.MccConfigReport)
        Me.GroupBox7.Enabled = False
        Me.GroupBox7.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(552, 48)
        Me.GroupBox7.TabIndex = 440
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "รูปแบบรายงาน"
        '
        'MccConfigReport
        '
        Me.MccConfigReport.BackColor = System.Drawing.SystemColors.Window
        Me.MccConfigReport.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.MccConfigReport.DesignTimeLayout = GridEXLayout4
        Me.MccConfigReport.DisplayMember = "ReportNameT"
        Me.MccConfigReport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccConfigReport.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.MccConfigReport.Location = New System.Drawing.Point(8, 16)
        Me.MccConfigReport.Name = "MccConfigReport"
        Me.MccConfigReport.Size = New System.Drawing.Size(488, 20)
        Me.MccConfigReport.TabIndex = 440
        Me.MccConfigReport.ValueMember = "ReportID"
        '
        'Button4
        '
        Me.Button4.Enabled = False
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(280, 432)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(88, 32)
        Me.Button4.TabIndex = 438
        Me.Button4.Text = "ตั้งค่ารายงาน"
        Me.Button4.Visible = False
        '
        'gbCaltax
        '
        Me.gbCaltax.BackColor = System.Drawing.Color.Transparent
        Me.gbCaltax.Controls.Add(Me.chkZero)
        Me.gbCaltax.Controls.Add(Me.rdbTaxA)
        Me.gbCaltax.Controls.Add(Me.rdbTaxX)
        Me.gbCaltax.Controls.Add(Me.chkWork)
        Me.gbCaltax.Enabled = False
        Me.gbCaltax.Location = New System.Drawing.Point(160, 328)
        Me.gbCaltax.Name = "gbCaltax"
        Me.gbCaltax.Size = New System.Drawing.Size(304, 96)
        Me.gbCaltax.TabIndex = 437
        Me.gbCaltax.TabStop = False
        '
        'chkZero
        '
        Me.chkZero.BackColor = System.Drawing.Color.Transparent
        Me.chkZero.Enabled = False
        Me.chkZero.Location = New System.Drawing.Point(168, 40)
        Me.chkZero.Name = "chkZero"
        Me.chkZero.Size = New System.Drawing.Size(128, 24)
        Me.chkZero.TabIndex = 443
        Me.chkZero.Text = "เฉพาะผู้มีรายได้"
        Me.chkZero.UseVisualStyleBackColor = False
        Me.chkZero.Visible = False
        '
        'rdbTaxA
        '
        Me.rdbTaxA.Location = New System.Drawing.Point(16, 56)
        Me.rdbTaxA.Name = "rdbTaxA"
        Me.rdbTaxA.Size = New System.Drawing.Size(120, 16)
        Me.rdbTaxA.TabIndex = 1
        Me.rdbTaxA.Text = "ใบคำนวณภาษีเฉลี่ย"
        '
        'rdbTaxX
        '
        Me.rdbTaxX.Checked = True
        Me.rdbTaxX.Location = New System.Drawing.Point(16, 24)
        Me.rdbTaxX.Name = "rdbTaxX"
        Me.rdbTaxX.Size = New System.Drawing.Size(168, 16)
        Me.rdbTaxX.TabIndex = 0
        Me.rdbTaxX.TabStop = True
        Me.rdbTaxX.Text = "ใบคำนวณภาษีแบบหัก ณ ที่จ่าย"
        '
        'chkWork
        '
        Me.chkWork.BackColor = System.Drawing.Color.Transparent
        Me.chkWork.Location = New System.Drawing.Point(168, 64)
        Me.chkWork.Name = "chkWork"
        Me.chkWork.Size = New System.Drawing.Size(128, 24)
        Me.chkWork.TabIndex = 442
        Me.chkWork.Text = "แสดงจำนวนวันทำงาน"
        Me.chkWork.UseVisualStyleBackColor = False
        Me.chkWork.Visible = False
        '
        'gexLoanDetail
        '
        Me.gexLoanDetail.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        Me.gexLoanDetail.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.gexLoanDetail.BorderStyle = Janus.Windows.GridEX.BorderStyle.IndentedMd
        Me.gexLoanDetail.ColumnAutoResize = True
        Me.gexLoanDetail.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Flat
        Me.gexLoanDetail.ControlStyle.ControlColor = System.Drawing.Color.SteelBlue
        Me.gexLoanDetail.ControlStyle.ControlTextColor = System.Drawing.Color.WhiteSmoke
        Me.gexLoanDetail.ControlStyle.HoverBaseColor = System.Drawing.Color.Yellow
        Me.gexLoanDetail.ControlStyle.ScrollBarColor = System.Drawing.Color.LightSteelBlue
        Me.gexLoanDetail.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.gexLoanDetail.DesignTimeLayout = GridEXLayout5
        Me.gexLoanDetail.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.gexLoanDetail.EmptyRows = True
        Me.gexLoanDetail.FlatBorderColor = System.Drawing.Color.Aqua
        Me.gexLoanDetail.FlatBorderInHeaders = False
        Me.gexLoanDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.gexLoanDetail.GridLineColor = System.Drawing.Color.Goldenrod
        Me.gexLoanDetail.GridLines = Janus.Windows.GridEX.GridLines.Both
        Me.gexLoanDetail.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Dotted
        Me.gexLoanDetail.GroupByBoxVisible = False
        Me.gexLoanDetail.GroupRowFormatStyle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.gexLoanDetail.HasEditorsControlStyle = True
        Me.gexLoanDetail.HeaderFormatStyle.Appearance = Janus.Windows.GridEX.Appearance.Flat
        Me.gexLoanDetail.HeaderFormatStyle.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.gexLoanDetail.HeaderFormatStyle.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.gexLoanDetail.Location = New System.Drawing.Point(8, 144)
        Me.gexLoanDetail.Name = "gexLoanDetail"
        Me.gexLoanDetail.RowFormatStyle.BackColor = System.Drawing.Color.Azure
        Me.gexLoanDetail.RowFormatStyle.Blend = 0.7!
        Me.gexLoanDetail.RowWithErrorsFormatStyle.ForeColor = System.Drawing.Color.Azure
        Me.gexLoanDetail.SelectedFormatStyle.Blend = 0.0!
        Me.gexLoanDetail.Size = New System.Drawing.Size(552, 112)
        Me.gexLoanDetail.TabIndex = 420
        Me.gexLoanDetail.ThemedAreas = Janus.Windows.GridEX.ThemedArea.None
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.ccbYear)
        Me.GroupBox6.Location = New System.Drawing.Point(328, 480)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(304, 40)
        Me.GroupBox6.TabIndex = 37
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "เลือกช่วงวันที่"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "ปี"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccbYear
        '
        Me.ccbYear.BindableValue = New Date(2004, 12, 13, 0, 0, 0, 0)
        Me.ccbYear.CustomFormat = "yyyy"
        Me.ccbYear.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'ccbYear.DropDownCalendar
        '
        Me.ccbYear.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbYear.DropDownCalendar.Name = ""
        Me.ccbYear.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbYear.DropDownCalendar.TabIndex = 0
        Me.ccbYear.Location = New System.Drawing.Point(40, 15)
        Me.ccbYear.Name = "ccbYear"
        Me.ccbYear.ShowDropDown = False
        Me.ccbYear.ShowUpDown = True
        Me.ccbYear.Size = New System.Drawing.Size(72, 20)
        Me.ccbYear.TabIndex = 31
        Me.ccbYear.Value = New Date(2004, 12, 13, 0, 0, 0, 0)
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.RadioButton2)
        Me.GroupBox5.Controls.Add(Me.rdoTorE)
        Me.GroupBox5.Location = New System.Drawing.Point(472, 328)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(88, 96)
        Me.GroupBox5.TabIndex = 35
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "รายงานภาษา"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(16, 56)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(72, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "อังกฤษ"
        '
        'rdoTorE
        '
        Me.rdoTorE.Checked = True
        Me.rdoTorE.Location = New System.Drawing.Point(16, 32)
        Me.rdoTorE.Name = "rdoTorE"
        Me.rdoTorE.Size = New System.Drawing.Size(72, 16)
        Me.rdoTorE.TabIndex = 0
        Me.rdoTorE.TabStop = True
        Me.rdoTorE.Text = "ไทย"
        '
        'ck_Detail
        '
        Me.ck_Detail.BackColor = System.Drawing.Color.Transparent
        Me.ck_Detail.Location = New System.Drawing.Point(16, 432)
        Me.ck_Detail.Name = "ck_Detail"
        Me.ck_Detail.Size = New System.Drawing.Size(112, 24)
        Me.ck_Detail.TabIndex = 30
        Me.ck_Detail.Text = "แสดงรายละเอียด"
        Me.ck_Detail.UseVisualStyleBackColor = False
        Me.ck_Detail.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.ccb2)
        Me.GroupBox2.Controls.Add(Me.ccb1)
        Me.GroupBox2.Controls.Add(Me.txtReportName)
        Me.GroupBox2.Controls.Add(Me.ccbSelect)
        Me.GroupBox2.Location = New System.Drawing.Point(152, 474)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 61)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "เลือกช่วงวันที่"
        Me.GroupBox2.Visible = False
        '
        'ccb2
        '
        Me.ccb2.BindableValue = New Date(2004, 12, 2, 0, 0, 0, 0)
        '
        'ccb2.DropDownCalendar
        '
        Me.ccb2.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccb2.DropDownCalendar.Name = ""
        Me.ccb2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccb2.DropDownCalendar.TabIndex = 0
        Me.ccb2.Location = New System.Drawing.Point(160, 32)
        Me.ccb2.Name = "ccb2"
        Me.ccb2.Size = New System.Drawing.Size(128, 20)
        Me.ccb2.TabIndex = 1
        Me.ccb2.Value = New Date(2004, 12, 2, 0, 0, 0, 0)
        '
        'ccb1
        '
        Me.ccb1.BindableValue = New Date(2004, 12, 2, 0, 0, 0, 0)
        '
        'ccb1.DropDownCalendar
        '
        Me.ccb1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccb1.DropDownCalendar.Name = ""
        Me.ccb1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccb1.DropDownCalendar.TabIndex = 0
        Me.ccb1.Location = New System.Drawing.Point(16, 32)
        Me.ccb1.Name = "ccb1"
        Me.ccb1.Size = New System.Drawing.Size(128, 20)
        Me.ccb1.TabIndex = 0
        Me.ccb1.Value = New Date(2004, 12, 2, 0, 0, 0, 0)
        '
        'txtReportName
        '
        Me.txtReportName.Location = New System.Drawing.Point(-320, 32)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(536, 20)
        Me.txtReportName.TabIndex = 36
        '
        'ccbSelect
        '
        Me.ccbSelect.BindableValue = New Date(2005, 2, 14, 0, 0, 0, 0)
        '
        'ccbSelect.DropDownCalendar
        '
        Me.ccbSelect.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbSelect.DropDownCalendar.Name = ""
        Me.ccbSelect.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbSelect.DropDownCalendar.TabIndex = 0
        Me.ccbSelect.Location = New System.Drawing.Point(-40, 8)
        Me.ccbSelect.Name = "ccbSelect"
        Me.ccbSelect.Size = New System.Drawing.Size(136, 20)
        Me.ccbSelect.TabIndex = 422
        Me.ccbSelect.Value = New Date(2005, 2, 14, 0, 0, 0, 0)
        Me.ccbSelect.Visible = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(376, 432)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 32)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "ภาพก่อนพิมพ์"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(472, 432)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(88, 32)
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "ปิด"
        '
        'FrmReportPayrollDiff
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(568, 475)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmReportPayrollDiff"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดเงือนไขรายงาน"
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.gbSSFYear.ResumeLayout(False)
        Me.gbSSFYear.PerformLayout()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.gbCaltax.ResumeLayout(False)
        CType(Me.gexLoanDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ccbYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents ccbSelect As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
