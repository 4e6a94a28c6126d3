<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout16 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout17 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout18 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout19 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout20 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout21 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout22 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout23 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout24 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout25 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout26 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout27 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout15 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmReportPayrollnew))
        Dim GridEXLayout28 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.ChkResing = New System.Windows.Forms.CheckBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.btnCancelProcess = New System.Windows.Forms.Button
        Me.Label31 = New System.Windows.Forms.Label
        Me.btnStop = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.btnEmailConfig = New System.Windows.Forms.Button
        Me.btnSendMail = New System.Windows.Forms.Button
        Me.chkOrderby = New System.Windows.Forms.CheckBox
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.ChkModify = New System.Windows.Forms.CheckBox
        Me.chkSection = New System.Windows.Forms.CheckBox
        Me.ChkMZero = New System.Windows.Forms.CheckBox
        Me.chkAmountZero = New System.Windows.Forms.CheckBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.gbLoanType = New System.Windows.Forms.GroupBox
        Me.mccLoanType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkEval = New System.Windows.Forms.CheckBox
        Me.mccYear = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccMountEvp = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccMev_No = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccEvolution = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.gbLoanDate = New System.Windows.Forms.GroupBox
        Me.rb2 = New System.Windows.Forms.RadioButton
        Me.rb1 = New System.Windows.Forms.RadioButton
        Me.clcELDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label25 = New System.Windows.Forms.Label
        Me.clcSLDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label26 = New System.Windows.Forms.Label
        Me.gbOT = New System.Windows.Forms.GroupBox
        Me.chkMoney = New System.Windows.Forms.CheckBox
        Me.chkNDetail = New System.Windows.Forms.CheckBox
        Me.ChkNoEmp = New System.Windows.Forms.CheckBox
        Me.rbJob = New System.Windows.Forms.RadioButton
        Me.rbPersonid = New System.Windows.Forms.RadioButton
        Me.clcEnd = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label23 = New System.Windows.Forms.Label
        Me.clcStart = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label24 = New System.Windows.Forms.Label
        Me.gbPageNum = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.chkNoTawi50 = New System.Windows.Forms.CheckBox
        Me.chkPersonOut = New System.Windows.Forms.CheckBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.gbSlip = New System.Windows.Forms.GroupBox
        Me.gbAge = New System.Windows.Forms.GroupBox
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.clcEDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label21 = New System.Windows.Forms.Label
        Me.clcSDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.lblSDate = New System.Windows.Forms.Label
        Me.gbDate = New System.Windows.Forms.GroupBox
        Me.ChkOut = New System.Windows.Forms.CheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.dtpOut2 = New System.Windows.Forms.DateTimePicker
        Me.dtpOut1 = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.chkNoSal = New System.Windows.Forms.CheckBox
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar
        Me.Button5 = New System.Windows.Forms.Button
        Me.chkN = New System.Windows.Forms.CheckBox
        Me.chkNS = New System.Windows.Forms.CheckBox
        Me.chkNoDetail = New System.Windows.Forms.CheckBox
        Me.gbBank = New System.Windows.Forms.GroupBox
        Me.txtVat = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtFee = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkNoZero = New System.Windows.Forms.CheckBox
        Me.gbSSFYear = New System.Windows.Forms.GroupBox
        Me.chkYear = New System.Windows.Forms.CheckBox
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.TxtInc = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ccbendPeriod = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.ccbstartPeriod = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtHeadReport = New System.Windows.Forms.TextBox
        Me.ChkYearAll = New System.Windows.Forms.CheckBox
        Me.ccmYear2 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label15 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.cmbPeriod2 = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.rbDv = New System.Windows.Forms.RadioButton
        Me.rbCompare = New System.Windows.Forms.RadioButton
        Me.rbSum = New System.Windows.Forms.RadioButton
        Me.MccMonth2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label11 = New System.Windows.Forms.Label
        Me.ccmYear = New Janus.Windows.CalendarCombo.CalendarCombo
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
        Me.chkmonth = New System.Windows.Forms.CheckBox
        Me.calenPayDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.MultiColumnCombo1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.CalendarCombo1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.GridEX3 = New Janus.Windows.GridEX.GridEX
        Me.Label34 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cknewp3 = New System.Windows.Forms.CheckBox
        Me.cknewp2 = New System.Windows.Forms.CheckBox
        Me.cknewp1 = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.MccInDe = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.MccConfigReport = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cry1 = New AxCrystal.AxCrystalReport
        Me.Button4 = New System.Windows.Forms.Button
        Me.gbCaltax = New System.Windows.Forms.GroupBox
        Me.rdbSumP = New System.Windows.Forms.RadioButton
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
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.mcc_GroupReport = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Button3 = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.NoResing = New System.Windows.Forms.CheckBox
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.gbLoanType.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.gbLoanDate.SuspendLayout()
        Me.gbOT.SuspendLayout()
        Me.gbPageNum.SuspendLayout()
        Me.gbSlip.SuspendLayout()
        Me.gbAge.SuspendLayout()
        Me.gbDate.SuspendLayout()
        Me.gbBank.SuspendLayout()
        Me.gbSSFYear.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCaltax.SuspendLayout()
        CType(Me.gexLoanDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.NoResing)
        Me.XpGradientPanel1.Controls.Add(Me.ChkResing)
        Me.XpGradientPanel1.Controls.Add(Me.Label32)
        Me.XpGradientPanel1.Controls.Add(Me.CrystalReportViewer1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox9)
        Me.XpGradientPanel1.Controls.Add(Me.ProgressBar1)
        Me.XpGradientPanel1.Controls.Add(Me.btnEmailConfig)
        Me.XpGradientPanel1.Controls.Add(Me.btnSendMail)
        Me.XpGradientPanel1.Controls.Add(Me.chkOrderby)
        Me.XpGradientPanel1.Controls.Add(Me.chkAll)
        Me.XpGradientPanel1.Controls.Add(Me.ChkModify)
        Me.XpGradientPanel1.Controls.Add(Me.chkSection)
        Me.XpGradientPanel1.Controls.Add(Me.ChkMZero)
        Me.XpGradientPanel1.Controls.Add(Me.chkAmountZero)
        Me.XpGradientPanel1.Controls.Add(Me.Button7)
        Me.XpGradientPanel1.Controls.Add(Me.gbLoanType)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox8)
        Me.XpGradientPanel1.Controls.Add(Me.gbLoanDate)
        Me.XpGradientPanel1.Controls.Add(Me.gbOT)
        Me.XpGradientPanel1.Controls.Add(Me.gbPageNum)
        Me.XpGradientPanel1.Controls.Add(Me.chkNoTawi50)
        Me.XpGradientPanel1.Controls.Add(Me.chkPersonOut)
        Me.XpGradientPanel1.Controls.Add(Me.Button6)
        Me.XpGradientPanel1.Controls.Add(Me.Button1)
        Me.XpGradientPanel1.Controls.Add(Me.gbSlip)
        Me.XpGradientPanel1.Controls.Add(Me.gbDate)
        Me.XpGradientPanel1.Controls.Add(Me.chkNoSal)
        Me.XpGradientPanel1.Controls.Add(Me.XtraProgressBar1)
        Me.XpGradientPanel1.Controls.Add(Me.Button5)
        Me.XpGradientPanel1.Controls.Add(Me.chkN)
        Me.XpGradientPanel1.Controls.Add(Me.chkNS)
        Me.XpGradientPanel1.Controls.Add(Me.chkNoDetail)
        Me.XpGradientPanel1.Controls.Add(Me.gbBank)
        Me.XpGradientPanel1.Controls.Add(Me.chkNoZero)
        Me.XpGradientPanel1.Controls.Add(Me.gbSSFYear)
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
        Me.XpGradientPanel1.Controls.Add(Me.Button2)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(725, 522)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 0
        '
        'ChkResing
        '
        Me.ChkResing.AutoSize = True
        Me.ChkResing.BackColor = System.Drawing.Color.Transparent
        Me.ChkResing.Location = New System.Drawing.Point(572, 454)
        Me.ChkResing.Name = "ChkResing"
        Me.ChkResing.Size = New System.Drawing.Size(154, 17)
        Me.ChkResing.TabIndex = 480
        Me.ChkResing.Text = "แสดงเฉพาะพนักงานลาออก"
        Me.ChkResing.UseVisualStyleBackColor = False
        Me.ChkResing.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.Location = New System.Drawing.Point(9, 500)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(257, 13)
        Me.Label32.TabIndex = 479
        Me.Label32.Text = "การตั้งค่ารหัสรายการ : ค่าตำแหน่ง P1 , ค่าครองชีพ P2"
        Me.Label32.Visible = False
        '
        'CrystalReportViewer1
        '
        Me.CrystalReportViewer1.ActiveViewIndex = -1
        Me.CrystalReportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CrystalReportViewer1.Location = New System.Drawing.Point(711, 359)
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        Me.CrystalReportViewer1.SelectionFormula = ""
        Me.CrystalReportViewer1.Size = New System.Drawing.Size(154, 40)
        Me.CrystalReportViewer1.TabIndex = 477
        Me.CrystalReportViewer1.ViewTimeSelectionFormula = ""
        Me.CrystalReportViewer1.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.Controls.Add(Me.Button8)
        Me.GroupBox9.Controls.Add(Me.btnCancelProcess)
        Me.GroupBox9.Controls.Add(Me.Label31)
        Me.GroupBox9.Controls.Add(Me.btnStop)
        Me.GroupBox9.Controls.Add(Me.ListBox1)
        Me.GroupBox9.ForeColor = System.Drawing.Color.Black
        Me.GroupBox9.Location = New System.Drawing.Point(133, 221)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(443, 232)
        Me.GroupBox9.TabIndex = 475
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Visible = False
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(394, 15)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(66, 26)
        Me.Button8.TabIndex = 3
        Me.Button8.Text = "ส่งเมลต่อ"
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Visible = False
        '
        'btnCancelProcess
        '
        Me.btnCancelProcess.Enabled = False
        Me.btnCancelProcess.Location = New System.Drawing.Point(334, 15)
        Me.btnCancelProcess.Name = "btnCancelProcess"
        Me.btnCancelProcess.Size = New System.Drawing.Size(55, 26)
        Me.btnCancelProcess.TabIndex = 1
        Me.btnCancelProcess.Text = "Cancel"
        Me.btnCancelProcess.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("BrowalliaUPC", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label31.Location = New System.Drawing.Point(19, 193)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(0, 25)
        Me.Label31.TabIndex = 2
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(269, 15)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(60, 26)
        Me.btnStop.TabIndex = 0
        Me.btnStop.Text = "Pause"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(16, 49)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(405, 134)
        Me.ListBox1.TabIndex = 1
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(48, 177)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(608, 23)
        Me.ProgressBar1.TabIndex = 476
        Me.ProgressBar1.Visible = False
        '
        'btnEmailConfig
        '
        Me.btnEmailConfig.Location = New System.Drawing.Point(8, 495)
        Me.btnEmailConfig.Name = "btnEmailConfig"
        Me.btnEmailConfig.Size = New System.Drawing.Size(74, 23)
        Me.btnEmailConfig.TabIndex = 474
        Me.btnEmailConfig.Text = "ตั้งค่าอีเมล์"
        Me.btnEmailConfig.UseVisualStyleBackColor = True
        Me.btnEmailConfig.Visible = False
        '
        'btnSendMail
        '
        Me.btnSendMail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSendMail.Location = New System.Drawing.Point(82, 494)
        Me.btnSendMail.Name = "btnSendMail"
        Me.btnSendMail.Size = New System.Drawing.Size(72, 24)
        Me.btnSendMail.TabIndex = 473
        Me.btnSendMail.Text = "ส่งเมล"
        Me.btnSendMail.Visible = False
        '
        'chkOrderby
        '
        Me.chkOrderby.BackColor = System.Drawing.Color.Transparent
        Me.chkOrderby.Location = New System.Drawing.Point(451, 415)
        Me.chkOrderby.Name = "chkOrderby"
        Me.chkOrderby.Size = New System.Drawing.Size(128, 41)
        Me.chkOrderby.TabIndex = 467
        Me.chkOrderby.Text = "จัดกลุ่มตามโครงสร้างปัจจุบัน"
        Me.chkOrderby.UseVisualStyleBackColor = False
        Me.chkOrderby.Visible = False
        '
        'chkAll
        '
        Me.chkAll.BackColor = System.Drawing.Color.Transparent
        Me.chkAll.Location = New System.Drawing.Point(318, 440)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(155, 16)
        Me.chkAll.TabIndex = 458
        Me.chkAll.Text = "แสดงข้อมูลรวมทุกเดือน"
        Me.chkAll.UseVisualStyleBackColor = False
        Me.chkAll.Visible = False
        '
        'ChkModify
        '
        Me.ChkModify.BackColor = System.Drawing.Color.Transparent
        Me.ChkModify.Location = New System.Drawing.Point(572, 471)
        Me.ChkModify.Name = "ChkModify"
        Me.ChkModify.Size = New System.Drawing.Size(152, 16)
        Me.ChkModify.TabIndex = 466
        Me.ChkModify.Text = "Modify"
        Me.ChkModify.UseVisualStyleBackColor = False
        Me.ChkModify.Visible = False
        '
        'chkSection
        '
        Me.chkSection.BackColor = System.Drawing.Color.Transparent
        Me.chkSection.Location = New System.Drawing.Point(451, 456)
        Me.chkSection.Name = "chkSection"
        Me.chkSection.Size = New System.Drawing.Size(128, 16)
        Me.chkSection.TabIndex = 460
        Me.chkSection.Text = "Group Section"
        Me.chkSection.UseVisualStyleBackColor = False
        Me.chkSection.Visible = False
        '
        'ChkMZero
        '
        Me.ChkMZero.BackColor = System.Drawing.Color.Transparent
        Me.ChkMZero.Location = New System.Drawing.Point(171, 440)
        Me.ChkMZero.Name = "ChkMZero"
        Me.ChkMZero.Size = New System.Drawing.Size(151, 16)
        Me.ChkMZero.TabIndex = 452
        Me.ChkMZero.Text = "เฉพาะยอดเงินสุทธิเป็น 0"
        Me.ChkMZero.UseVisualStyleBackColor = False
        Me.ChkMZero.Visible = False
        '
        'chkAmountZero
        '
        Me.chkAmountZero.BackColor = System.Drawing.Color.Transparent
        Me.chkAmountZero.Location = New System.Drawing.Point(318, 454)
        Me.chkAmountZero.Name = "chkAmountZero"
        Me.chkAmountZero.Size = New System.Drawing.Size(127, 32)
        Me.chkAmountZero.TabIndex = 469
        Me.chkAmountZero.Text = "แสดงเฉพาะรายการที่มียอดเงิน"
        Me.chkAmountZero.UseVisualStyleBackColor = False
        Me.chkAmountZero.Visible = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(232, 494)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(84, 24)
        Me.Button7.TabIndex = 468
        Me.Button7.Text = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'gbLoanType
        '
        Me.gbLoanType.BackColor = System.Drawing.Color.Transparent
        Me.gbLoanType.Controls.Add(Me.mccLoanType)
        Me.gbLoanType.Enabled = False
        Me.gbLoanType.Location = New System.Drawing.Point(8, 280)
        Me.gbLoanType.Name = "gbLoanType"
        Me.gbLoanType.Size = New System.Drawing.Size(707, 48)
        Me.gbLoanType.TabIndex = 464
        Me.gbLoanType.TabStop = False
        Me.gbLoanType.Text = "ประเภทเงินกู้"
        Me.gbLoanType.Visible = False
        '
        'mccLoanType
        '
        Me.mccLoanType.BackColor = System.Drawing.SystemColors.Window
        Me.mccLoanType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout16.LayoutString = resources.GetString("GridEXLayout16.LayoutString")
        Me.mccLoanType.DesignTimeLayout = GridEXLayout16
        Me.mccLoanType.DisplayMember = "Loan_Description"
        Me.mccLoanType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccLoanType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccLoanType.Location = New System.Drawing.Point(40, 16)
        Me.mccLoanType.Name = "mccLoanType"
        Me.mccLoanType.Size = New System.Drawing.Size(560, 20)
        Me.mccLoanType.TabIndex = 443
        Me.mccLoanType.ValueMember = "Loan_Code"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.chkEval)
        Me.GroupBox8.Controls.Add(Me.mccYear)
        Me.GroupBox8.Controls.Add(Me.mccMountEvp)
        Me.GroupBox8.Controls.Add(Me.mccMev_No)
        Me.GroupBox8.Controls.Add(Me.mccEvolution)
        Me.GroupBox8.Controls.Add(Me.Label28)
        Me.GroupBox8.Controls.Add(Me.Label29)
        Me.GroupBox8.Controls.Add(Me.Label27)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Location = New System.Drawing.Point(171, 326)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(306, 91)
        Me.GroupBox8.TabIndex = 465
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "เงื่อนไข"
        Me.GroupBox8.Visible = False
        '
        'chkEval
        '
        Me.chkEval.AutoSize = True
        Me.chkEval.Location = New System.Drawing.Point(8, 63)
        Me.chkEval.Name = "chkEval"
        Me.chkEval.Size = New System.Drawing.Size(15, 14)
        Me.chkEval.TabIndex = 38
        Me.chkEval.UseVisualStyleBackColor = True
        '
        'mccYear
        '
        Me.mccYear.BackColor = System.Drawing.SystemColors.Window
        Me.mccYear.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout17.LayoutString = resources.GetString("GridEXLayout17.LayoutString")
        Me.mccYear.DesignTimeLayout = GridEXLayout17
        Me.mccYear.DisplayMember = "yea_nameT"
        Me.mccYear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccYear.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccYear.Location = New System.Drawing.Point(27, 25)
        Me.mccYear.Name = "mccYear"
        Me.mccYear.Size = New System.Drawing.Size(127, 20)
        Me.mccYear.TabIndex = 428
        Me.mccYear.ValueMember = "yea_id"
        '
        'mccMountEvp
        '
        Me.mccMountEvp.BackColor = System.Drawing.SystemColors.Window
        Me.mccMountEvp.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout18.LayoutString = resources.GetString("GridEXLayout18.LayoutString")
        Me.mccMountEvp.DesignTimeLayout = GridEXLayout18
        Me.mccMountEvp.DisplayMember = "mon_nameT"
        Me.mccMountEvp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMountEvp.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccMountEvp.Location = New System.Drawing.Point(176, 23)
        Me.mccMountEvp.Name = "mccMountEvp"
        Me.mccMountEvp.Size = New System.Drawing.Size(104, 20)
        Me.mccMountEvp.TabIndex = 429
        Me.mccMountEvp.ValueMember = "mon_id"
        '
        'mccMev_No
        '
        Me.mccMev_No.BackColor = System.Drawing.SystemColors.Window
        Me.mccMev_No.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout19.LayoutString = resources.GetString("GridEXLayout19.LayoutString")
        Me.mccMev_No.DesignTimeLayout = GridEXLayout19
        Me.mccMev_No.DisplayMember = "mev_no"
        Me.mccMev_No.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMev_No.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccMev_No.Location = New System.Drawing.Point(177, 63)
        Me.mccMev_No.Name = "mccMev_No"
        Me.mccMev_No.Size = New System.Drawing.Size(104, 20)
        Me.mccMev_No.TabIndex = 431
        Me.mccMev_No.ValueMember = "mev_no"
        '
        'mccEvolution
        '
        Me.mccEvolution.BackColor = System.Drawing.SystemColors.Window
        Me.mccEvolution.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout20.LayoutString = resources.GetString("GridEXLayout20.LayoutString")
        Me.mccEvolution.DesignTimeLayout = GridEXLayout20
        Me.mccEvolution.DisplayMember = "set_name"
        Me.mccEvolution.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccEvolution.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccEvolution.Location = New System.Drawing.Point(27, 62)
        Me.mccEvolution.Name = "mccEvolution"
        Me.mccEvolution.Size = New System.Drawing.Size(127, 20)
        Me.mccEvolution.TabIndex = 430
        Me.mccEvolution.ValueMember = "set_id"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(28, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(56, 13)
        Me.Label28.TabIndex = 425
        Me.Label28.Text = "แบบฟอร์ม"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(175, 47)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(32, 13)
        Me.Label29.TabIndex = 427
        Me.Label29.Text = "ครั้งที่"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(174, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(33, 13)
        Me.Label27.TabIndex = 424
        Me.Label27.Text = "เดือน"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(30, 12)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(14, 13)
        Me.Label30.TabIndex = 426
        Me.Label30.Text = "ปี"
        '
        'gbLoanDate
        '
        Me.gbLoanDate.BackColor = System.Drawing.Color.Transparent
        Me.gbLoanDate.Controls.Add(Me.rb2)
        Me.gbLoanDate.Controls.Add(Me.rb1)
        Me.gbLoanDate.Controls.Add(Me.clcELDate)
        Me.gbLoanDate.Controls.Add(Me.Label25)
        Me.gbLoanDate.Controls.Add(Me.clcSLDate)
        Me.gbLoanDate.Controls.Add(Me.Label26)
        Me.gbLoanDate.Location = New System.Drawing.Point(171, 327)
        Me.gbLoanDate.Name = "gbLoanDate"
        Me.gbLoanDate.Size = New System.Drawing.Size(301, 88)
        Me.gbLoanDate.TabIndex = 464
        Me.gbLoanDate.TabStop = False
        Me.gbLoanDate.Text = "ช่วงวันที่ชำระเงินกุ้"
        Me.gbLoanDate.Visible = False
        '
        'rb2
        '
        Me.rb2.AutoSize = True
        Me.rb2.Checked = True
        Me.rb2.Location = New System.Drawing.Point(144, 65)
        Me.rb2.Name = "rb2"
        Me.rb2.Size = New System.Drawing.Size(79, 17)
        Me.rb2.TabIndex = 55
        Me.rb2.TabStop = True
        Me.rb2.Text = "รายละเอียด"
        Me.rb2.UseVisualStyleBackColor = True
        Me.rb2.Visible = False
        '
        'rb1
        '
        Me.rb1.AutoSize = True
        Me.rb1.Location = New System.Drawing.Point(62, 65)
        Me.rb1.Name = "rb1"
        Me.rb1.Size = New System.Drawing.Size(57, 17)
        Me.rb1.TabIndex = 54
        Me.rb1.Text = "ใบสรุป"
        Me.rb1.UseVisualStyleBackColor = True
        Me.rb1.Visible = False
        '
        'clcELDate
        '
        Me.clcELDate.BindableValue = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.clcELDate.CustomFormat = "dd/MMM/yyyy"
        Me.clcELDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.clcELDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcELDate.DropDownCalendar.Name = ""
        Me.clcELDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcELDate.DropDownCalendar.TabIndex = 0
        Me.clcELDate.Location = New System.Drawing.Point(176, 40)
        Me.clcELDate.Name = "clcELDate"
        Me.clcELDate.Nullable = True
        Me.clcELDate.ShowNullButton = True
        Me.clcELDate.Size = New System.Drawing.Size(112, 20)
        Me.clcELDate.TabIndex = 53
        Me.clcELDate.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(120, 44)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(48, 16)
        Me.Label25.TabIndex = 52
        Me.Label25.Text = "ถึงวันที่ "
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'clcSLDate
        '
        Me.clcSLDate.BindableValue = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.clcSLDate.CustomFormat = "dd/MMM/yyyy"
        Me.clcSLDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.clcSLDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcSLDate.DropDownCalendar.Name = ""
        Me.clcSLDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcSLDate.DropDownCalendar.TabIndex = 0
        Me.clcSLDate.Location = New System.Drawing.Point(11, 40)
        Me.clcSLDate.Name = "clcSLDate"
        Me.clcSLDate.Nullable = True
        Me.clcSLDate.ShowNullButton = True
        Me.clcSLDate.Size = New System.Drawing.Size(109, 20)
        Me.clcSLDate.TabIndex = 51
        Me.clcSLDate.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(6, 24)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 16)
        Me.Label26.TabIndex = 50
        Me.Label26.Text = "วันที่ "
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbOT
        '
        Me.gbOT.BackColor = System.Drawing.Color.Transparent
        Me.gbOT.Controls.Add(Me.chkMoney)
        Me.gbOT.Controls.Add(Me.chkNDetail)
        Me.gbOT.Controls.Add(Me.ChkNoEmp)
        Me.gbOT.Controls.Add(Me.rbJob)
        Me.gbOT.Controls.Add(Me.rbPersonid)
        Me.gbOT.Controls.Add(Me.clcEnd)
        Me.gbOT.Controls.Add(Me.Label23)
        Me.gbOT.Controls.Add(Me.clcStart)
        Me.gbOT.Controls.Add(Me.Label24)
        Me.gbOT.Enabled = False
        Me.gbOT.Location = New System.Drawing.Point(171, 327)
        Me.gbOT.Name = "gbOT"
        Me.gbOT.Size = New System.Drawing.Size(301, 88)
        Me.gbOT.TabIndex = 463
        Me.gbOT.TabStop = False
        Me.gbOT.Text = "วันที่บันทึกโอที"
        Me.gbOT.Visible = False
        '
        'chkMoney
        '
        Me.chkMoney.BackColor = System.Drawing.Color.Transparent
        Me.chkMoney.Location = New System.Drawing.Point(217, 64)
        Me.chkMoney.Name = "chkMoney"
        Me.chkMoney.Size = New System.Drawing.Size(88, 16)
        Me.chkMoney.TabIndex = 449
        Me.chkMoney.Text = "แสดงเงินโอที"
        Me.chkMoney.UseVisualStyleBackColor = False
        '
        'chkNDetail
        '
        Me.chkNDetail.BackColor = System.Drawing.Color.Transparent
        Me.chkNDetail.Location = New System.Drawing.Point(8, 64)
        Me.chkNDetail.Name = "chkNDetail"
        Me.chkNDetail.Size = New System.Drawing.Size(112, 16)
        Me.chkNDetail.TabIndex = 448
        Me.chkNDetail.Text = "ไม่แสดงรายละเอียด"
        Me.chkNDetail.UseVisualStyleBackColor = False
        '
        'ChkNoEmp
        '
        Me.ChkNoEmp.BackColor = System.Drawing.Color.Transparent
        Me.ChkNoEmp.Location = New System.Drawing.Point(120, 64)
        Me.ChkNoEmp.Name = "ChkNoEmp"
        Me.ChkNoEmp.Size = New System.Drawing.Size(112, 16)
        Me.ChkNoEmp.TabIndex = 450
        Me.ChkNoEmp.Text = "แสดงชื่อพนักงาน"
        Me.ChkNoEmp.UseVisualStyleBackColor = False
        Me.ChkNoEmp.Visible = False
        '
        'rbJob
        '
        Me.rbJob.Location = New System.Drawing.Point(177, 40)
        Me.rbJob.Name = "rbJob"
        Me.rbJob.Size = New System.Drawing.Size(104, 16)
        Me.rbJob.TabIndex = 51
        Me.rbJob.Text = "จัดกลุ่มตาม JOB"
        '
        'rbPersonid
        '
        Me.rbPersonid.Checked = True
        Me.rbPersonid.Location = New System.Drawing.Point(177, 19)
        Me.rbPersonid.Name = "rbPersonid"
        Me.rbPersonid.Size = New System.Drawing.Size(128, 16)
        Me.rbPersonid.TabIndex = 50
        Me.rbPersonid.TabStop = True
        Me.rbPersonid.Text = "จัดกลุ่มตามรหัสพนักงาน"
        '
        'clcEnd
        '
        Me.clcEnd.BindableValue = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.clcEnd.CustomFormat = "dd/MM/yyyy"
        Me.clcEnd.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.clcEnd.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcEnd.DropDownCalendar.Name = ""
        Me.clcEnd.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcEnd.DropDownCalendar.TabIndex = 0
        Me.clcEnd.Location = New System.Drawing.Point(56, 40)
        Me.clcEnd.Name = "clcEnd"
        Me.clcEnd.Nullable = True
        Me.clcEnd.ShowNullButton = True
        Me.clcEnd.Size = New System.Drawing.Size(112, 20)
        Me.clcEnd.TabIndex = 49
        Me.clcEnd.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(3, 44)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 16)
        Me.Label23.TabIndex = 48
        Me.Label23.Text = "ถึงวันที่ "
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'clcStart
        '
        Me.clcStart.BindableValue = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.clcStart.CustomFormat = "dd/MM/yyyy"
        Me.clcStart.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.clcStart.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcStart.DropDownCalendar.Name = ""
        Me.clcStart.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcStart.DropDownCalendar.TabIndex = 0
        Me.clcStart.Location = New System.Drawing.Point(56, 16)
        Me.clcStart.Name = "clcStart"
        Me.clcStart.Nullable = True
        Me.clcStart.ShowNullButton = True
        Me.clcStart.Size = New System.Drawing.Size(112, 20)
        Me.clcStart.TabIndex = 47
        Me.clcStart.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(19, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 16)
        Me.Label24.TabIndex = 46
        Me.Label24.Text = "วันที่ "
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbPageNum
        '
        Me.gbPageNum.BackColor = System.Drawing.Color.Transparent
        Me.gbPageNum.Controls.Add(Me.TextBox1)
        Me.gbPageNum.Controls.Add(Me.Label22)
        Me.gbPageNum.Location = New System.Drawing.Point(587, 415)
        Me.gbPageNum.Name = "gbPageNum"
        Me.gbPageNum.Size = New System.Drawing.Size(128, 40)
        Me.gbPageNum.TabIndex = 462
        Me.gbPageNum.TabStop = False
        Me.gbPageNum.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(66, 12)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(48, 20)
        Me.TextBox1.TabIndex = 462
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(7, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 16)
        Me.Label22.TabIndex = 461
        Me.Label22.Text = "เลขหน้า"
        '
        'chkNoTawi50
        '
        Me.chkNoTawi50.BackColor = System.Drawing.Color.Transparent
        Me.chkNoTawi50.Location = New System.Drawing.Point(171, 454)
        Me.chkNoTawi50.Name = "chkNoTawi50"
        Me.chkNoTawi50.Size = New System.Drawing.Size(101, 32)
        Me.chkNoTawi50.TabIndex = 457
        Me.chkNoTawi50.Text = "ไม่รวมยอดเงินที่ไม่คิด50ทวิ"
        Me.chkNoTawi50.UseVisualStyleBackColor = False
        Me.chkNoTawi50.Visible = False
        '
        'chkPersonOut
        '
        Me.chkPersonOut.BackColor = System.Drawing.Color.Transparent
        Me.chkPersonOut.Location = New System.Drawing.Point(318, 424)
        Me.chkPersonOut.Name = "chkPersonOut"
        Me.chkPersonOut.Size = New System.Drawing.Size(128, 16)
        Me.chkPersonOut.TabIndex = 456
        Me.chkPersonOut.Text = "ไม่รวมพนักงานลาออก"
        Me.chkPersonOut.UseVisualStyleBackColor = False
        Me.chkPersonOut.Visible = False
        '
        'Button6
        '
        Me.Button6.Enabled = False
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(322, 494)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 24)
        Me.Button6.TabIndex = 455
        Me.Button6.Text = "ค่าสวัสดิการ"
        Me.Button6.Visible = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(570, 494)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 24)
        Me.Button1.TabIndex = 454
        Me.Button1.Text = "ภาพก่อนพิมพ์"
        '
        'gbSlip
        '
        Me.gbSlip.BackColor = System.Drawing.Color.Transparent
        Me.gbSlip.Controls.Add(Me.gbAge)
        Me.gbSlip.Controls.Add(Me.clcEDate)
        Me.gbSlip.Controls.Add(Me.Label21)
        Me.gbSlip.Controls.Add(Me.clcSDate)
        Me.gbSlip.Controls.Add(Me.lblSDate)
        Me.gbSlip.Enabled = False
        Me.gbSlip.Location = New System.Drawing.Point(171, 328)
        Me.gbSlip.Name = "gbSlip"
        Me.gbSlip.Size = New System.Drawing.Size(293, 88)
        Me.gbSlip.TabIndex = 453
        Me.gbSlip.TabStop = False
        Me.gbSlip.Text = "วันที่เริ่ม สิ้นสุด"
        Me.gbSlip.Visible = False
        '
        'gbAge
        '
        Me.gbAge.Controls.Add(Me.txtAge)
        Me.gbAge.Location = New System.Drawing.Point(240, 16)
        Me.gbAge.Name = "gbAge"
        Me.gbAge.Size = New System.Drawing.Size(48, 64)
        Me.gbAge.TabIndex = 51
        Me.gbAge.TabStop = False
        Me.gbAge.Text = "อายุ "
        Me.gbAge.Visible = False
        '
        'txtAge
        '
        Me.txtAge.Location = New System.Drawing.Point(8, 32)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(32, 20)
        Me.txtAge.TabIndex = 0
        Me.txtAge.Text = "46"
        '
        'clcEDate
        '
        Me.clcEDate.BindableValue = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.clcEDate.CustomFormat = "dd/MM/yyyy"
        Me.clcEDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.clcEDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcEDate.DropDownCalendar.Name = ""
        Me.clcEDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcEDate.DropDownCalendar.TabIndex = 0
        Me.clcEDate.Location = New System.Drawing.Point(112, 59)
        Me.clcEDate.Name = "clcEDate"
        Me.clcEDate.Nullable = True
        Me.clcEDate.ShowNullButton = True
        Me.clcEDate.Size = New System.Drawing.Size(120, 20)
        Me.clcEDate.TabIndex = 49
        Me.clcEDate.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(16, 59)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 16)
        Me.Label21.TabIndex = 48
        Me.Label21.Text = "ถึงวันที่ "
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'clcSDate
        '
        Me.clcSDate.BindableValue = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.clcSDate.CustomFormat = "dd/MM/yyyy"
        Me.clcSDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.clcSDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcSDate.DropDownCalendar.Name = ""
        Me.clcSDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcSDate.DropDownCalendar.TabIndex = 0
        Me.clcSDate.Location = New System.Drawing.Point(112, 35)
        Me.clcSDate.Name = "clcSDate"
        Me.clcSDate.Nullable = True
        Me.clcSDate.ShowNullButton = True
        Me.clcSDate.Size = New System.Drawing.Size(120, 20)
        Me.clcSDate.TabIndex = 47
        Me.clcSDate.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        '
        'lblSDate
        '
        Me.lblSDate.Location = New System.Drawing.Point(16, 35)
        Me.lblSDate.Name = "lblSDate"
        Me.lblSDate.Size = New System.Drawing.Size(80, 16)
        Me.lblSDate.TabIndex = 46
        Me.lblSDate.Text = "วันที่ "
        Me.lblSDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbDate
        '
        Me.gbDate.BackColor = System.Drawing.Color.Transparent
        Me.gbDate.Controls.Add(Me.ChkOut)
        Me.gbDate.Controls.Add(Me.Label20)
        Me.gbDate.Controls.Add(Me.dtpOut2)
        Me.gbDate.Controls.Add(Me.dtpOut1)
        Me.gbDate.Controls.Add(Me.Label19)
        Me.gbDate.Location = New System.Drawing.Point(171, 328)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(293, 88)
        Me.gbDate.TabIndex = 451
        Me.gbDate.TabStop = False
        Me.gbDate.Visible = False
        '
        'ChkOut
        '
        Me.ChkOut.Location = New System.Drawing.Point(8, 64)
        Me.ChkOut.Name = "ChkOut"
        Me.ChkOut.Size = New System.Drawing.Size(160, 16)
        Me.ChkOut.TabIndex = 4
        Me.ChkOut.Text = "เฉพาะพนักงานลาออก"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(136, 36)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "ถึง"
        '
        'dtpOut2
        '
        Me.dtpOut2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOut2.Location = New System.Drawing.Point(176, 32)
        Me.dtpOut2.Name = "dtpOut2"
        Me.dtpOut2.Size = New System.Drawing.Size(112, 20)
        Me.dtpOut2.TabIndex = 2
        '
        'dtpOut1
        '
        Me.dtpOut1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOut1.Location = New System.Drawing.Point(8, 32)
        Me.dtpOut1.Name = "dtpOut1"
        Me.dtpOut1.Size = New System.Drawing.Size(112, 20)
        Me.dtpOut1.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "วันที่ลาออก"
        '
        'chkNoSal
        '
        Me.chkNoSal.BackColor = System.Drawing.Color.Transparent
        Me.chkNoSal.Location = New System.Drawing.Point(171, 424)
        Me.chkNoSal.Name = "chkNoSal"
        Me.chkNoSal.Size = New System.Drawing.Size(136, 16)
        Me.chkNoSal.TabIndex = 450
        Me.chkNoSal.Text = "ไม่แสดงเงินเดือน"
        Me.chkNoSal.UseVisualStyleBackColor = False
        Me.chkNoSal.Visible = False
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.BackColor2 = System.Drawing.SystemColors.GrayText
        Me.XtraProgressBar1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.XtraProgressBar1.Location = New System.Drawing.Point(32, 168)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(635, 40)
        Me.XtraProgressBar1.TabIndex = 443
        Me.XtraProgressBar1.Visible = False
        '
        'Button5
        '
        Me.Button5.Enabled = False
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(490, 494)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(72, 24)
        Me.Button5.TabIndex = 449
        Me.Button5.Text = "ส่งออก Excel"
        '
        'chkN
        '
        Me.chkN.BackColor = System.Drawing.Color.Transparent
        Me.chkN.Location = New System.Drawing.Point(16, 472)
        Me.chkN.Name = "chkN"
        Me.chkN.Size = New System.Drawing.Size(128, 16)
        Me.chkN.TabIndex = 448
        Me.chkN.Text = "เฉพาะยอดเงินสุทธิติดลบ"
        Me.chkN.UseVisualStyleBackColor = False
        Me.chkN.Visible = False
        '
        'chkNS
        '
        Me.chkNS.BackColor = System.Drawing.Color.Transparent
        Me.chkNS.Checked = True
        Me.chkNS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNS.Location = New System.Drawing.Point(16, 456)
        Me.chkNS.Name = "chkNS"
        Me.chkNS.Size = New System.Drawing.Size(112, 16)
        Me.chkNS.TabIndex = 444
        Me.chkNS.Text = "แสดงยอดเงินสุทธิ"
        Me.chkNS.UseVisualStyleBackColor = False
        Me.chkNS.Visible = False
        '
        'chkNoDetail
        '
        Me.chkNoDetail.BackColor = System.Drawing.Color.Transparent
        Me.chkNoDetail.Location = New System.Drawing.Point(16, 440)
        Me.chkNoDetail.Name = "chkNoDetail"
        Me.chkNoDetail.Size = New System.Drawing.Size(149, 16)
        Me.chkNoDetail.TabIndex = 447
        Me.chkNoDetail.Text = "ไม่แสดงรายละเอียด"
        Me.chkNoDetail.UseVisualStyleBackColor = False
        Me.chkNoDetail.Visible = False
        '
        'gbBank
        '
        Me.gbBank.BackColor = System.Drawing.Color.Transparent
        Me.gbBank.Controls.Add(Me.txtVat)
        Me.gbBank.Controls.Add(Me.Label12)
        Me.gbBank.Controls.Add(Me.txtFee)
        Me.gbBank.Controls.Add(Me.Label13)
        Me.gbBank.Location = New System.Drawing.Point(171, 328)
        Me.gbBank.Name = "gbBank"
        Me.gbBank.Size = New System.Drawing.Size(293, 88)
        Me.gbBank.TabIndex = 446
        Me.gbBank.TabStop = False
        Me.gbBank.Text = "ค่าธรรมเนียมส่งธนาคาร"
        Me.gbBank.Visible = False
        '
        'txtVat
        '
        Me.txtVat.Location = New System.Drawing.Point(128, 47)
        Me.txtVat.Name = "txtVat"
        Me.txtVat.Size = New System.Drawing.Size(112, 20)
        Me.txtVat.TabIndex = 4
        Me.txtVat.Visible = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(24, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "หัก ณ ที่จ่าย"
        Me.Label12.Visible = False
        '
        'txtFee
        '
        Me.txtFee.Location = New System.Drawing.Point(128, 23)
        Me.txtFee.Name = "txtFee"
        Me.txtFee.Size = New System.Drawing.Size(112, 20)
        Me.txtFee.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(24, 31)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "ค่าธรรมเนียม"
        '
        'chkNoZero
        '
        Me.chkNoZero.BackColor = System.Drawing.Color.Transparent
        Me.chkNoZero.Location = New System.Drawing.Point(16, 424)
        Me.chkNoZero.Name = "chkNoZero"
        Me.chkNoZero.Size = New System.Drawing.Size(160, 16)
        Me.chkNoZero.TabIndex = 445
        Me.chkNoZero.Text = "แสดงเฉพาะที่มียอดเงินสุทธิ"
        Me.chkNoZero.UseVisualStyleBackColor = False
        Me.chkNoZero.Visible = False
        '
        'gbSSFYear
        '
        Me.gbSSFYear.BackColor = System.Drawing.Color.Transparent
        Me.gbSSFYear.Controls.Add(Me.chkYear)
        Me.gbSSFYear.Controls.Add(Me.txtRate)
        Me.gbSSFYear.Controls.Add(Me.TxtInc)
        Me.gbSSFYear.Controls.Add(Me.Label10)
        Me.gbSSFYear.Controls.Add(Me.Label3)
        Me.gbSSFYear.Location = New System.Drawing.Point(171, 328)
        Me.gbSSFYear.Name = "gbSSFYear"
        Me.gbSSFYear.Size = New System.Drawing.Size(293, 88)
        Me.gbSSFYear.TabIndex = 443
        Me.gbSSFYear.TabStop = False
        Me.gbSSFYear.Text = "รายงาน กท.20"
        '
        'chkYear
        '
        Me.chkYear.Location = New System.Drawing.Point(80, 64)
        Me.chkYear.Name = "chkYear"
        Me.chkYear.Size = New System.Drawing.Size(120, 16)
        Me.chkYear.TabIndex = 4
        Me.chkYear.Text = "กท.20 ทั้งปี"
        Me.chkYear.Visible = False
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(144, 40)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(112, 20)
        Me.txtRate.TabIndex = 3
        '
        'TxtInc
        '
        Me.TxtInc.Location = New System.Drawing.Point(144, 16)
        Me.TxtInc.Name = "TxtInc"
        Me.TxtInc.Size = New System.Drawing.Size(112, 20)
        Me.TxtInc.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(32, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "อัตราสมทบ ร้อยละ"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(32, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "จำนวนเงินได้ไม่เกิน "
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.ccbendPeriod)
        Me.GroupBox4.Controls.Add(Me.ccbstartPeriod)
        Me.GroupBox4.Controls.Add(Me.Label33)
        Me.GroupBox4.Controls.Add(Me.txtHeadReport)
        Me.GroupBox4.Controls.Add(Me.ChkYearAll)
        Me.GroupBox4.Controls.Add(Me.ccmYear2)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.lbl2)
        Me.GroupBox4.Controls.Add(Me.lbl1)
        Me.GroupBox4.Controls.Add(Me.cmbPeriod2)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.rbDv)
        Me.GroupBox4.Controls.Add(Me.rbCompare)
        Me.GroupBox4.Controls.Add(Me.rbSum)
        Me.GroupBox4.Controls.Add(Me.MccMonth2)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.ccmYear)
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
        Me.GroupBox4.Controls.Add(Me.chkmonth)
        Me.GroupBox4.Controls.Add(Me.calenPayDate)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.MultiColumnCombo1)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.ComboBox1)
        Me.GroupBox4.Controls.Add(Me.CalendarCombo1)
        Me.GroupBox4.Controls.Add(Me.GridEX3)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(707, 120)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "เลือกเดือน / ปี"
        '
        'ccbendPeriod
        '
        Me.ccbendPeriod.BindableValue = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.ccbendPeriod.CustomFormat = "dd/MMM/yyyy"
        Me.ccbendPeriod.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccbendPeriod.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbendPeriod.DropDownCalendar.Name = ""
        Me.ccbendPeriod.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbendPeriod.DropDownCalendar.TabIndex = 0
        Me.ccbendPeriod.Location = New System.Drawing.Point(360, 97)
        Me.ccbendPeriod.Name = "ccbendPeriod"
        Me.ccbendPeriod.Size = New System.Drawing.Size(120, 20)
        Me.ccbendPeriod.TabIndex = 468
        Me.ccbendPeriod.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.ccbendPeriod.Visible = False
        '
        'ccbstartPeriod
        '
        Me.ccbstartPeriod.BindableValue = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.ccbstartPeriod.CustomFormat = "dd/MMM/yyyy"
        Me.ccbstartPeriod.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccbstartPeriod.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbstartPeriod.DropDownCalendar.Name = ""
        Me.ccbstartPeriod.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbstartPeriod.DropDownCalendar.TabIndex = 0
        Me.ccbstartPeriod.Location = New System.Drawing.Point(162, 97)
        Me.ccbstartPeriod.Name = "ccbstartPeriod"
        Me.ccbstartPeriod.Size = New System.Drawing.Size(117, 20)
        Me.ccbstartPeriod.TabIndex = 467
        Me.ccbstartPeriod.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.ccbstartPeriod.Visible = False
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(60, 97)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(96, 16)
        Me.Label33.TabIndex = 464
        Me.Label33.Text = "วันที่เริ่มงวด"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label33.Visible = False
        '
        'txtHeadReport
        '
        Me.txtHeadReport.Location = New System.Drawing.Point(360, 75)
        Me.txtHeadReport.Name = "txtHeadReport"
        Me.txtHeadReport.Size = New System.Drawing.Size(168, 20)
        Me.txtHeadReport.TabIndex = 456
        Me.txtHeadReport.Visible = False
        '
        'ChkYearAll
        '
        Me.ChkYearAll.Enabled = False
        Me.ChkYearAll.Location = New System.Drawing.Point(450, 80)
        Me.ChkYearAll.Name = "ChkYearAll"
        Me.ChkYearAll.Size = New System.Drawing.Size(88, 16)
        Me.ChkYearAll.TabIndex = 455
        Me.ChkYearAll.Text = "ข้อมูลทั้งปี"
        Me.ChkYearAll.Visible = False
        '
        'ccmYear2
        '
        Me.ccmYear2.BindableValue = New Date(2005, 4, 23, 0, 0, 0, 0)
        Me.ccmYear2.CustomFormat = "yyyy"
        Me.ccmYear2.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccmYear2.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.ccmYear2.DropDownCalendar.Name = ""
        Me.ccmYear2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear2.DropDownCalendar.TabIndex = 0
        Me.ccmYear2.Enabled = False
        Me.ccmYear2.Location = New System.Drawing.Point(120, 49)
        Me.ccmYear2.Name = "ccmYear2"
        Me.ccmYear2.ShowDropDown = False
        Me.ccmYear2.ShowUpDown = True
        Me.ccmYear2.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear2.TabIndex = 453
        Me.ccmYear2.Value = New Date(2005, 4, 23, 0, 0, 0, 0)
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(96, 53)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 16)
        Me.Label15.TabIndex = 454
        Me.Label15.Text = "ปี"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(457, 53)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(62, 16)
        Me.lbl2.TabIndex = 452
        Me.lbl2.Text = "งวดก่อน"
        Me.lbl2.Visible = False
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(457, 28)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(70, 16)
        Me.lbl1.TabIndex = 451
        Me.lbl1.Text = "งวดปัจจุบัน"
        Me.lbl1.Visible = False
        '
        'cmbPeriod2
        '
        Me.cmbPeriod2.Enabled = False
        Me.cmbPeriod2.Location = New System.Drawing.Point(401, 48)
        Me.cmbPeriod2.Name = "cmbPeriod2"
        Me.cmbPeriod2.Size = New System.Drawing.Size(48, 21)
        Me.cmbPeriod2.TabIndex = 450
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(369, 53)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 16)
        Me.Label14.TabIndex = 449
        Me.Label14.Text = "งวด"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbDv
        '
        Me.rbDv.Checked = True
        Me.rbDv.Location = New System.Drawing.Point(8, 48)
        Me.rbDv.Name = "rbDv"
        Me.rbDv.Size = New System.Drawing.Size(80, 16)
        Me.rbDv.TabIndex = 448
        Me.rbDv.TabStop = True
        Me.rbDv.Text = "แต่ละงวด"
        Me.rbDv.Visible = False
        '
        'rbCompare
        '
        Me.rbCompare.Location = New System.Drawing.Point(8, 80)
        Me.rbCompare.Name = "rbCompare"
        Me.rbCompare.Size = New System.Drawing.Size(80, 16)
        Me.rbCompare.TabIndex = 447
        Me.rbCompare.Text = "เปรียบเทียบ"
        Me.rbCompare.Visible = False
        '
        'rbSum
        '
        Me.rbSum.Location = New System.Drawing.Point(8, 64)
        Me.rbSum.Name = "rbSum"
        Me.rbSum.Size = New System.Drawing.Size(80, 16)
        Me.rbSum.TabIndex = 446
        Me.rbSum.Text = "ยอดสะสม"
        Me.rbSum.Visible = False
        '
        'MccMonth2
        '
        Me.MccMonth2.BackColor = System.Drawing.SystemColors.Window
        Me.MccMonth2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout21.LayoutString = resources.GetString("GridEXLayout21.LayoutString")
        Me.MccMonth2.DesignTimeLayout = GridEXLayout21
        Me.MccMonth2.DisplayMember = "M_Name"
        Me.MccMonth2.Enabled = False
        Me.MccMonth2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccMonth2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.MccMonth2.Location = New System.Drawing.Point(241, 49)
        Me.MccMonth2.Name = "MccMonth2"
        Me.MccMonth2.Size = New System.Drawing.Size(120, 20)
        Me.MccMonth2.TabIndex = 444
        Me.MccMonth2.ValueMember = "ID"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(194, 53)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 16)
        Me.Label11.TabIndex = 445
        Me.Label11.Text = "ถึงเดือน"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccmYear
        '
        Me.ccmYear.BindableValue = New Date(2005, 4, 23, 0, 0, 0, 0)
        Me.ccmYear.CustomFormat = "yyyy"
        Me.ccmYear.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccmYear.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.ccmYear.DropDownCalendar.Name = ""
        Me.ccmYear.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear.DropDownCalendar.TabIndex = 0
        Me.ccmYear.Location = New System.Drawing.Point(120, 24)
        Me.ccmYear.Name = "ccmYear"
        Me.ccmYear.ShowDropDown = False
        Me.ccmYear.ShowUpDown = True
        Me.ccmYear.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear.TabIndex = 1
        Me.ccmYear.Value = New Date(2005, 4, 23, 0, 0, 0, 0)
        '
        'ccmPeriod
        '
        Me.ccmPeriod.Location = New System.Drawing.Point(401, 23)
        Me.ccmPeriod.Name = "ccmPeriod"
        Me.ccmPeriod.Size = New System.Drawing.Size(48, 21)
        Me.ccmPeriod.TabIndex = 37
        '
        'mccMonth
        '
        Me.mccMonth.BackColor = System.Drawing.SystemColors.Window
        Me.mccMonth.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout22.LayoutString = resources.GetString("GridEXLayout22.LayoutString")
        Me.mccMonth.DesignTimeLayout = GridEXLayout22
        Me.mccMonth.DisplayMember = "M_Name"
        Me.mccMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccMonth.Location = New System.Drawing.Point(241, 24)
        Me.mccMonth.Name = "mccMonth"
        Me.mccMonth.Size = New System.Drawing.Size(120, 20)
        Me.mccMonth.TabIndex = 2
        Me.mccMonth.ValueMember = "ID"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(104, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "เดือน"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "ปี"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Visible = False
        '
        'mccMonth1
        '
        Me.mccMonth1.BackColor = System.Drawing.SystemColors.Window
        Me.mccMonth1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout23.LayoutString = resources.GetString("GridEXLayout23.LayoutString")
        Me.mccMonth1.DesignTimeLayout = GridEXLayout23
        Me.mccMonth1.DisplayMember = "M_Name"
        Me.mccMonth1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccMonth1.Location = New System.Drawing.Point(104, 133)
        Me.mccMonth1.Name = "mccMonth1"
        Me.mccMonth1.Size = New System.Drawing.Size(112, 20)
        Me.mccMonth1.TabIndex = 39
        Me.mccMonth1.ValueMember = "ID"
        Me.mccMonth1.Visible = False
        '
        'ccmYear1
        '
        Me.ccmYear1.BindableValue = New Date(2004, 12, 13, 0, 0, 0, 0)
        Me.ccmYear1.CustomFormat = "yyyy"
        Me.ccmYear1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccmYear1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccmYear1.DropDownCalendar.Name = ""
        Me.ccmYear1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear1.DropDownCalendar.TabIndex = 0
        Me.ccmYear1.Location = New System.Drawing.Point(32, 133)
        Me.ccmYear1.Name = "ccmYear1"
        Me.ccmYear1.ShowDropDown = False
        Me.ccmYear1.ShowUpDown = True
        Me.ccmYear1.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear1.TabIndex = 38
        Me.ccmYear1.Value = New Date(2004, 12, 13, 0, 0, 0, 0)
        Me.ccmYear1.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(216, 117)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 16)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "งวด"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Visible = False
        '
        'ccmPeriod1
        '
        Me.ccmPeriod1.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.ccmPeriod1.Location = New System.Drawing.Point(224, 133)
        Me.ccmPeriod1.Name = "ccmPeriod1"
        Me.ccmPeriod1.Size = New System.Drawing.Size(72, 21)
        Me.ccmPeriod1.TabIndex = 43
        Me.ccmPeriod1.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(197, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "เดือน"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(96, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 16)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "ปี"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(369, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "งวด"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkmonth
        '
        Me.chkmonth.Location = New System.Drawing.Point(362, 80)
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
        Me.calenPayDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.calenPayDate.DropDownCalendar.Name = ""
        Me.calenPayDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.calenPayDate.DropDownCalendar.TabIndex = 0
        Me.calenPayDate.Location = New System.Drawing.Point(235, 75)
        Me.calenPayDate.Name = "calenPayDate"
        Me.calenPayDate.Size = New System.Drawing.Size(120, 20)
        Me.calenPayDate.TabIndex = 45
        Me.calenPayDate.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(126, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "วันที่จ่ายเงิน"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(106, 80)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 16)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "เดือน"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label16.Visible = False
        '
        'MultiColumnCombo1
        '
        Me.MultiColumnCombo1.BackColor = System.Drawing.SystemColors.Window
        Me.MultiColumnCombo1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout24.LayoutString = resources.GetString("GridEXLayout24.LayoutString")
        Me.MultiColumnCombo1.DesignTimeLayout = GridEXLayout24
        Me.MultiColumnCombo1.DisplayMember = "M_Name"
        Me.MultiColumnCombo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MultiColumnCombo1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.MultiColumnCombo1.Location = New System.Drawing.Point(241, 24)
        Me.MultiColumnCombo1.Name = "MultiColumnCombo1"
        Me.MultiColumnCombo1.Size = New System.Drawing.Size(120, 20)
        Me.MultiColumnCombo1.TabIndex = 2
        Me.MultiColumnCombo1.ValueMember = "ID"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(98, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 16)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "ปี"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(369, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 16)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "งวด"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(401, 24)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(48, 21)
        Me.ComboBox1.TabIndex = 37
        '
        'CalendarCombo1
        '
        Me.CalendarCombo1.BindableValue = New Date(2005, 4, 23, 0, 0, 0, 0)
        Me.CalendarCombo1.CustomFormat = "yyyy"
        Me.CalendarCombo1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.CalendarCombo1.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.CalendarCombo1.DropDownCalendar.Name = ""
        Me.CalendarCombo1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo1.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo1.Location = New System.Drawing.Point(121, 24)
        Me.CalendarCombo1.Name = "CalendarCombo1"
        Me.CalendarCombo1.ShowDropDown = False
        Me.CalendarCombo1.ShowUpDown = True
        Me.CalendarCombo1.Size = New System.Drawing.Size(64, 20)
        Me.CalendarCombo1.TabIndex = 1
        Me.CalendarCombo1.Value = New Date(2005, 4, 23, 0, 0, 0, 0)
        '
        'GridEX3
        '
        Me.GridEX3.AlternatingColors = True
        Me.GridEX3.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX3.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout25.LayoutString = resources.GetString("GridEXLayout25.LayoutString")
        Me.GridEX3.DesignTimeLayout = GridEXLayout25
        Me.GridEX3.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX3.GroupByBoxVisible = False
        Me.GridEX3.Location = New System.Drawing.Point(573, 16)
        Me.GridEX3.Name = "GridEX3"
        Me.GridEX3.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.GridEX3.Size = New System.Drawing.Size(110, 97)
        Me.GridEX3.TabIndex = 463
        Me.GridEX3.Visible = False
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(264, 98)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(96, 16)
        Me.Label34.TabIndex = 466
        Me.Label34.Text = "วันที่สิ้นสุดงวด"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label34.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cknewp3)
        Me.GroupBox1.Controls.Add(Me.cknewp2)
        Me.GroupBox1.Controls.Add(Me.cknewp1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 327)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(157, 88)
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
        Me.GroupBox7.Controls.Add(Me.MccInDe)
        Me.GroupBox7.Controls.Add(Me.MccConfigReport)
        Me.GroupBox7.Controls.Add(Me.cry1)
        Me.GroupBox7.Enabled = False
        Me.GroupBox7.Location = New System.Drawing.Point(8, 279)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(707, 48)
        Me.GroupBox7.TabIndex = 440
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "รูปแบบรายงาน"
        '
        'MccInDe
        '
        Me.MccInDe.BackColor = System.Drawing.SystemColors.Window
        Me.MccInDe.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout26.LayoutString = resources.GetString("GridEXLayout26.LayoutString")
        Me.MccInDe.DesignTimeLayout = GridEXLayout26
        Me.MccInDe.DisplayMember = "IncomeNameT"
        Me.MccInDe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccInDe.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.MccInDe.Location = New System.Drawing.Point(40, 16)
        Me.MccInDe.Name = "MccInDe"
        Me.MccInDe.Size = New System.Drawing.Size(560, 20)
        Me.MccInDe.TabIndex = 443
        Me.MccInDe.ValueMember = "IncomeAuto"
        Me.MccInDe.Visible = False
        '
        'MccConfigReport
        '
        Me.MccConfigReport.BackColor = System.Drawing.SystemColors.Window
        Me.MccConfigReport.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout27.LayoutString = resources.GetString("GridEXLayout27.LayoutString")
        Me.MccConfigReport.DesignTimeLayout = GridEXLayout27
        Me.MccConfigReport.DisplayMember = "ReportNameT"
        Me.MccConfigReport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccConfigReport.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.MccConfigReport.Location = New System.Drawing.Point(40, 16)
        Me.MccConfigReport.Name = "MccConfigReport"
        Me.MccConfigReport.Size = New System.Drawing.Size(560, 20)
        Me.MccConfigReport.TabIndex = 440
        Me.MccConfigReport.ValueMember = "ReportID"
        '
        'cry1
        '
        Me.cry1.Enabled = True
        Me.cry1.Location = New System.Drawing.Point(528, 32)
        Me.cry1.Name = "cry1"
        Me.cry1.OcxState = CType(resources.GetObject("cry1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.cry1.Size = New System.Drawing.Size(28, 28)
        Me.cry1.TabIndex = 442
        '
        'Button4
        '
        Me.Button4.Enabled = False
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(410, 494)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(72, 24)
        Me.Button4.TabIndex = 438
        Me.Button4.Text = "ตั้งค่ารายงาน"
        '
        'gbCaltax
        '
        Me.gbCaltax.BackColor = System.Drawing.Color.Transparent
        Me.gbCaltax.Controls.Add(Me.rdbSumP)
        Me.gbCaltax.Controls.Add(Me.chkZero)
        Me.gbCaltax.Controls.Add(Me.rdbTaxA)
        Me.gbCaltax.Controls.Add(Me.rdbTaxX)
        Me.gbCaltax.Controls.Add(Me.chkWork)
        Me.gbCaltax.Enabled = False
        Me.gbCaltax.Location = New System.Drawing.Point(171, 328)
        Me.gbCaltax.Name = "gbCaltax"
        Me.gbCaltax.Size = New System.Drawing.Size(293, 88)
        Me.gbCaltax.TabIndex = 437
        Me.gbCaltax.TabStop = False
        '
        'rdbSumP
        '
        Me.rdbSumP.Location = New System.Drawing.Point(16, 64)
        Me.rdbSumP.Name = "rdbSumP"
        Me.rdbSumP.Size = New System.Drawing.Size(120, 16)
        Me.rdbSumP.TabIndex = 444
        Me.rdbSumP.Text = "ใบสำคัญจ่าย"
        Me.rdbSumP.Visible = False
        '
        'chkZero
        '
        Me.chkZero.BackColor = System.Drawing.Color.Transparent
        Me.chkZero.Enabled = False
        Me.chkZero.Location = New System.Drawing.Point(184, 16)
        Me.chkZero.Name = "chkZero"
        Me.chkZero.Size = New System.Drawing.Size(128, 24)
        Me.chkZero.TabIndex = 443
        Me.chkZero.Text = "เฉพาะผู้มีรายได้"
        Me.chkZero.UseVisualStyleBackColor = False
        Me.chkZero.Visible = False
        '
        'rdbTaxA
        '
        Me.rdbTaxA.Location = New System.Drawing.Point(16, 43)
        Me.rdbTaxA.Name = "rdbTaxA"
        Me.rdbTaxA.Size = New System.Drawing.Size(120, 16)
        Me.rdbTaxA.TabIndex = 1
        Me.rdbTaxA.Text = "ใบคำนวณภาษีเฉลี่ย"
        '
        'rdbTaxX
        '
        Me.rdbTaxX.Checked = True
        Me.rdbTaxX.Location = New System.Drawing.Point(16, 14)
        Me.rdbTaxX.Name = "rdbTaxX"
        Me.rdbTaxX.Size = New System.Drawing.Size(168, 32)
        Me.rdbTaxX.TabIndex = 0
        Me.rdbTaxX.TabStop = True
        Me.rdbTaxX.Text = "ใบคำนวณภาษีแบบหัก ณ ที่จ่าย"
        '
        'chkWork
        '
        Me.chkWork.BackColor = System.Drawing.Color.Transparent
        Me.chkWork.Location = New System.Drawing.Point(168, 48)
        Me.chkWork.Name = "chkWork"
        Me.chkWork.Size = New System.Drawing.Size(128, 24)
        Me.chkWork.TabIndex = 442
        Me.chkWork.Text = "แสดงจำนวนวันทำงาน"
        Me.chkWork.UseVisualStyleBackColor = False
        Me.chkWork.Visible = False
        '
        'gexLoanDetail
        '
        Me.gexLoanDetail.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.gexLoanDetail.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Empty
        Me.gexLoanDetail.BorderStyle = Janus.Windows.GridEX.BorderStyle.Flat
        Me.gexLoanDetail.ColumnAutoResize = True
        Me.gexLoanDetail.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Border
        Me.gexLoanDetail.ControlStyle.ControlColor = System.Drawing.Color.SteelBlue
        Me.gexLoanDetail.ControlStyle.ControlTextColor = System.Drawing.Color.WhiteSmoke
        Me.gexLoanDetail.ControlStyle.HoverBaseColor = System.Drawing.Color.Yellow
        Me.gexLoanDetail.ControlStyle.ScrollBarColor = System.Drawing.Color.LightSteelBlue
        Me.gexLoanDetail.Cursor = System.Windows.Forms.Cursors.VSplit
        GridEXLayout15.LayoutString = resources.GetString("GridEXLayout15.LayoutString")
        Me.gexLoanDetail.DesignTimeLayout = GridEXLayout15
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
        Me.gexLoanDetail.Location = New System.Drawing.Point(10, 131)
        Me.gexLoanDetail.Name = "gexLoanDetail"
        Me.gexLoanDetail.RowFormatStyle.BackColor = System.Drawing.Color.Azure
        Me.gexLoanDetail.RowFormatStyle.Blend = CType(0.7!, Single)
        Me.gexLoanDetail.RowWithErrorsFormatStyle.ForeColor = System.Drawing.Color.Azure
        Me.gexLoanDetail.SelectedFormatStyle.Blend = CType(0.0!, Single)
        Me.gexLoanDetail.Size = New System.Drawing.Size(703, 96)
        Me.gexLoanDetail.TabIndex = 420
        Me.gexLoanDetail.ThemedAreas = Janus.Windows.GridEX.ThemedArea.None
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.ccbYear)
        Me.GroupBox6.Location = New System.Drawing.Point(296, 536)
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
        Me.GroupBox5.Location = New System.Drawing.Point(480, 327)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(235, 88)
        Me.GroupBox5.TabIndex = 35
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "รายงานภาษา"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(104, 40)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(72, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "อังกฤษ"
        '
        'rdoTorE
        '
        Me.rdoTorE.Checked = True
        Me.rdoTorE.Location = New System.Drawing.Point(24, 40)
        Me.rdoTorE.Name = "rdoTorE"
        Me.rdoTorE.Size = New System.Drawing.Size(72, 16)
        Me.rdoTorE.TabIndex = 0
        Me.rdoTorE.TabStop = True
        Me.rdoTorE.Text = "ไทย"
        '
        'ck_Detail
        '
        Me.ck_Detail.BackColor = System.Drawing.Color.Transparent
        Me.ck_Detail.Location = New System.Drawing.Point(64, 384)
        Me.ck_Detail.Name = "ck_Detail"
        Me.ck_Detail.Size = New System.Drawing.Size(136, 24)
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
        Me.GroupBox2.Location = New System.Drawing.Point(80, 536)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 61)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "เลือกช่วงวันที่"
        '
        'ccb2
        '
        Me.ccb2.BindableValue = New Date(2004, 12, 2, 0, 0, 0, 0)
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
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(650, 494)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 24)
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "ปิด"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.mcc_GroupReport)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 233)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(707, 46)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "การจัดกลุ่มข้อมูล"
        '
        'mcc_GroupReport
        '
        Me.mcc_GroupReport.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_GroupReport.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout28.LayoutString = resources.GetString("GridEXLayout28.LayoutString")
        Me.mcc_GroupReport.DesignTimeLayout = GridEXLayout28
        Me.mcc_GroupReport.DisplayMember = "P_Name"
        Me.mcc_GroupReport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_GroupReport.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_GroupReport.Location = New System.Drawing.Point(40, 16)
        Me.mcc_GroupReport.Name = "mcc_GroupReport"
        Me.mcc_GroupReport.Size = New System.Drawing.Size(560, 20)
        Me.mcc_GroupReport.TabIndex = 28
        Me.mcc_GroupReport.ValueMember = "ID_GroupReport"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(608, 16)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 20)
        Me.Button3.TabIndex = 27
        Me.Button3.Text = "..."
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'NoResing
        '
        Me.NoResing.BackColor = System.Drawing.Color.Transparent
        Me.NoResing.Checked = True
        Me.NoResing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NoResing.Location = New System.Drawing.Point(448, 458)
        Me.NoResing.Name = "NoResing"
        Me.NoResing.Size = New System.Drawing.Size(145, 24)
        Me.NoResing.TabIndex = 481
        Me.NoResing.Text = "ไม่รวมพนักงานลาออก"
        Me.NoResing.UseVisualStyleBackColor = False
        Me.NoResing.Visible = False
        '
        'FrmReportPayrollnew
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(725, 522)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmReportPayrollnew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.gbLoanType.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.gbLoanDate.ResumeLayout(False)
        Me.gbLoanDate.PerformLayout()
        Me.gbOT.ResumeLayout(False)
        Me.gbPageNum.ResumeLayout(False)
        Me.gbPageNum.PerformLayout()
        Me.gbSlip.ResumeLayout(False)
        Me.gbAge.ResumeLayout(False)
        Me.gbAge.PerformLayout()
        Me.gbDate.ResumeLayout(False)
        Me.gbBank.ResumeLayout(False)
        Me.gbBank.PerformLayout()
        Me.gbSSFYear.ResumeLayout(False)
        Me.gbSSFYear.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCaltax.ResumeLayout(False)
        CType(Me.gexLoanDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents btnCancelProcess As System.Windows.Forms.Button
    Friend WithEvents btnEmailConfig As System.Windows.Forms.Button
    Friend WithEvents chkOrderby As System.Windows.Forms.CheckBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkAmountZero As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents gbLoanType As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents gbLoanDate As System.Windows.Forms.GroupBox
    Friend WithEvents rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents clcELDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents clcSLDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents gbOT As System.Windows.Forms.GroupBox
    Friend WithEvents chkMoney As System.Windows.Forms.CheckBox
    Friend WithEvents chkNDetail As System.Windows.Forms.CheckBox
    Friend WithEvents rbPersonid As System.Windows.Forms.RadioButton
    Friend WithEvents clcEnd As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents clcStart As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents gbPageNum As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkNoTawi50 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonOut As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents gbSlip As System.Windows.Forms.GroupBox
    Friend WithEvents gbAge As System.Windows.Forms.GroupBox
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents clcEDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents clcSDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents lblSDate As System.Windows.Forms.Label
    Friend WithEvents gbDate As System.Windows.Forms.GroupBox
    Friend WithEvents ChkOut As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dtpOut2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpOut1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents chkNoSal As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents chkNS As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoDetail As System.Windows.Forms.CheckBox
    Friend WithEvents gbBank As System.Windows.Forms.GroupBox
    Friend WithEvents txtVat As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFee As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents gbSSFYear As System.Windows.Forms.GroupBox
    Friend WithEvents chkYear As System.Windows.Forms.CheckBox
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents TxtInc As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtHeadReport As System.Windows.Forms.TextBox
    Friend WithEvents ChkYearAll As System.Windows.Forms.CheckBox
    Friend WithEvents ccmYear2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents rbDv As System.Windows.Forms.RadioButton
    Friend WithEvents rbCompare As System.Windows.Forms.RadioButton
    Friend WithEvents rbSum As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CalendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cknewp3 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp2 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents gbCaltax As System.Windows.Forms.GroupBox
    Friend WithEvents rdbSumP As System.Windows.Forms.RadioButton
    Friend WithEvents chkZero As System.Windows.Forms.CheckBox
    Friend WithEvents rdbTaxA As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ck_Detail As System.Windows.Forms.CheckBox
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents ccbSelect As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
End Class
