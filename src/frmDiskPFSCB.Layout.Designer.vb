<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiskPFSCB
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiskPFSCB))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cry1 = New AxCrystal.AxCrystalReport()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkStone = New System.Windows.Forms.CheckBox()
        Me.chkExcelnew = New System.Windows.Forms.CheckBox()
        Me.dtpEffDate = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCoName = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCoCode = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFundCode = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkMonth = New System.Windows.Forms.CheckBox()
        Me.cmbYear = New System.Windows.Forms.ComboBox()
        Me.cmbMonth = New System.Windows.Forms.ComboBox()
        Me.cmbPeriod = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.chkOvrPF = New System.Windows.Forms.CheckBox()
        Me.ChkNoPay = New System.Windows.Forms.CheckBox()
        Me.cmbLimit2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbLimit1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.rdiPersonCode = New System.Windows.Forms.RadioButton()
        Me.rdiGroup = New System.Windows.Forms.RadioButton()
        Me.rdiAll = New System.Windows.Forms.RadioButton()
        Me.cmbPerson2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbGroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbPerson1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mccBankName = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar()
        Me.rbPFCode = New System.Windows.Forms.RadioButton()
        Me.rbEmpCode = New System.Windows.Forms.RadioButton()
        Me.txtDrive = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cldSent = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtBranchCode = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtComCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblFtype = New System.Windows.Forms.Label()
        Me.Cal = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(800, 511)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.XpGradientPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(792, 485)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "รายงานนำส่งกองทุน"
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(792, 485)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cry1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnOK)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(760, 456)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cry1
        '
        Me.cry1.Enabled = True
        Me.cry1.Location = New System.Drawing.Point(302, 418)
        Me.cry1.Name = "cry1"
        Me.cry1.OcxState = CType(resources.GetObject("cry1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.cry1.Size = New System.Drawing.Size(28, 28)
        Me.cry1.TabIndex = 446
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(386, 418)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 24)
        Me.Button3.TabIndex = 445
        Me.Button3.Text = "รายงาน"
        Me.Button3.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.GridEX1)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(544, 216)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(200, 192)
        Me.GroupBox6.TabIndex = 72
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "ประเภทพนักงาน"
        '
        'GridEX1
        '
        Me.GridEX1.AlternatingColors = True
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout1
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(10, 20)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.GridEX1.Size = New System.Drawing.Size(170, 156)
        Me.GridEX1.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.chkStone)
        Me.GroupBox5.Controls.Add(Me.chkExcelnew)
        Me.GroupBox5.Controls.Add(Me.dtpEffDate)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.txtCoName)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.txtCoCode)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.txtFundCode)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 64)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(728, 72)
        Me.GroupBox5.TabIndex = 62
        Me.GroupBox5.TabStop = False
        '
        'chkStone
        '
        Me.chkStone.AutoSize = True
        Me.chkStone.Location = New System.Drawing.Point(637, 17)
        Me.chkStone.Name = "chkStone"
        Me.chkStone.Size = New System.Drawing.Size(67, 17)
        Me.chkStone.TabIndex = 58
        Me.chkStone.Text = "Speacial"
        Me.chkStone.Visible = False
        '
        'chkExcelnew
        '
        Me.chkExcelnew.AutoSize = True
        Me.chkExcelnew.Location = New System.Drawing.Point(518, 17)
        Me.chkExcelnew.Name = "chkExcelnew"
        Me.chkExcelnew.Size = New System.Drawing.Size(110, 17)
        Me.chkExcelnew.TabIndex = 57
        Me.chkExcelnew.Text = "Excel รูปแบบใหม่"
        '
        'dtpEffDate
        '
        Me.dtpEffDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffDate.Location = New System.Drawing.Point(376, 16)
        Me.dtpEffDate.Name = "dtpEffDate"
        Me.dtpEffDate.Size = New System.Drawing.Size(136, 20)
        Me.dtpEffDate.TabIndex = 7
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(280, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(75, 13)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Effective Date"
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(376, 40)
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.Size = New System.Drawing.Size(320, 20)
        Me.txtCoName.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(280, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Company Name"
        '
        'txtCoCode
        '
        Me.txtCoCode.Location = New System.Drawing.Point(104, 40)
        Me.txtCoCode.Name = "txtCoCode"
        Me.txtCoCode.Size = New System.Drawing.Size(144, 20)
        Me.txtCoCode.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 16)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Company Code"
        '
        'txtFundCode
        '
        Me.txtFundCode.Location = New System.Drawing.Point(104, 16)
        Me.txtFundCode.Name = "txtFundCode"
        Me.txtFundCode.Size = New System.Drawing.Size(144, 20)
        Me.txtFundCode.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Fund Code"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.chkMonth)
        Me.GroupBox4.Controls.Add(Me.cmbYear)
        Me.GroupBox4.Controls.Add(Me.cmbMonth)
        Me.GroupBox4.Controls.Add(Me.cmbPeriod)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(728, 56)
        Me.GroupBox4.TabIndex = 61
        Me.GroupBox4.TabStop = False
        '
        'chkMonth
        '
        Me.chkMonth.AutoSize = True
        Me.chkMonth.Location = New System.Drawing.Point(576, 24)
        Me.chkMonth.Name = "chkMonth"
        Me.chkMonth.Size = New System.Drawing.Size(89, 17)
        Me.chkMonth.TabIndex = 56
        Me.chkMonth.Text = "ข้อมูลทั้งเดือน"
        '
        'cmbYear
        '
        Me.cmbYear.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear.Location = New System.Drawing.Point(160, 24)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(72, 21)
        Me.cmbYear.TabIndex = 55
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth.Items.AddRange(New Object() {"มกราคม (January)", "กุมภาพันธ์ (February)", "มีนาคม (March)", "เมษายน (April)", "พฤษภาคม (May)", "มิถุนายน (June)", "กรกฏาคม (July)", "สิงหาคม (August)", "กันยายน (September)", "ตุลาคม (October)", "พฤศจิกายน (November)", "ธันวาคม (December)"})
        Me.cmbMonth.Location = New System.Drawing.Point(304, 24)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(120, 21)
        Me.cmbMonth.TabIndex = 54
        '
        'cmbPeriod
        '
        Me.cmbPeriod.ItemHeight = 13
        Me.cmbPeriod.Location = New System.Drawing.Point(488, 24)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(56, 21)
        Me.cmbPeriod.TabIndex = 53
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(136, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 52
        Me.Label9.Text = "ปี"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(256, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "เดือน"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(456, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "งวด"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.chkOvrPF)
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
        Me.GroupBox2.Location = New System.Drawing.Point(16, 216)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(528, 192)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(432, 156)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 32)
        Me.Button5.TabIndex = 74
        Me.Button5.Text = "   คำนวณ      (หลายกองทุน)"
        Me.Button5.Visible = False
        '
        'chkOvrPF
        '
        Me.chkOvrPF.AutoSize = True
        Me.chkOvrPF.Location = New System.Drawing.Point(302, 160)
        Me.chkOvrPF.Name = "chkOvrPF"
        Me.chkOvrPF.Size = New System.Drawing.Size(84, 17)
        Me.chkOvrPF.TabIndex = 73
        Me.chkOvrPF.Text = "หลายกองทุน"
        Me.chkOvrPF.Visible = False
        '
        'ChkNoPay
        '
        Me.ChkNoPay.AutoSize = True
        Me.ChkNoPay.Location = New System.Drawing.Point(136, 160)
        Me.ChkNoPay.Name = "ChkNoPay"
        Me.ChkNoPay.Size = New System.Drawing.Size(140, 17)
        Me.ChkNoPay.TabIndex = 63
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
        Me.cmbLimit2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmbLimit2.Location = New System.Drawing.Point(340, 72)
        Me.cmbLimit2.Name = "cmbLimit2"
        Me.cmbLimit2.Size = New System.Drawing.Size(171, 20)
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
        Me.cmbLimit1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmbLimit1.Location = New System.Drawing.Point(127, 72)
        Me.cmbLimit1.Name = "cmbLimit1"
        Me.cmbLimit1.Size = New System.Drawing.Size(164, 20)
        Me.cmbLimit1.TabIndex = 46
        Me.cmbLimit1.ValueMember = ""
        '
        'rdiPersonCode
        '
        Me.rdiPersonCode.Location = New System.Drawing.Point(32, 104)
        Me.rdiPersonCode.Name = "rdiPersonCode"
        Me.rdiPersonCode.Size = New System.Drawing.Size(80, 16)
        Me.rdiPersonCode.TabIndex = 43
        Me.rdiPersonCode.Text = "รหัสพนักงาน"
        '
        'rdiGroup
        '
        Me.rdiGroup.Location = New System.Drawing.Point(32, 48)
        Me.rdiGroup.Name = "rdiGroup"
        Me.rdiGroup.Size = New System.Drawing.Size(72, 24)
        Me.rdiGroup.TabIndex = 42
        Me.rdiGroup.Text = "กลุ่มข้อมูล"
        '
        'rdiAll
        '
        Me.rdiAll.Checked = True
        Me.rdiAll.Location = New System.Drawing.Point(32, 24)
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
        Me.cmbPerson2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmbPerson2.Location = New System.Drawing.Point(340, 104)
        Me.cmbPerson2.Name = "cmbPerson2"
        Me.cmbPerson2.Size = New System.Drawing.Size(171, 20)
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
        Me.cmbGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmbGroup.Location = New System.Drawing.Point(127, 48)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(384, 20)
        Me.cmbGroup.TabIndex = 39
        Me.cmbGroup.ValueMember = "ID"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(305, 104)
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
        Me.cmbPerson1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmbPerson1.Location = New System.Drawing.Point(127, 104)
        Me.cmbPerson1.Name = "cmbPerson1"
        Me.cmbPerson1.Size = New System.Drawing.Size(164, 20)
        Me.cmbPerson1.TabIndex = 38
        Me.cmbPerson1.ValueMember = "PersonCode"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(305, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "ถึง"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(56, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "ขอบเขต"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "กองทุน"
        '
        'mccBankName
        '
        Me.mccBankName.BackColor = System.Drawing.SystemColors.Window
        Me.mccBankName.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.mccBankName.DesignTimeLayout = GridEXLayout7
        Me.mccBankName.DisplayMember = "BranchPFNameT"
        Me.mccBankName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccBankName.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mccBankName.Location = New System.Drawing.Point(127, 133)
        Me.mccBankName.Name = "mccBankName"
        Me.mccBankName.Size = New System.Drawing.Size(384, 20)
        Me.mccBankName.TabIndex = 59
        Me.mccBankName.ValueMember = "BranchPFID"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(480, 418)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 60
        Me.Button2.Text = "พนักงานใหม่"
        Me.Button2.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(656, 418)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "ปิด"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(568, 418)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 29
        Me.btnOK.Text = "ตกลง"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.XtraProgressBar1)
        Me.GroupBox3.Controls.Add(Me.rbPFCode)
        Me.GroupBox3.Controls.Add(Me.rbEmpCode)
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
        Me.GroupBox3.Controls.Add(Me.lblFtype)
        Me.GroupBox3.Controls.Add(Me.Cal)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 136)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(728, 80)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.Location = New System.Drawing.Point(16, 24)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(688, 40)
        Me.XtraProgressBar1.TabIndex = 62
        Me.XtraProgressBar1.Visible = False
        '
        'rbPFCode
        '
        Me.rbPFCode.AutoSize = True
        Me.rbPFCode.Location = New System.Drawing.Point(376, 56)
        Me.rbPFCode.Name = "rbPFCode"
        Me.rbPFCode.Size = New System.Drawing.Size(122, 17)
        Me.rbPFCode.TabIndex = 77
        Me.rbPFCode.Text = "ใช้รหัสสมาชิกกองทุน"
        '
        'rbEmpCode
        '
        Me.rbEmpCode.AutoSize = True
        Me.rbEmpCode.Checked = True
        Me.rbEmpCode.Location = New System.Drawing.Point(208, 56)
        Me.rbEmpCode.Name = "rbEmpCode"
        Me.rbEmpCode.Size = New System.Drawing.Size(98, 17)
        Me.rbEmpCode.TabIndex = 76
        Me.rbEmpCode.TabStop = True
        Me.rbEmpCode.Text = "ใช้รหัสพนักงาน"
        '
        'txtDrive
        '
        Me.txtDrive.Enabled = False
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
        Me.Label14.Enabled = False
        Me.Label14.Location = New System.Drawing.Point(408, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 74
        Me.Label14.Text = "Drive : "
        '
        'txtFileName
        '
        Me.txtFileName.Enabled = False
        Me.txtFileName.Location = New System.Drawing.Point(264, 24)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(112, 20)
        Me.txtFileName.TabIndex = 73
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Enabled = False
        Me.Label13.Location = New System.Drawing.Point(176, 28)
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
        'lblFtype
        '
        Me.lblFtype.Location = New System.Drawing.Point(16, 80)
        Me.lblFtype.Name = "lblFtype"
        Me.lblFtype.Size = New System.Drawing.Size(24, 16)
        Me.lblFtype.TabIndex = 63
        Me.lblFtype.Text = "รูปแบบ :"
        Me.lblFtype.Visible = False
        '
        'Cal
        '
        Me.Cal.BindableValue = New Date(2005, 3, 9, 0, 0, 0, 0)
        Me.Cal.CustomFormat = "dd/MMM/yyyy"
        Me.Cal.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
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
        'frmDiskPFSCB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(800, 511)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDiskPFSCB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ส่งธนาคาร"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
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

#End Region

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents rdiAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cldSent As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblFtype As System.Windows.Forms.Label
    Friend WithEvents Cal As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
