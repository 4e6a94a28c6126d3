<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiskSSF
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiskSSF))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtComSSF = New System.Windows.Forms.TextBox
        Me.txtTotalWage = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtCnt = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtEmpSSF = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.dtpSSF = New System.Windows.Forms.DateTimePicker
        Me.clcSend = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label24 = New System.Windows.Forms.Label
        Me.ccmPeriod = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmbBranchSSF = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.cmbPeriod = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkBranchAll = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ChkNoZero = New System.Windows.Forms.CheckBox
        Me.chkNation = New System.Windows.Forms.CheckBox
        Me.chkThai = New System.Windows.Forms.CheckBox
        Me.chkMaxMin = New System.Windows.Forms.CheckBox
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar
        Me.ChkNoPay = New System.Windows.Forms.CheckBox
        Me.cmbLimit2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbLimit1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.rdiPersonCode = New System.Windows.Forms.RadioButton
        Me.rdiGroup = New System.Windows.Forms.RadioButton
        Me.rdiAll = New System.Windows.Forms.RadioButton
        Me.cmbPerson2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbGroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbPerson1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.mccBankName = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chk135 = New System.Windows.Forms.CheckBox
        Me.txtDrive = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cldSent = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtBranchCode = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtComCode = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Cal = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 472)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage1.Controls.Add(Me.XpGradientPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(776, 446)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "รายงานนำส่งประกันสังคม"
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(776, 446)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(760, 432)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.txtComSSF)
        Me.GroupBox5.Controls.Add(Me.txtTotalWage)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.txtCnt)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.txtEmpSSF)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Button2)
        Me.GroupBox5.Controls.Add(Me.btnCancel)
        Me.GroupBox5.Controls.Add(Me.btnOK)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 320)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(728, 102)
        Me.GroupBox5.TabIndex = 62
        Me.GroupBox5.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(520, 38)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 46)
        Me.Button1.TabIndex = 460
        Me.Button1.Text = "แก้ปัญหา Time Out"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(484, 68)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(26, 13)
        Me.Label22.TabIndex = 459
        Me.Label22.Text = "บาท"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(484, 44)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(26, 13)
        Me.Label17.TabIndex = 458
        Me.Label17.Text = "บาท"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(237, 68)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(92, 13)
        Me.Label16.TabIndex = 457
        Me.Label16.Text = "ประกันสังคมสมทบ"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(237, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(89, 13)
        Me.Label15.TabIndex = 456
        Me.Label15.Text = "ประกันสังคมสะสม"
        '
        'txtComSSF
        '
        Me.txtComSSF.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtComSSF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComSSF.Enabled = False
        Me.txtComSSF.Location = New System.Drawing.Point(335, 64)
        Me.txtComSSF.Name = "txtComSSF"
        Me.txtComSSF.Size = New System.Drawing.Size(144, 20)
        Me.txtComSSF.TabIndex = 455
        Me.txtComSSF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTotalWage
        '
        Me.txtTotalWage.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtTotalWage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalWage.Enabled = False
        Me.txtTotalWage.Location = New System.Drawing.Point(335, 16)
        Me.txtTotalWage.Name = "txtTotalWage"
        Me.txtTotalWage.Size = New System.Drawing.Size(144, 20)
        Me.txtTotalWage.TabIndex = 454
        Me.txtTotalWage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(238, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(58, 13)
        Me.Label20.TabIndex = 452
        Me.Label20.Text = "ยอดรายได้"
        '
        'txtCnt
        '
        Me.txtCnt.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtCnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCnt.Enabled = False
        Me.txtCnt.Location = New System.Drawing.Point(99, 40)
        Me.txtCnt.Name = "txtCnt"
        Me.txtCnt.Size = New System.Drawing.Size(88, 20)
        Me.txtCnt.TabIndex = 448
        Me.txtCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(484, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(26, 13)
        Me.Label21.TabIndex = 453
        Me.Label21.Text = "บาท"
        '
        'txtEmpSSF
        '
        Me.txtEmpSSF.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtEmpSSF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmpSSF.Enabled = False
        Me.txtEmpSSF.Location = New System.Drawing.Point(335, 40)
        Me.txtEmpSSF.Name = "txtEmpSSF"
        Me.txtEmpSSF.Size = New System.Drawing.Size(144, 20)
        Me.txtEmpSSF.TabIndex = 449
        Me.txtEmpSSF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 44)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 13)
        Me.Label18.TabIndex = 450
        Me.Label18.Text = "จำนวนคน"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(190, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(22, 13)
        Me.Label19.TabIndex = 451
        Me.Label19.Text = "คน"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(544, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 16)
        Me.Button2.TabIndex = 60
        Me.Button2.Text = "พนักงานใหม่"
        Me.Button2.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(657, 38)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(63, 46)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "ปิด"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(590, 38)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(61, 46)
        Me.btnOK.TabIndex = 29
        Me.btnOK.Text = "ตกลง"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.dtpSSF)
        Me.GroupBox4.Controls.Add(Me.clcSend)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.ccmPeriod)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.cmbBranchSSF)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.cmbYear)
        Me.GroupBox4.Controls.Add(Me.cmbMonth)
        Me.GroupBox4.Controls.Add(Me.cmbPeriod)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.chkBranchAll)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 24)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(728, 88)
        Me.GroupBox4.TabIndex = 61
        Me.GroupBox4.TabStop = False
        '
        'dtpSSF
        '
        Me.dtpSSF.CustomFormat = "dd/MMM/yyyy"
        Me.dtpSSF.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSSF.Location = New System.Drawing.Point(116, 55)
        Me.dtpSSF.Name = "dtpSSF"
        Me.dtpSSF.Size = New System.Drawing.Size(120, 20)
        Me.dtpSSF.TabIndex = 56
        '
        'clcSend
        '
        Me.clcSend.BindableValue = New Date(2010, 7, 6, 0, 0, 0, 0)
        Me.clcSend.CustomFormat = "MMM/yyyy"
        Me.clcSend.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.clcSend.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcSend.DropDownCalendar.Name = ""
        Me.clcSend.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcSend.DropDownCalendar.TabIndex = 0
        Me.clcSend.Location = New System.Drawing.Point(505, 16)
        Me.clcSend.Name = "clcSend"
        Me.clcSend.Size = New System.Drawing.Size(124, 20)
        Me.clcSend.TabIndex = 456
        Me.clcSend.Value = New Date(2010, 7, 6, 0, 0, 0, 0)
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(436, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(51, 13)
        Me.Label24.TabIndex = 455
        Me.Label24.Text = "เดือนที่ส่ง"
        '
        'ccmPeriod
        '
        Me.ccmPeriod.Items.AddRange(New Object() {"1", "2", "3", "4", "5", ""})
        Me.ccmPeriod.Location = New System.Drawing.Point(384, 15)
        Me.ccmPeriod.Name = "ccmPeriod"
        Me.ccmPeriod.Size = New System.Drawing.Size(48, 21)
        Me.ccmPeriod.TabIndex = 454
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(341, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(25, 13)
        Me.Label25.TabIndex = 453
        Me.Label25.Text = "งวด"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(238, 59)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(112, 13)
        Me.Label23.TabIndex = 450
        Me.Label23.Text = "ลำดับสาขาประกันสังคม"
        '
        'cmbBranchSSF
        '
        Me.cmbBranchSSF.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchSSF.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.cmbBranchSSF.DesignTimeLayout = GridEXLayout1
        Me.cmbBranchSSF.DisplayMember = "BranchSSFID"
        Me.cmbBranchSSF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchSSF.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbBranchSSF.Location = New System.Drawing.Point(387, 55)
        Me.cmbBranchSSF.Name = "cmbBranchSSF"
        Me.cmbBranchSSF.Size = New System.Drawing.Size(168, 20)
        Me.cmbBranchSSF.TabIndex = 449
        Me.cmbBranchSSF.ValueMember = "BranchSSFID"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(27, 59)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 57
        Me.Label12.Text = "วันที่ยื่น"
        '
        'cmbYear
        '
        Me.cmbYear.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear.Location = New System.Drawing.Point(110, 15)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(64, 21)
        Me.cmbYear.TabIndex = 55
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth.Items.AddRange(New Object() {"มกราคม (January)", "กุมภาพันธ์ (February)", "มีนาคม (March)", "เมษายน (April)", "พฤษภาคม (May)", "มิถุนายน (June)", "กรกฏาคม (July)", "สิงหาคม (August)", "กันยายน (September)", "ตุลาคม (October)", "พฤศจิกายน (November)", "ธันวาคม (December)"})
        Me.cmbMonth.Location = New System.Drawing.Point(216, 15)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(120, 21)
        Me.cmbMonth.TabIndex = 54
        '
        'cmbPeriod
        '
        Me.cmbPeriod.ItemHeight = 13
        Me.cmbPeriod.Location = New System.Drawing.Point(640, 40)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(56, 21)
        Me.cmbPeriod.TabIndex = 53
        Me.cmbPeriod.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(78, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 52
        Me.Label9.Text = "ปี"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(179, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "เดือน"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(608, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "งวด"
        Me.Label8.Visible = False
        '
        'chkBranchAll
        '
        Me.chkBranchAll.AutoSize = True
        Me.chkBranchAll.Location = New System.Drawing.Point(575, 59)
        Me.chkBranchAll.Name = "chkBranchAll"
        Me.chkBranchAll.Size = New System.Drawing.Size(81, 17)
        Me.chkBranchAll.TabIndex = 174
        Me.chkBranchAll.Text = "รวมทุกสาขา"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.ChkNoZero)
        Me.GroupBox2.Controls.Add(Me.chkNation)
        Me.GroupBox2.Controls.Add(Me.chkThai)
        Me.GroupBox2.Controls.Add(Me.chkMaxMin)
        Me.GroupBox2.Controls.Add(Me.XtraProgressBar1)
        Me.GroupBox2.Controls.Add(Me.ChkNoPay)
        Me.GroupBox2.Controls.Add(Me.cmbLimit2)
        Me.GroupBox2.Controls.Add(Me.cmbLimit1)
        Me.GroupBox2.Controls.Add(Me.rdiPersonCode)
        Me.GroupBox2.Controls.Add(Me.rdiGroup)
        Me.GroupBox2.Controls.Add(Me.rdiAll)
        Me.GroupBox2.Controls.Add(Me.cmbPerson2)
        Me.GroupBox2.Controls.Add(Me.cmbGroup)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmbPerson1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.mccBankName)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 168)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(728, 152)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        '
        'ChkNoZero
        '
        Me.ChkNoZero.AutoSize = True
        Me.ChkNoZero.BackColor = System.Drawing.Color.Transparent
        Me.ChkNoZero.Location = New System.Drawing.Point(578, 128)
        Me.ChkNoZero.Name = "ChkNoZero"
        Me.ChkNoZero.Size = New System.Drawing.Size(135, 17)
        Me.ChkNoZero.TabIndex = 462
        Me.ChkNoZero.Text = "แสดงเฉพาะที่มียอดเงิน"
        Me.ChkNoZero.UseVisualStyleBackColor = False
        '
        'chkNation
        '
        Me.chkNation.BackColor = System.Drawing.Color.Transparent
        Me.chkNation.Location = New System.Drawing.Point(505, 128)
        Me.chkNation.Name = "chkNation"
        Me.chkNation.Size = New System.Drawing.Size(72, 16)
        Me.chkNation.TabIndex = 460
        Me.chkNation.Text = "ต่างชาติ"
        Me.chkNation.UseVisualStyleBackColor = False
        '
        'chkThai
        '
        Me.chkThai.BackColor = System.Drawing.Color.Transparent
        Me.chkThai.Location = New System.Drawing.Point(437, 128)
        Me.chkThai.Name = "chkThai"
        Me.chkThai.Size = New System.Drawing.Size(72, 16)
        Me.chkThai.TabIndex = 459
        Me.chkThai.Text = "คนไทย"
        Me.chkThai.UseVisualStyleBackColor = False
        '
        'chkMaxMin
        '
        Me.chkMaxMin.Location = New System.Drawing.Point(236, 128)
        Me.chkMaxMin.Name = "chkMaxMin"
        Me.chkMaxMin.Size = New System.Drawing.Size(219, 16)
        Me.chkMaxMin.TabIndex = 174
        Me.chkMaxMin.Text = "แสดงยอดรายได้ตามสูงสุดต่ำสุด"
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.Location = New System.Drawing.Point(32, 24)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(664, 40)
        Me.XtraProgressBar1.TabIndex = 173
        Me.XtraProgressBar1.Visible = False
        '
        'ChkNoPay
        '
        Me.ChkNoPay.AutoSize = True
        Me.ChkNoPay.Location = New System.Drawing.Point(22, 128)
        Me.ChkNoPay.Name = "ChkNoPay"
        Me.ChkNoPay.Size = New System.Drawing.Size(140, 17)
        Me.ChkNoPay.TabIndex = 61
        Me.ChkNoPay.Text = "ไม่รวมพนักงานระงับจ่าย"
        '
        'cmbLimit2
        '
        Me.cmbLimit2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.cmbLimit2.DesignTimeLayout = GridEXLayout2
        Me.cmbLimit2.DisplayMember = ""
        Me.cmbLimit2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbLimit2.Location = New System.Drawing.Point(432, 72)
        Me.cmbLimit2.Name = "cmbLimit2"
        Me.cmbLimit2.Size = New System.Drawing.Size(184, 20)
        Me.cmbLimit2.TabIndex = 47
        Me.cmbLimit2.ValueMember = ""
        '
        'cmbLimit1
        '
        Me.cmbLimit1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.cmbLimit1.DesignTimeLayout = GridEXLayout3
        Me.cmbLimit1.DisplayMember = ""
        Me.cmbLimit1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbLimit1.Location = New System.Drawing.Point(200, 72)
        Me.cmbLimit1.Name = "cmbLimit1"
        Me.cmbLimit1.Size = New System.Drawing.Size(184, 20)
        Me.cmbLimit1.TabIndex = 46
        Me.cmbLimit1.ValueMember = ""
        '
        'rdiPersonCode
        '
        Me.rdiPersonCode.Location = New System.Drawing.Point(96, 96)
        Me.rdiPersonCode.Name = "rdiPersonCode"
        Me.rdiPersonCode.Size = New System.Drawing.Size(80, 16)
        Me.rdiPersonCode.TabIndex = 43
        Me.rdiPersonCode.Text = "รหัสพนักงาน"
        '
        'rdiGroup
        '
        Me.rdiGroup.Location = New System.Drawing.Point(96, 48)
        Me.rdiGroup.Name = "rdiGroup"
        Me.rdiGroup.Size = New System.Drawing.Size(72, 24)
        Me.rdiGroup.TabIndex = 42
        Me.rdiGroup.Text = "กลุ่มข้อมูล"
        '
        'rdiAll
        '
        Me.rdiAll.Checked = True
        Me.rdiAll.Location = New System.Drawing.Point(96, 24)
        Me.rdiAll.Name = "rdiAll"
        Me.rdiAll.Size = New System.Drawing.Size(104, 24)
        Me.rdiAll.TabIndex = 41
        Me.rdiAll.TabStop = True
        Me.rdiAll.Text = "ทั้งหมด"
        '
        'cmbPerson2
        '
        Me.cmbPerson2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.cmbPerson2.DesignTimeLayout = GridEXLayout4
        Me.cmbPerson2.DisplayMember = "FNameT"
        Me.cmbPerson2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbPerson2.Location = New System.Drawing.Point(432, 96)
        Me.cmbPerson2.Name = "cmbPerson2"
        Me.cmbPerson2.Size = New System.Drawing.Size(184, 20)
        Me.cmbPerson2.TabIndex = 40
        Me.cmbPerson2.ValueMember = "PersonCode"
        '
        'cmbGroup
        '
        Me.cmbGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.cmbGroup.DesignTimeLayout = GridEXLayout5
        Me.cmbGroup.DisplayMember = "tblLabelT"
        Me.cmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbGroup.Location = New System.Drawing.Point(200, 48)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(416, 20)
        Me.cmbGroup.TabIndex = 39
        Me.cmbGroup.ValueMember = "ID"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(400, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "ถึง"
        '
        'cmbPerson1
        '
        Me.cmbPerson1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.cmbPerson1.DesignTimeLayout = GridEXLayout6
        Me.cmbPerson1.DisplayMember = "FNameT"
        Me.cmbPerson1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbPerson1.Location = New System.Drawing.Point(200, 96)
        Me.cmbPerson1.Name = "cmbPerson1"
        Me.cmbPerson1.Size = New System.Drawing.Size(184, 20)
        Me.cmbPerson1.TabIndex = 38
        Me.cmbPerson1.ValueMember = "PersonCode"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(400, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "ถึง"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(120, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "ขอบเขต"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(104, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "กองทุน"
        Me.Label1.Visible = False
        '
        'mccBankName
        '
        Me.mccBankName.BackColor = System.Drawing.SystemColors.Window
        Me.mccBankName.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.mccBankName.DesignTimeLayout = GridEXLayout7
        Me.mccBankName.DisplayMember = "BranchPFNameT"
        Me.mccBankName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccBankName.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccBankName.Location = New System.Drawing.Point(200, 160)
        Me.mccBankName.Name = "mccBankName"
        Me.mccBankName.Size = New System.Drawing.Size(416, 20)
        Me.mccBankName.TabIndex = 59
        Me.mccBankName.ValueMember = "BranchPFID"
        Me.mccBankName.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.chk135)
        Me.GroupBox3.Controls.Add(Me.txtDrive)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtFileName)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.cldSent)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtBranchCode)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtComCode)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Cal)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 112)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(728, 56)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        '
        'chk135
        '
        Me.chk135.AutoSize = True
        Me.chk135.Location = New System.Drawing.Point(527, 28)
        Me.chk135.Name = "chk135"
        Me.chk135.Size = New System.Drawing.Size(79, 17)
        Me.chk135.TabIndex = 76
        Me.chk135.Text = "Format 135"
        Me.chk135.UseVisualStyleBackColor = True
        '
        'txtDrive
        '
        Me.txtDrive.Location = New System.Drawing.Point(456, 24)
        Me.txtDrive.Name = "txtDrive"
        Me.txtDrive.Size = New System.Drawing.Size(48, 20)
        Me.txtDrive.TabIndex = 75
        Me.txtDrive.Text = "A:\"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(408, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 74
        Me.Label14.Text = "Drive : "
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(264, 24)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(112, 20)
        Me.txtFileName.TabIndex = 73
        Me.txtFileName.Text = "SOSENT.TXT"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(169, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 13)
        Me.Label13.TabIndex = 72
        Me.Label13.Text = "ชื่อแฟ้มข้อมูล :"
        '
        'cldSent
        '
        Me.cldSent.BindableValue = New Date(2005, 3, 22, 0, 0, 0, 0)
        Me.cldSent.CustomFormat = "dd/MMM/yyyy"
        Me.cldSent.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.cldSent.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.cldSent.DropDownCalendar.Name = ""
        Me.cldSent.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.cldSent.DropDownCalendar.TabIndex = 0
        Me.cldSent.Location = New System.Drawing.Point(264, 136)
        Me.cldSent.Name = "cldSent"
        Me.cldSent.Size = New System.Drawing.Size(112, 20)
        Me.cldSent.TabIndex = 69
        Me.cldSent.Value = New Date(2005, 3, 22, 0, 0, 0, 0)
        Me.cldSent.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(192, 144)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "วันที่นำส่ง"
        Me.Label11.Visible = False
        '
        'txtBranchCode
        '
        Me.txtBranchCode.Location = New System.Drawing.Point(456, 112)
        Me.txtBranchCode.Name = "txtBranchCode"
        Me.txtBranchCode.Size = New System.Drawing.Size(112, 20)
        Me.txtBranchCode.TabIndex = 67
        Me.txtBranchCode.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label10.Location = New System.Drawing.Point(392, 120)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "รหัสสาขา"
        Me.Label10.Visible = False
        '
        'txtComCode
        '
        Me.txtComCode.Location = New System.Drawing.Point(264, 112)
        Me.txtComCode.Name = "txtComCode"
        Me.txtComCode.Size = New System.Drawing.Size(112, 20)
        Me.txtComCode.TabIndex = 65
        Me.txtComCode.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(192, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "รหัสบริษัท"
        Me.Label6.Visible = False
        '
        'Cal
        '
        Me.Cal.BindableValue = New Date(2005, 3, 9, 0, 0, 0, 0)
        Me.Cal.CustomFormat = "dd/MMM/yyyy"
        Me.Cal.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.Cal.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.Cal.DropDownCalendar.Name = ""
        Me.Cal.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.Cal.DropDownCalendar.TabIndex = 0
        Me.Cal.Location = New System.Drawing.Point(456, 136)
        Me.Cal.Name = "Cal"
        Me.Cal.Size = New System.Drawing.Size(112, 20)
        Me.Cal.TabIndex = 62
        Me.Cal.Value = New Date(2005, 3, 9, 0, 0, 0, 0)
        Me.Cal.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(392, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "วันที่จ่ายเงิน"
        Me.Label5.Visible = False
        '
        'frmDiskSSF
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(800, 488)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDiskSSF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ส่งธนาคาร"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkBranchAll As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNoPay As System.Windows.Forms.CheckBox
    Friend WithEvents rdiAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cldSent As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cal As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
