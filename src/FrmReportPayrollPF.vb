' Builds the payroll report options form: InitializeComponent creates every control, nests most of
' them in group boxes, and places them on one gradient panel that is docked to fill the fixed-size
' form. Layout is suspended on each container before it is filled and resumed afterwards, so
' positions are computed once. Several option groups share one slot on the form. Only some of them
' start visible, and the rest are hidden or disabled until other code changes them. The month
' pickers show M_Name and return ID.
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Janus.Windows.GridEX
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmReportPayrollPF))
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.ChkPFID = New System.Windows.Forms.CheckBox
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
        Me.ChkMZero = New System.Windows.Forms.CheckBox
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
        Me.rbPFCode = New System.Windows.Forms.RadioButton
        Me.rbEmpCode = New System.Windows.Forms.RadioButton
        Me.XpGradientPanel1.SuspendLayout()
        Me.gbSlip.SuspendLayout()
        Me.gbAge.SuspendLayout()
        Me.gbDate.SuspendLayout()
        Me.gbBank.SuspendLayout()
        Me.gbSSFYear.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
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
        Me.XpGradientPanel1.Controls.Add(Me.rbPFCode)
        Me.XpGradientPanel1.Controls.Add(Me.rbEmpCode)
        Me.XpGradientPanel1.Controls.Add(Me.ChkPFID)
        Me.XpGradientPanel1.Controls.Add(Me.chkNoTawi50)
        Me.XpGradientPanel1.Controls.Add(Me.chkPersonOut)
        Me.XpGradientPanel1.Controls.Add(Me.Button6)
        Me.XpGradientPanel1.Controls.Add(Me.Button1)
        Me.XpGradientPanel1.Controls.Add(Me.gbSlip)
        Me.XpGradientPanel1.Controls.Add(Me.ChkMZero)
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
        Me.XpGradientPanel1.Size = New System.Drawing.Size(568, 509)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 0
        '
        'ChkPFID
        '
        Me.ChkPFID.BackColor = System.Drawing.Color.Transparent
        Me.ChkPFID.Location = New System.Drawing.Point(416, 425)
        Me.ChkPFID.Name = "ChkPFID"
        Me.ChkPFID.Size = New System.Drawing.Size(144, 16)
        Me.ChkPFID.TabIndex = 459
        Me.ChkPFID.Text = "แสดงรหัสสมาชิกกองทุน"
        Me.ChkPFID.UseVisualStyleBackColor = False
        Me.ChkPFID.Visible = False
        '
        'chkNoTawi50
        '
        Me.chkNoTawi50.BackColor = System.Drawing.Color.Transparent
        Me.chkNoTawi50.Location = New System.Drawing.Point(152, 456)
        Me.chkNoTawi50.Name = "chkNoTawi50"
        Me.chkNoTawi50.Size = New System.Drawing.Size(168, 16)
        Me.chkNoTawi50.TabIndex = 457
        Me.chkNoTawi50.Text = "ไม่รวมยอดเงินที่ไม่คิด50ทวิ"
        Me.chkNoTawi50.UseVisualStyleBackColor = False
        Me.chkNoTawi50.Visible = False
        '
        'chkPersonOut
        '
        Me.chkPersonOut.BackColor = System.Drawing.Color.Transparent
        Me.chkPersonOut.Location = New System.Drawing.Point(296, 424)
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
        Me.Button6.Location = New System.Drawing.Point(168, 480)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 24)
        Me.Button6.TabIndex = 455
        Me.Button6.Text = "ค่าสวัสดิการ"
        Me.Button6.Visible = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(416, 480)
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
        Me.gbSlip.Location = New System.Drawing.Point(160, 328)
        Me.gbSlip.Name = "gbSlip"
        Me.gbSlip.Size = New System.Drawing.Size(304, 88)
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
        '
        'clcEDate.DropDownCalendar
        '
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
        '
        'clcSDate.DropDownCalendar
        '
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
        'ChkMZero
        '
        Me.ChkMZero.BackColor = System.Drawing.Color.Transparent
        Me.ChkMZero.Location = New System.Drawing.Point(152, 440)
        Me.ChkMZero.Name = "ChkMZero"
        Me.ChkMZero.Size = New System.Drawing.Size(128, 16)
        Me.ChkMZero.TabIndex = 452
        Me.ChkMZero.Text = "เฉพาะยอดเงินสุทธิเป็น 0"
        Me.ChkMZero.UseVisualStyleBackColor = False
        Me.ChkMZero.Visible = False
        '
        'gbDate
        '
        Me.gbDate.BackColor = System.Drawing.Color.Transparent
        Me.gbDate.Controls.Add(Me.ChkOut)
        Me.gbDate.Controls.Add(Me.Label20)
        Me.gbDate.Controls.Add(Me.dtpOut2)
        Me.gbDate.Controls.Add(Me.dtpOut1)
        Me.gbDate.Controls.Add(Me.Label19)
        Me.gbDate.Location = New System.Drawing.Point(160, 328)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(304, 88)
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
        Me.chkNoSal.Location = New System.Drawing.Point(152, 424)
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
        Me.XtraProgressBar1.Size = New System.Drawing.Size(504, 40)
        Me.XtraProgressBar1.TabIndex = 443
        Me.XtraProgressBar1.Visible = False
        '
        'Button5
        '
        Me.Button5.Enabled = False
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(336, 480)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(72, 24)
        Me.Button5.TabIndex = 449
        Me.Button5.Text = "ส่งออก Excel"
        '
        'chkN
        '
        Me.chkN.BackColor = System.Drawing.Color.Transparent
        Me.chkN.Location = New System.Drawing.Point(24, 472)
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
        Me.chkNS.Location = New System.Drawing.Point(24, 456)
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
        Me.chkNoDetail.Location = New System.Drawing.Point(24, 440)
        Me.chkNoDetail.Name = "chkNoDetail"
        Me.chkNoDetail.Size = New System.Drawing.Size(112, 16)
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
        Me.gbBank.Location = New System.Drawing.Point(160, 328)
        Me.gbBank.Name = "gbBank"
        Me.gbBank.Size = New System.Drawing.Size(304, 88)
        Me.gbBank.TabIndex = 446
        Me.gbBank.TabStop = False
        Me.gbBank.Text = "ค่าธรรมเนียมส่งธนาคาร"
        Me.gbBank.Visible = False
        '
        'txtVat
        '
        Me.txtVat.Location = New System.Drawing.Point(128, 48)
        Me.txtVat.Name = "txtVat"
        Me.txtVat.Size = New System.Drawing.Size(112, 20)
        Me.txtVat.TabIndex = 4
        Me.txtVat.Visible = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(24, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "หัก ณ ที่จ่าย"
        Me.Label12.Visible = False
        '
        'txtFee
        '
        Me.txtFee.Location = New System.Drawing.Point(128, 24)
        Me.txtFee.Name = "txtFee"
        Me.txtFee.Size = New System.Drawing.Size(112, 20)
        Me.txtFee.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(24, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "ค่าธรรมเนียม"
        '
        'chkNoZero
        '
        Me.chkNoZero.BackColor = System.Drawing.Color.Transparent
        Me.chkNoZero.Location = New System.Drawing.Point(24, 424)
        Me.chkNoZero.Name = "chkNoZero"
        Me.chkNoZero.Size = New System.Drawing.Size(136, 16)
        Me.chkNoZero.TabIndex = 445
        Me.chkNoZero.Text = "แสดงเฉพาะที่มียอดเงิน"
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
        Me.gbSSFYear.Location = New System.Drawing.Point(160, 328)
        Me.gbSSFYear.Name = "gbSSFYear"
        Me.gbSSFYear.Size = New System.Drawing.Size(304, 88)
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
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(552, 104)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "เลือกเดือน / ปี"
        '
        'txtHeadReport
        '
        Me.txtHeadReport.Location = New System.Drawing.Point(352, 79)
        Me.txtHeadReport.Name = "txtHeadReport"
        Me.txtHeadReport.Size = New System.Drawing.Size(192, 20)
        Me.txtHeadReport.TabIndex = 456
        Me.txtHeadReport.Visible = False
        '
        'ChkYearAll
        '
        Me.ChkYearAll.Enabled = False
        Me.ChkYearAll.Location = New System.Drawing.Point(448, 80)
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
        '
        'ccmYear2.DropDownCalendar
        '
        Me.ccmYear2.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.ccmYear2.DropDownCalendar.Name = ""
        Me.ccmYear2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear2.DropDownCalendar.TabIndex = 0
        Me.ccmYear2.Enabled = False
        Me.ccmYear2.Location = New System.Drawing.Point(112, 48)
        Me.ccmYear2.Name = "ccmYear2"
        Me.ccmYear2.ShowDropDown = False
        Me.ccmYear2.ShowUpDown = True
        Me.ccmYear2.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear2.TabIndex = 453
        Me.ccmYear2.Value = New Date(2005, 4, 23, 0, 0, 0, 0)
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(88, 52)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 16)
        Me.Label15.TabIndex = 454
        Me.Label15.Text = "ปี"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(440, 52)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(96, 16)
        Me.lbl2.TabIndex = 452
        Me.lbl2.Text = "งวดก่อน"
        Me.lbl2.Visible = False
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(440, 28)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(96, 16)
        Me.lbl1.TabIndex = 451
        Me.lbl1.Text = "งวดปัจจุบัน"
        Me.lbl1.Visible = False
        '
        'cmbPeriod2
        '
        Me.cmbPeriod2.Enabled = False
        Me.cmbPeriod2.Location = New System.Drawing.Point(384, 47)
        Me.cmbPeriod2.Name = "cmbPeriod2"
        Me.cmbPeriod2.Size = New System.Drawing.Size(48, 21)
        Me.cmbPeriod2.TabIndex = 450
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(352, 52)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 16)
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
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.MccMonth2.DesignTimeLayout = GridEXLayout1
        Me.MccMonth2.DisplayMember = "M_Name"
        Me.MccMonth2.Enabled = False
        Me.MccMonth2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccMonth2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.MccMonth2.Location = New System.Drawing.Point(224, 48)
        Me.MccMonth2.Name = "MccMonth2"
        Me.MccMonth2.Size = New System.Drawing.Size(120, 20)
        Me.MccMonth2.TabIndex = 444
        Me.MccMonth2.ValueMember = "ID"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(176, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 16)
        Me.Label11.TabIndex = 445
        Me.Label11.Text = "ถึงเดือน"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.ccmYear.Location = New System.Drawing.Point(112, 24)
        Me.ccmYear.Name = "ccmYear"
        Me.ccmYear.ShowDropDown = False
        Me.ccmYear.ShowUpDown = True
        Me.ccmYear.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear.TabIndex = 1
        Me.ccmYear.Value = New Date(2005, 4, 23, 0, 0, 0, 0)
        '
        'ccmPeriod
        '
        Me.ccmPeriod.Location = New System.Drawing.Point(384, 23)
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
        Me.mccMonth.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mccMonth.Location = New System.Drawing.Point(224, 24)
        Me.mccMonth.Name = "mccMonth"
        Me.mccMonth.Size = New System.Drawing.Size(120, 20)
        Me.mccMonth.TabIndex = 2
        Me.mccMonth.ValueMember = "ID"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(104, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "เดือน"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 99)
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
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.mccMonth1.DesignTimeLayout = GridEXLayout3
        Me.mccMonth1.DisplayMember = "M_Name"
        Me.mccMonth1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mccMonth1.Location = New System.Drawing.Point(104, 115)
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
        '
        'ccmYear1.DropDownCalendar
        '
        Me.ccmYear1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccmYear1.DropDownCalendar.Name = ""
        Me.ccmYear1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear1.DropDownCalendar.TabIndex = 0
        Me.ccmYear1.Location = New System.Drawing.Point(32, 115)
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
        Me.Label8.Location = New System.Drawing.Point(216, 99)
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
        Me.ccmPeriod1.Location = New System.Drawing.Point(224, 115)
        Me.ccmPeriod1.Name = "ccmPeriod1"
        Me.ccmPeriod1.Size = New System.Drawing.Size(72, 21)
        Me.ccmPeriod1.TabIndex = 43
        Me.ccmPeriod1.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(184, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "เดือน"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(88, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 16)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "ปี"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(352, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "งวด"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkmonth
        '
        Me.chkmonth.Location = New System.Drawing.Point(360, 80)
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
        Me.calenPayDate.Location = New System.Drawing.Point(224, 79)
        Me.calenPayDate.Name = "calenPayDate"
        Me.calenPayDate.Size = New System.Drawing.Size(120, 20)
        Me.calenPayDate.TabIndex = 45
        Me.calenPayDate.Value = New Date(2005, 5, 2, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(112, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "วันที่จ่ายเงิน"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(104, 80)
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
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.MultiColumnCombo1.DesignTimeLayout = GridEXLayout4
        Me.MultiColumnCombo1.DisplayMember = "M_Name"
        Me.MultiColumnCombo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MultiColumnCombo1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.MultiColumnCombo1.Location = New System.Drawing.Point(224, 24)
        Me.MultiColumnCombo1.Name = "MultiColumnCombo1"
        Me.MultiColumnCombo1.Size = New System.Drawing.Size(120, 20)
        Me.MultiColumnCombo1.TabIndex = 2
        Me.MultiColumnCombo1.ValueMember = "ID"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(96, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 16)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "ปี"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(352, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 16)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "งวด"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(384, 24)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(48, 21)
        Me.ComboBox1.TabIndex = 37
        '
        'CalendarCombo1
        '
        Me.CalendarCombo1.BindableValue = New Date(2005, 4, 23, 0, 0, 0, 0)
        Me.CalendarCombo1.CustomFormat = "yyyy"
        Me.CalendarCombo1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'CalendarCombo1.DropDownCalendar
        '
        Me.CalendarCombo1.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.CalendarCombo1.DropDownCalendar.Name = ""
        Me.CalendarCombo1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo1.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo1.Location = New System.Drawing.Point(112, 24)
        Me.CalendarCombo1.Name = "CalendarCombo1"
        Me.CalendarCombo1.ShowDropDown = False
        Me.CalendarCombo1.ShowUpDown = True
        Me.CalendarCombo1.Size = New System.Drawing.Size(64, 20)
        Me.CalendarCombo1.TabIndex = 1
        Me.CalendarCombo1.Value = New Date(2005, 4, 23, 0, 0, 0, 0)
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cknewp3)
        Me.GroupBox1.Controls.Add(Me.cknewp2)
        Me.GroupBox1.Controls.Add(Me.cknewp1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 328)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 88)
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
        Me.GroupBox7.Size = New System.Drawing.Size(552, 48)
        Me.GroupBox7.TabIndex = 440
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "รูปแบบรายงาน"
        '
        'MccInDe
        '
        Me.MccInDe.BackColor = System.Drawing.SystemColors.Window
        Me.MccInDe.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.MccInDe.DesignTimeLayout = GridEXLayout5
        Me.MccInDe.DisplayMember = "IncomeNameT"
        Me.MccInDe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccInDe.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.MccInDe.Location = New System.Drawing.Point(8, 16)
        Me.MccInDe.Name = "MccInDe"
        Me.MccInDe.Size = New System.Drawing.Size(488, 20)
        Me.MccInDe.TabIndex = 443
        Me.MccInDe.ValueMember = "IncomeAuto"
        Me.MccInDe.Visible = False
        '
        'MccConfigReport
        '
        Me.MccConfigReport.BackColor = System.Drawing.SystemColors.Window
        Me.MccConfigReport.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.MccConfigReport.DesignTimeLayout = GridEXLayout6
        Me.MccConfigReport.DisplayMember = "ReportNameT"
        Me.MccConfigReport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccConfigReport.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.MccConfigReport.Location = New System.Drawing.Point(8, 16)
        Me.MccConfigReport.Name = "MccConfigReport"
        Me.MccConfigReport.Size = New System.Drawing.Size(488, 20)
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
        Me.Button4.Location = New System.Drawing.Point(256, 480)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(72, 24)
        Me.Button4.TabIndex = 438
        Me.Button4.Text = "ตั้งค่ารายงาน"
        '
        'gbCaltax
        '
        Me.gbCaltax.BackColor = System.Drawing.Color.Transparent
        Me.gbCaltax.Controls.Add(Me.chkZero)
        Me.gbCaltax.Controls.Add(Me.rdbTaxA)
        Me.gbCaltax.Controls.Add(Me.rdbTaxX)
        Me.gbCaltax.Controls.Add(Me.chkWork)
        Me.gbCaltax.Enabled = False
        Me.gbCaltax.Location = New System.Drawing.Point(168, 328)
        Me.gbCaltax.Name = "gbCaltax"
        Me.gbCaltax.Size = New System.Drawing.Size(296, 88)
        Me.gbCaltax.TabIndex = 437
        Me.gbCaltax.TabStop = False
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
        Me.rdbTaxA.Location = New System.Drawing.Point(16, 56)
        Me.rdbTaxA.Name = "rdbTaxA"
        Me.rdbTaxA.Size = New System.Drawing.Size(120, 16)
        Me.rdbTaxA.TabIndex = 1
        Me.rdbTaxA.Text = "ใบคำนวณภาษีเฉลี่ย"
        '
        'rdbTaxX
        '
        Me.rdbTaxX.Checked = True
        Me.rdbTaxX.Location = New System.Drawing.Point(16, 16)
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
        Me.gexLoanDetail.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        Me.gexLoanDetail.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Empty
        Me.gexLoanDetail.BorderStyle = Janus.Windows.GridEX.BorderStyle.Flat
        Me.gexLoanDetail.ColumnAutoResize = True
        Me.gexLoanDetail.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.PopUp
        Me.gexLoanDetail.ControlStyle.ControlColor = System.Drawing.Color.SteelBlue
        Me.gexLoanDetail.ControlStyle.ControlTextColor = System.Drawing.Color.WhiteSmoke
        Me.gexLoanDetail.ControlStyle.HoverBaseColor = System.Drawing.Color.Yellow
        Me.gexLoanDetail.ControlStyle.ScrollBarColor = System.Drawing.Color.LightSteelBlue
        Me.gexLoanDetail.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.gexLoanDetail.DesignTimeLayout = GridEXLayout7
        Me.gexLoanDetail.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.gexLoanDetail.EmptyRows = True
        Me.gexLoanDetail.FlatBorderColor = System.Drawing.Color.Aqua
        Me.gexLoanDetail.FlatBorderInHeaders = False
        Me.gexLoanDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.gexLoanDetail.GridLineColor = System.Drawing.Color.Goldenrod
        Me.gexLoanDetail.GridLines = Janus.Windows.GridEX.GridLines.Vertical
        Me.gexLoanDetail.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Dotted
        Me.gexLoanDetail.GroupByBoxVisible = False
        Me.gexLoanDetail.GroupRowFormatStyle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.gexLoanDetail.HasEditorsControlStyle = True
        Me.gexLoanDetail.HeaderFormatStyle.Appearance = Janus.Windows.GridEX.Appearance.Flat
        Me.gexLoanDetail.HeaderFormatStyle.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.gexLoanDetail.HeaderFormatStyle.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.gexLoanDetail.Location = New System.Drawing.Point(8, 120)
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
        Me.GroupBox5.Size = New System.Drawing.Size(88, 88)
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
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(496, 480)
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
        Me.GroupBox3.Size = New System.Drawing.Size(552, 46)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "การจัดกลุ่มข้อมูล"
        '
        'mcc_GroupReport
        '
        Me.mcc_GroupReport.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_GroupReport.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
        Me.mcc_GroupReport.DesignTimeLayout = GridEXLayout8
        Me.mcc_GroupReport.DisplayMember = "P_Name"
        Me.mcc_GroupReport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_GroupReport.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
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
        'rbPFCode
        '
        Me.rbPFCode.AutoSize = True
        Me.rbPFCode.BackColor = System.Drawing.Color.Transparent
        Me.rbPFCode.Checked = True
        Me.rbPFCode.Location = New System.Drawing.Point(434, 455)
        Me.rbPFCode.Name = "rbPFCode"
        Me.rbPFCode.Size = New System.Drawing.Size(122, 17)
        Me.rbPFCode.TabIndex = 79
        Me.rbPFCode.TabStop = True
        Me.rbPFCode.Text = "ใช้รหัสสมาชิกกองทุน"
        Me.rbPFCode.UseVisualStyleBackColor = False
        '
        'rbEmpCode
        '
        Me.rbEmpCode.AutoSize = True
        Me.rbEmpCode.BackColor = System.Drawing.Color.Transparent
        Me.rbEmpCode.Location = New System.Drawing.Point(328, 455)
        Me.rbEmpCode.Name = "rbEmpCode"
        Me.rbEmpCode.Size = New System.Drawing.Size(98, 17)
        Me.rbEmpCode.TabIndex = 78
        Me.rbEmpCode.Text = "ใช้รหัสพนักงาน"
        Me.rbEmpCode.UseVisualStyleBackColor = False
        '
        'FrmReportPayrollPF
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(568, 509)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmReportPayrollPF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "+"
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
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

#End Region

    ''' <summary>
    ''' Docked with Fill, so its gradient is the form background. Most children set a Transparent
    ''' BackColor so that the gradient shows through them.
    ''' </summary>
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents ChkPFID As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoTawi50 As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Shares location 160,328 and size 304x88 with gbDate, gbBank and gbSSFYear, and gbCaltax sits
    ''' almost on top of them. Of these, only gbSSFYear and gbCaltax start visible, and gbCaltax
    ''' also starts disabled.
    ''' </summary>
    Friend WithEvents gbSlip As System.Windows.Forms.GroupBox
    Friend WithEvents gbAge As System.Windows.Forms.GroupBox
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Nullable and shows a null button, so code reading this value must handle an empty date.
    ''' clcSDate has the same setup.
    ''' </summary>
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
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHeadReport As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts checked, so it is the default among rbDv, rbSum and rbCompare in GroupBox4, although
    ''' all three start hidden.
    ''' </summary>
    Friend WithEvents rbDv As System.Windows.Forms.RadioButton
    Friend WithEvents rbCompare As System.Windows.Forms.RadioButton
    Friend WithEvents rbSum As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Hidden, and placed at y=115 inside GroupBox4, which is only 104 high, so it is clipped even
    ''' if shown. ccmYear1, ccmPeriod1, Label4, Label5 and Label8 sit in the same lower strip.
    ''' </summary>
    Friend WithEvents mccMonth1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' The only period combo that gets preset items, "1" to "6". ccmPeriod, cmbPeriod2 and
    ''' ComboBox1 start empty.
    ''' </summary>
    Friend WithEvents ccmPeriod1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' Occupies the same spot as mccMonth, just as CalendarCombo1 matches ccmYear and ComboBox1
    ''' matches ccmPeriod. mccMonth was added to GroupBox4 earlier, so it is drawn on top.
    ''' </summary>
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CalendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents gbCaltax As System.Windows.Forms.GroupBox
    Friend WithEvents chkZero As System.Windows.Forms.CheckBox
    Friend WithEvents rdbTaxA As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Checked by default. It forms a pair with rdbTaxA because both share gbCaltax.
    ''' </summary>
    Friend WithEvents rdbTaxX As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ccbYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Pairs with rdoTorE, which is checked by default, inside GroupBox5.
    ''' </summary>
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    ''' <summary>
    ''' Lies at x=-320 inside GroupBox2, and GroupBox2 sits at y=536, below the 509-pixel client
    ''' area.
    ''' </summary>
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents ccbSelect As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These are the only radio buttons placed directly on the panel, so they exclude only each
    ''' other. rbPFCode starts checked.
    ''' </summary>
    Friend WithEvents rbPFCode As System.Windows.Forms.RadioButton
    Friend WithEvents rbEmpCode As System.Windows.Forms.RadioButton
End Class
