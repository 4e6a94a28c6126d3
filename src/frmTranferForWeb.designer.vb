<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTranferForWeb
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTranferForWeb))
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Previod_PaySPBefore = New System.Windows.Forms.CheckBox
        Me.chkAD = New System.Windows.Forms.CheckBox
        Me.Previod = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.P1 = New System.Windows.Forms.Panel
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar
        Me.P2 = New System.Windows.Forms.Panel
        Me.CalendarCombo1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.chkperson = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.CalendarCombo2 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label13 = New System.Windows.Forms.Label
        Me.ccmYear = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.mccMonth = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.MccConfigReport = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.ccmPeriod = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ccmYear1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label8 = New System.Windows.Forms.Label
        Me.calen1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.txtPayer = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ChkSlip = New System.Windows.Forms.CheckBox
        Me.ChkTax91 = New System.Windows.Forms.CheckBox
        Me.Chk50Tawi = New System.Windows.Forms.CheckBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.P1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.Button2)
        Me.XpGradientPanel1.Controls.Add(Me.Label12)
        Me.XpGradientPanel1.Controls.Add(Me.Button3)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel1.Controls.Add(Me.Button6)
        Me.XpGradientPanel1.Controls.Add(Me.Button1)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(422, 291)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(37, 119)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 13)
        Me.Label12.TabIndex = 514
        Me.Label12.Text = "จ่ายก่อนงวดปกติ"
        Me.Label12.Visible = False
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(288, 189)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(98, 41)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "โอนข้อมูล"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Previod_PaySPBefore)
        Me.GroupBox3.Controls.Add(Me.chkAD)
        Me.GroupBox3.Controls.Add(Me.Previod)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.P1)
        Me.GroupBox3.Controls.Add(Me.P2)
        Me.GroupBox3.Controls.Add(Me.CalendarCombo1)
        Me.GroupBox3.Controls.Add(Me.chkperson)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Controls.Add(Me.ChkSlip)
        Me.GroupBox3.Controls.Add(Me.ChkTax91)
        Me.GroupBox3.Controls.Add(Me.Chk50Tawi)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(405, 238)
        Me.GroupBox3.TabIndex = 499
        Me.GroupBox3.TabStop = False
        '
        'Previod_PaySPBefore
        '
        Me.Previod_PaySPBefore.AutoSize = True
        Me.Previod_PaySPBefore.Location = New System.Drawing.Point(13, 96)
        Me.Previod_PaySPBefore.Name = "Previod_PaySPBefore"
        Me.Previod_PaySPBefore.Size = New System.Drawing.Size(73, 17)
        Me.Previod_PaySPBefore.TabIndex = 519
        Me.Previod_PaySPBefore.Text = "งวดพิเศษ"
        Me.Previod_PaySPBefore.UseVisualStyleBackColor = True
        Me.Previod_PaySPBefore.Visible = False
        '
        'chkAD
        '
        Me.chkAD.AutoSize = True
        Me.chkAD.Location = New System.Drawing.Point(355, 19)
        Me.chkAD.Name = "chkAD"
        Me.chkAD.Size = New System.Drawing.Size(41, 17)
        Me.chkAD.TabIndex = 518
        Me.chkAD.Text = "AD"
        Me.chkAD.UseVisualStyleBackColor = True
        Me.chkAD.Visible = False
        '
        'Previod
        '
        Me.Previod.AutoSize = True
        Me.Previod.Location = New System.Drawing.Point(12, 73)
        Me.Previod.Name = "Previod"
        Me.Previod.Size = New System.Drawing.Size(65, 17)
        Me.Previod.TabIndex = 517
        Me.Previod.Text = "ย้อนหลัง"
        Me.Previod.UseVisualStyleBackColor = True
        Me.Previod.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(110, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(242, 13)
        Me.Label10.TabIndex = 497
        Me.Label10.Text = "**ข้อมูลพนักงานที่โอนเฉพาะบริษัทที่ login เท่านั้น**"
        '
        'P1
        '
        Me.P1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.P1.Controls.Add(Me.XtraProgressBar1)
        Me.P1.Location = New System.Drawing.Point(29, 71)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(350, 87)
        Me.P1.TabIndex = 515
        Me.P1.Visible = False
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.BackColor2 = System.Drawing.Color.Red
        Me.XtraProgressBar1.Location = New System.Drawing.Point(14, 21)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(322, 45)
        Me.XtraProgressBar1.TabIndex = 34
        '
        'P2
        '
        Me.P2.BackColor = System.Drawing.Color.Black
        Me.P2.Location = New System.Drawing.Point(46, 87)
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(347, 87)
        Me.P2.TabIndex = 516
        Me.P2.Visible = False
        '
        'CalendarCombo1
        '
        Me.CalendarCombo1.BindableValue = New Date(2014, 4, 1, 0, 0, 0, 0)
        Me.CalendarCombo1.CustomFormat = "yyyy"
        Me.CalendarCombo1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.CalendarCombo1.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.CalendarCombo1.DropDownCalendar.Name = ""
        Me.CalendarCombo1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo1.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo1.Enabled = False
        Me.CalendarCombo1.Location = New System.Drawing.Point(118, 257)
        Me.CalendarCombo1.Name = "CalendarCombo1"
        Me.CalendarCombo1.ShowDropDown = False
        Me.CalendarCombo1.ShowUpDown = True
        Me.CalendarCombo1.Size = New System.Drawing.Size(58, 20)
        Me.CalendarCombo1.TabIndex = 38
        Me.CalendarCombo1.Value = New Date(2014, 4, 1, 0, 0, 0, 0)
        Me.CalendarCombo1.Visible = False
        '
        'chkperson
        '
        Me.chkperson.AutoSize = True
        Me.chkperson.BackColor = System.Drawing.Color.Transparent
        Me.chkperson.Location = New System.Drawing.Point(13, 19)
        Me.chkperson.Name = "chkperson"
        Me.chkperson.Size = New System.Drawing.Size(92, 17)
        Me.chkperson.TabIndex = 514
        Me.chkperson.Text = "ข้อมูลพนักงาน"
        Me.chkperson.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.CalendarCombo2)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.ccmYear)
        Me.GroupBox1.Controls.Add(Me.mccMonth)
        Me.GroupBox1.Controls.Add(Me.MccConfigReport)
        Me.GroupBox1.Controls.Add(Me.ccmPeriod)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(78, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(315, 137)
        Me.GroupBox1.TabIndex = 497
        Me.GroupBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(11, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(292, 20)
        Me.Label9.TabIndex = 499
        Me.Label9.Text = "** เฉพาะสลิปรูปแบบที่3 เท่านั้น **"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CalendarCombo2
        '
        Me.CalendarCombo2.BindableValue = New Date(2014, 7, 6, 0, 0, 0, 0)
        Me.CalendarCombo2.CustomFormat = "dd/MMM/yyyy"
        Me.CalendarCombo2.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.CalendarCombo2.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.CalendarCombo2.DropDownCalendar.Name = ""
        Me.CalendarCombo2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo2.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo2.Location = New System.Drawing.Point(114, 47)
        Me.CalendarCombo2.Name = "CalendarCombo2"
        Me.CalendarCombo2.Nullable = True
        Me.CalendarCombo2.ShowNullButton = True
        Me.CalendarCombo2.Size = New System.Drawing.Size(190, 20)
        Me.CalendarCombo2.TabIndex = 497
        Me.CalendarCombo2.Value = New Date(2014, 7, 6, 0, 0, 0, 0)
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(9, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 17)
        Me.Label13.TabIndex = 498
        Me.Label13.Text = "วันที่จ่ายเงิน"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccmYear
        '
        Me.ccmYear.BindableValue = New Date(2014, 4, 1, 0, 0, 0, 0)
        Me.ccmYear.CustomFormat = "yyyy"
        Me.ccmYear.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.ccmYear.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.ccmYear.DropDownCalendar.Name = ""
        Me.ccmYear.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear.DropDownCalendar.TabIndex = 0
        Me.ccmYear.Location = New System.Drawing.Point(38, 18)
        Me.ccmYear.Name = "ccmYear"
        Me.ccmYear.ShowDropDown = False
        Me.ccmYear.ShowUpDown = True
        Me.ccmYear.Size = New System.Drawing.Size(54, 20)
        Me.ccmYear.TabIndex = 38
        Me.ccmYear.Value = New Date(2014, 4, 1, 0, 0, 0, 0)
        '
        'mccMonth
        '
        Me.mccMonth.BackColor = System.Drawing.SystemColors.Window
        Me.mccMonth.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.mccMonth.DesignTimeLayout = GridEXLayout5
        Me.mccMonth.DisplayMember = "M_Name"
        Me.mccMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mccMonth.Location = New System.Drawing.Point(127, 18)
        Me.mccMonth.Name = "mccMonth"
        Me.mccMonth.Size = New System.Drawing.Size(95, 20)
        Me.mccMonth.TabIndex = 39
        Me.mccMonth.ValueMember = "ID"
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
        Me.MccConfigReport.Location = New System.Drawing.Point(114, 73)
        Me.MccConfigReport.Name = "MccConfigReport"
        Me.MccConfigReport.Size = New System.Drawing.Size(190, 20)
        Me.MccConfigReport.TabIndex = 481
        Me.MccConfigReport.ValueMember = "ReportID"
        '
        'ccmPeriod
        '
        Me.ccmPeriod.Location = New System.Drawing.Point(258, 18)
        Me.ccmPeriod.Name = "ccmPeriod"
        Me.ccmPeriod.Size = New System.Drawing.Size(47, 21)
        Me.ccmPeriod.TabIndex = 43
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(223, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "งวด"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(1, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 18)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "ปี"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(93, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "เดือน"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(12, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(292, 15)
        Me.Label3.TabIndex = 482
        Me.Label3.Text = "** ให้กำหนดชื่อรายงานเป็น SlipWebTiger เท่านั้น **"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(9, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 480
        Me.Label1.Text = "รูปแบบ Slip"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(88, 257)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "ปี"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.ccmYear1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.calen1)
        Me.GroupBox2.Controls.Add(Me.txtPayer)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Location = New System.Drawing.Point(73, 169)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(321, 63)
        Me.GroupBox2.TabIndex = 498
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Visible = False
        '
        'ccmYear1
        '
        Me.ccmYear1.BindableValue = New Date(2014, 4, 1, 0, 0, 0, 0)
        Me.ccmYear1.CustomFormat = "yyyy"
        Me.ccmYear1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.ccmYear1.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.ccmYear1.DropDownCalendar.Name = ""
        Me.ccmYear1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear1.DropDownCalendar.TabIndex = 0
        Me.ccmYear1.Location = New System.Drawing.Point(30, 13)
        Me.ccmYear1.Name = "ccmYear1"
        Me.ccmYear1.ShowDropDown = False
        Me.ccmYear1.ShowUpDown = True
        Me.ccmYear1.Size = New System.Drawing.Size(58, 20)
        Me.ccmYear1.TabIndex = 38
        Me.ccmYear1.Value = New Date(2014, 4, 1, 0, 0, 0, 0)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(2, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 20)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "ปี"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'calen1
        '
        Me.calen1.BindableValue = New Date(2014, 7, 6, 0, 0, 0, 0)
        Me.calen1.CustomFormat = "dd/MMM/yyyy"
        Me.calen1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.calen1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.calen1.DropDownCalendar.Name = ""
        Me.calen1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.calen1.DropDownCalendar.TabIndex = 0
        Me.calen1.Location = New System.Drawing.Point(201, 13)
        Me.calen1.Name = "calen1"
        Me.calen1.Nullable = True
        Me.calen1.ShowNullButton = True
        Me.calen1.Size = New System.Drawing.Size(114, 20)
        Me.calen1.TabIndex = 496
        Me.calen1.Value = New Date(2014, 7, 6, 0, 0, 0, 0)
        '
        'txtPayer
        '
        Me.txtPayer.Location = New System.Drawing.Point(72, 36)
        Me.txtPayer.Name = "txtPayer"
        Me.txtPayer.Size = New System.Drawing.Size(244, 20)
        Me.txtPayer.TabIndex = 494
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(92, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(109, 13)
        Me.Label11.TabIndex = 495
        Me.Label11.Text = "วันที่ออกหนังสือรับรอง"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(11, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 493
        Me.Label4.Text = "ผู้จ่ายเงิน"
        '
        'ChkSlip
        '
        Me.ChkSlip.AutoSize = True
        Me.ChkSlip.Checked = True
        Me.ChkSlip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSlip.Location = New System.Drawing.Point(13, 48)
        Me.ChkSlip.Name = "ChkSlip"
        Me.ChkSlip.Size = New System.Drawing.Size(45, 17)
        Me.ChkSlip.TabIndex = 483
        Me.ChkSlip.Text = "สลิป"
        Me.ChkSlip.UseVisualStyleBackColor = True
        '
        'ChkTax91
        '
        Me.ChkTax91.AutoSize = True
        Me.ChkTax91.BackColor = System.Drawing.Color.Transparent
        Me.ChkTax91.Location = New System.Drawing.Point(22, 257)
        Me.ChkTax91.Name = "ChkTax91"
        Me.ChkTax91.Size = New System.Drawing.Size(60, 17)
        Me.ChkTax91.TabIndex = 484
        Me.ChkTax91.Text = "ภงด.91"
        Me.ChkTax91.UseVisualStyleBackColor = False
        Me.ChkTax91.Visible = False
        '
        'Chk50Tawi
        '
        Me.Chk50Tawi.AutoSize = True
        Me.Chk50Tawi.BackColor = System.Drawing.Color.Transparent
        Me.Chk50Tawi.Location = New System.Drawing.Point(13, 182)
        Me.Chk50Tawi.Name = "Chk50Tawi"
        Me.Chk50Tawi.Size = New System.Drawing.Size(54, 17)
        Me.Chk50Tawi.TabIndex = 497
        Me.Chk50Tawi.Text = "50 ทวิ"
        Me.Chk50Tawi.UseVisualStyleBackColor = False
        Me.Chk50Tawi.Visible = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(16, 246)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(96, 41)
        Me.Button6.TabIndex = 513
        Me.Button6.Text = "ตั้งค่าฐานข้อมูล"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(312, 246)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(98, 41)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "ปิด"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(118, 246)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(86, 41)
        Me.Button2.TabIndex = 515
        Me.Button2.Text = " Import Loyalty Bonus"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'frmTranferForWeb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 291)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Name = "frmTranferForWeb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "โอนข้อมูล WebSlip"
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.P1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkperson As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents calen1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
