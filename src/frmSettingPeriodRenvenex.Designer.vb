<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingPeriodRenvenex
    Inherits System.Windows.Forms.Form

    'NOTE: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingPeriodRenvenex))
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.chkResign_N = New System.Windows.Forms.CheckBox()
        Me.GBNew = New System.Windows.Forms.GroupBox()
        Me.rdiStartDate = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cld1 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.cldPF2 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.cld2 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.cldPF1 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.rdiPF = New System.Windows.Forms.RadioButton()
        Me.cmbGroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.chkNewFormate = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.cmbYear = New System.Windows.Forms.ComboBox()
        Me.cmbMonth = New System.Windows.Forms.ComboBox()
        Me.cmbPeriod = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbPFCode = New System.Windows.Forms.RadioButton()
        Me.rbEmpCode = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDrive = New System.Windows.Forms.TextBox()
        Me.mccBankName = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtComCode = New System.Windows.Forms.TextBox()
        Me.ChkNoPay = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cry1 = New AxCrystal.AxCrystalReport()
        Me.cmbLimit2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbLimit1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.rdiPersonCode = New System.Windows.Forms.RadioButton()
        Me.rdiAll = New System.Windows.Forms.RadioButton()
        Me.rdiGroup = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbPerson2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbPerson1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.XpGradientPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GBNew.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 497)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.XpGradientPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(776, 471)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.BackColor = System.Drawing.Color.Transparent
        Me.XpGradientPanel2.Controls.Add(Me.Label11)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(776, 471)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 279
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label11.Location = New System.Drawing.Point(208, 450)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(348, 15)
        Me.Label11.TabIndex = 449
        Me.Label11.Text = "** การกำหนดรหัสกองทุนในแต่ละ Colum ควรใส่รหัสกองทุนให้ตรงกัน **"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.chkResign_N)
        Me.GroupBox1.Controls.Add(Me.GBNew)
        Me.GroupBox1.Controls.Add(Me.cmbGroup)
        Me.GroupBox1.Controls.Add(Me.chkNewFormate)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDrive)
        Me.GroupBox1.Controls.Add(Me.mccBankName)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtFileName)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtComCode)
        Me.GroupBox1.Controls.Add(Me.ChkNoPay)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnOK)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.GridEX1)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.cry1)
        Me.GroupBox1.Controls.Add(Me.cmbLimit2)
        Me.GroupBox1.Controls.Add(Me.cmbLimit1)
        Me.GroupBox1.Controls.Add(Me.rdiPersonCode)
        Me.GroupBox1.Controls.Add(Me.rdiAll)
        Me.GroupBox1.Controls.Add(Me.rdiGroup)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbPerson2)
        Me.GroupBox1.Controls.Add(Me.cmbPerson1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(760, 446)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(591, 126)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(158, 32)
        Me.Button2.TabIndex = 464
        Me.Button2.Text = "รายงาน"
        '
        'chkResign_N
        '
        Me.chkResign_N.Location = New System.Drawing.Point(480, 129)
        Me.chkResign_N.Name = "chkResign_N"
        Me.chkResign_N.Size = New System.Drawing.Size(115, 24)
        Me.chkResign_N.TabIndex = 455
        Me.chkResign_N.Text = "ไม่แสดงคนลาออก"
        '
        'GBNew
        '
        Me.GBNew.Controls.Add(Me.rdiStartDate)
        Me.GBNew.Controls.Add(Me.Label10)
        Me.GBNew.Controls.Add(Me.cld1)
        Me.GBNew.Controls.Add(Me.cldPF2)
        Me.GBNew.Controls.Add(Me.cld2)
        Me.GBNew.Controls.Add(Me.cldPF1)
        Me.GBNew.Controls.Add(Me.Label6)
        Me.GBNew.Controls.Add(Me.rdiPF)
        Me.GBNew.Location = New System.Drawing.Point(88, 149)
        Me.GBNew.Name = "GBNew"
        Me.GBNew.Size = New System.Drawing.Size(497, 78)
        Me.GBNew.TabIndex = 473
        Me.GBNew.TabStop = False
        Me.GBNew.Visible = False
        '
        'rdiStartDate
        '
        Me.rdiStartDate.Checked = True
        Me.rdiStartDate.Location = New System.Drawing.Point(63, 20)
        Me.rdiStartDate.Name = "rdiStartDate"
        Me.rdiStartDate.Size = New System.Drawing.Size(80, 16)
        Me.rdiStartDate.TabIndex = 465
        Me.rdiStartDate.TabStop = True
        Me.rdiStartDate.Text = "วันเริ่มงาน"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(279, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 16)
        Me.Label10.TabIndex = 472
        Me.Label10.Text = "ถึง"
        '
        'cld1
        '
        Me.cld1.BindableValue = New Date(2019, 1, 1, 0, 0, 0, 0)
        Me.cld1.CustomFormat = "dd/MMM/yyyy"
        Me.cld1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.cld1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.cld1.DropDownCalendar.Name = ""
        Me.cld1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.cld1.DropDownCalendar.TabIndex = 0
        Me.cld1.Location = New System.Drawing.Point(163, 20)
        Me.cld1.Name = "cld1"
        Me.cld1.ShowNullButton = True
        Me.cld1.Size = New System.Drawing.Size(108, 20)
        Me.cld1.TabIndex = 466
        Me.cld1.Value = New Date(2019, 1, 1, 0, 0, 0, 0)
        '
        'cldPF2
        '
        Me.cldPF2.BindableValue = New Date(2019, 1, 1, 0, 0, 0, 0)
        Me.cldPF2.CustomFormat = "dd/MMM/yyyy"
        Me.cldPF2.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.cldPF2.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.cldPF2.DropDownCalendar.Name = ""
        Me.cldPF2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.cldPF2.DropDownCalendar.TabIndex = 0
        Me.cldPF2.Location = New System.Drawing.Point(311, 46)
        Me.cldPF2.Name = "cldPF2"
        Me.cldPF2.ShowNullButton = True
        Me.cldPF2.Size = New System.Drawing.Size(120, 20)
        Me.cldPF2.TabIndex = 471
        Me.cldPF2.Value = New Date(2019, 1, 1, 0, 0, 0, 0)
        '
        'cld2
        '
        Me.cld2.BindableValue = New Date(2019, 1, 1, 0, 0, 0, 0)
        Me.cld2.CustomFormat = "dd/MMM/yyyy"
        Me.cld2.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.cld2.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.cld2.DropDownCalendar.Name = ""
        Me.cld2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.cld2.DropDownCalendar.TabIndex = 0
        Me.cld2.Location = New System.Drawing.Point(311, 20)
        Me.cld2.Name = "cld2"
        Me.cld2.ShowNullButton = True
        Me.cld2.Size = New System.Drawing.Size(120, 20)
        Me.cld2.TabIndex = 467
        Me.cld2.Value = New Date(2019, 1, 1, 0, 0, 0, 0)
        '
        'cldPF1
        '
        Me.cldPF1.BindableValue = New Date(2019, 1, 1, 0, 0, 0, 0)
        Me.cldPF1.CustomFormat = "dd/MMM/yyyy"
        Me.cldPF1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.cldPF1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.cldPF1.DropDownCalendar.Name = ""
        Me.cldPF1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.cldPF1.DropDownCalendar.TabIndex = 0
        Me.cldPF1.Location = New System.Drawing.Point(163, 46)
        Me.cldPF1.Name = "cldPF1"
        Me.cldPF1.ShowNullButton = True
        Me.cldPF1.Size = New System.Drawing.Size(108, 20)
        Me.cldPF1.TabIndex = 470
        Me.cldPF1.Value = New Date(2019, 1, 1, 0, 0, 0, 0)
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(279, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 16)
        Me.Label6.TabIndex = 468
        Me.Label6.Text = "ถึง"
        '
        'rdiPF
        '
        Me.rdiPF.Location = New System.Drawing.Point(63, 46)
        Me.rdiPF.Name = "rdiPF"
        Me.rdiPF.Size = New System.Drawing.Size(95, 17)
        Me.rdiPF.TabIndex = 469
        Me.rdiPF.Text = "วันเริ่มกองทุน"
        '
        'cmbGroup
        '
        Me.cmbGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.cmbGroup.DesignTimeLayout = GridEXLayout1
        Me.cmbGroup.DisplayMember = "tblLabelT"
        Me.cmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbGroup.Location = New System.Drawing.Point(192, 152)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(392, 20)
        Me.cmbGroup.TabIndex = 39
        Me.cmbGroup.ValueMember = "ID"
        '
        'chkNewFormate
        '
        Me.chkNewFormate.Location = New System.Drawing.Point(361, 129)
        Me.chkNewFormate.Name = "chkNewFormate"
        Me.chkNewFormate.Size = New System.Drawing.Size(87, 24)
        Me.chkNewFormate.TabIndex = 453
        Me.chkNewFormate.Text = "พนักงานใหม่"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.btnDel)
        Me.GroupBox4.Controls.Add(Me.chkAll)
        Me.GroupBox4.Controls.Add(Me.cmbYear)
        Me.GroupBox4.Controls.Add(Me.cmbMonth)
        Me.GroupBox4.Controls.Add(Me.cmbPeriod)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(19, 28)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(720, 46)
        Me.GroupBox4.TabIndex = 61
        Me.GroupBox4.TabStop = False
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDel.Location = New System.Drawing.Point(670, 13)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(44, 26)
        Me.btnDel.TabIndex = 474
        Me.btnDel.Text = "ลบ"
        Me.btnDel.Visible = False
        '
        'chkAll
        '
        Me.chkAll.Location = New System.Drawing.Point(580, 14)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(107, 24)
        Me.chkAll.TabIndex = 452
        Me.chkAll.Text = "ข้อมูลทั้งเดือน"
        '
        'cmbYear
        '
        Me.cmbYear.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear.Location = New System.Drawing.Point(192, 15)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(72, 21)
        Me.cmbYear.TabIndex = 55
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth.Items.AddRange(New Object() {"มกราคม", "กุมภาพันธ์", "มีนาคม", "เมษายน", "พฤษภาคม", "มิถุนายน", "กรกฏาคม", "สิงหาคม", "กันยายน", "ตุลาคม", "พฤศจิกายน", "ธันวาคม"})
        Me.cmbMonth.Location = New System.Drawing.Point(336, 15)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(120, 21)
        Me.cmbMonth.TabIndex = 54
        '
        'cmbPeriod
        '
        Me.cmbPeriod.ItemHeight = 13
        Me.cmbPeriod.Location = New System.Drawing.Point(507, 15)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(56, 21)
        Me.cmbPeriod.TabIndex = 53
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(168, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 52
        Me.Label9.Text = "ปี"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(288, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "เดือน"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(475, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "งวด"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbPFCode)
        Me.GroupBox2.Controls.Add(Me.rbEmpCode)
        Me.GroupBox2.Location = New System.Drawing.Point(595, 72)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(144, 51)
        Me.GroupBox2.TabIndex = 463
        Me.GroupBox2.TabStop = False
        '
        'rbPFCode
        '
        Me.rbPFCode.Location = New System.Drawing.Point(6, 23)
        Me.rbPFCode.Name = "rbPFCode"
        Me.rbPFCode.Size = New System.Drawing.Size(136, 27)
        Me.rbPFCode.TabIndex = 461
        Me.rbPFCode.Text = "ใช้รหัสสมาชิกกองทุน"
        '
        'rbEmpCode
        '
        Me.rbEmpCode.Checked = True
        Me.rbEmpCode.Location = New System.Drawing.Point(6, 9)
        Me.rbEmpCode.Name = "rbEmpCode"
        Me.rbEmpCode.Size = New System.Drawing.Size(111, 16)
        Me.rbEmpCode.TabIndex = 460
        Me.rbEmpCode.TabStop = True
        Me.rbEmpCode.Text = "ใช้รหัสพนักงาน"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(418, 85)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 13)
        Me.Label12.TabIndex = 462
        Me.Label12.Text = "เลขที่กองทุน"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(103, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 454
        Me.Label1.Text = "กองทุน"
        '
        'txtDrive
        '
        Me.txtDrive.Location = New System.Drawing.Point(346, 81)
        Me.txtDrive.Name = "txtDrive"
        Me.txtDrive.Size = New System.Drawing.Size(48, 20)
        Me.txtDrive.TabIndex = 459
        Me.txtDrive.Text = "C:\"
        '
        'mccBankName
        '
        Me.mccBankName.BackColor = System.Drawing.SystemColors.Window
        Me.mccBankName.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.mccBankName.DesignTimeLayout = GridEXLayout2
        Me.mccBankName.DisplayMember = "BranchPFNameT"
        Me.mccBankName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccBankName.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccBankName.Location = New System.Drawing.Point(191, 107)
        Me.mccBankName.Name = "mccBankName"
        Me.mccBankName.Size = New System.Drawing.Size(393, 20)
        Me.mccBankName.TabIndex = 453
        Me.mccBankName.ValueMember = "BranchPFID"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(298, 85)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 458
        Me.Label14.Text = "Drive : "
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(154, 81)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(112, 20)
        Me.txtFileName.TabIndex = 457
        Me.txtFileName.Text = "PFDISK3.TXT"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(75, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 456
        Me.Label5.Text = "ชื่อแฟ้มข้อมูล :"
        '
        'txtComCode
        '
        Me.txtComCode.Location = New System.Drawing.Point(485, 81)
        Me.txtComCode.Name = "txtComCode"
        Me.txtComCode.Size = New System.Drawing.Size(99, 20)
        Me.txtComCode.TabIndex = 455
        '
        'ChkNoPay
        '
        Me.ChkNoPay.Location = New System.Drawing.Point(192, 133)
        Me.ChkNoPay.Name = "ChkNoPay"
        Me.ChkNoPay.Size = New System.Drawing.Size(184, 16)
        Me.ChkNoPay.TabIndex = 452
        Me.ChkNoPay.Text = "ไม่รวมพนักงานระงับจ่าย"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(674, 192)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 32)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "ปิด"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(673, 159)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 32)
        Me.btnOK.TabIndex = 451
        Me.btnOK.Text = "บันทึก"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(591, 192)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 32)
        Me.Button1.TabIndex = 450
        Me.Button1.Text = "บันทึกลงแฟ้ม"
        '
        'GridEX1
        '
        Me.GridEX1.AlternatingColors = True
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout3
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(19, 233)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.RecordNavigator = True
        Me.GridEX1.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.Size = New System.Drawing.Size(727, 204)
        Me.GridEX1.TabIndex = 449
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(591, 159)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(76, 32)
        Me.Button4.TabIndex = 448
        Me.Button4.Text = "แสดง"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.Location = New System.Drawing.Point(227, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(357, 20)
        Me.Label13.TabIndex = 446
        Me.Label13.Text = "ตั้งค่าบันทึกกองทุนสำรองเลี้ยงชีพ (Renvenex) แต่ละงวด"
        '
        'cry1
        '
        Me.cry1.Enabled = True
        Me.cry1.Location = New System.Drawing.Point(44, 153)
        Me.cry1.Name = "cry1"
        Me.cry1.OcxState = CType(resources.GetObject("cry1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.cry1.Size = New System.Drawing.Size(28, 28)
        Me.cry1.TabIndex = 443
        '
        'cmbLimit2
        '
        Me.cmbLimit2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.cmbLimit2.DesignTimeLayout = GridEXLayout4
        Me.cmbLimit2.DisplayMember = ""
        Me.cmbLimit2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbLimit2.Location = New System.Drawing.Point(424, 176)
        Me.cmbLimit2.Name = "cmbLimit2"
        Me.cmbLimit2.Size = New System.Drawing.Size(160, 20)
        Me.cmbLimit2.TabIndex = 47
        Me.cmbLimit2.ValueMember = ""
        '
        'cmbLimit1
        '
        Me.cmbLimit1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.cmbLimit1.DesignTimeLayout = GridEXLayout5
        Me.cmbLimit1.DisplayMember = ""
        Me.cmbLimit1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbLimit1.Location = New System.Drawing.Point(192, 176)
        Me.cmbLimit1.Name = "cmbLimit1"
        Me.cmbLimit1.Size = New System.Drawing.Size(160, 20)
        Me.cmbLimit1.TabIndex = 46
        Me.cmbLimit1.ValueMember = ""
        '
        'rdiPersonCode
        '
        Me.rdiPersonCode.BackColor = System.Drawing.Color.Transparent
        Me.rdiPersonCode.Location = New System.Drawing.Point(88, 199)
        Me.rdiPersonCode.Name = "rdiPersonCode"
        Me.rdiPersonCode.Size = New System.Drawing.Size(80, 16)
        Me.rdiPersonCode.TabIndex = 43
        Me.rdiPersonCode.Text = "รหัสพนักงาน"
        Me.rdiPersonCode.UseVisualStyleBackColor = False
        '
        'rdiAll
        '
        Me.rdiAll.BackColor = System.Drawing.Color.Transparent
        Me.rdiAll.Checked = True
        Me.rdiAll.Location = New System.Drawing.Point(88, 128)
        Me.rdiAll.Name = "rdiAll"
        Me.rdiAll.Size = New System.Drawing.Size(104, 24)
        Me.rdiAll.TabIndex = 41
        Me.rdiAll.TabStop = True
        Me.rdiAll.Text = "ทั้งหมด"
        Me.rdiAll.UseVisualStyleBackColor = False
        '
        'rdiGroup
        '
        Me.rdiGroup.BackColor = System.Drawing.Color.Transparent
        Me.rdiGroup.Location = New System.Drawing.Point(88, 149)
        Me.rdiGroup.Name = "rdiGroup"
        Me.rdiGroup.Size = New System.Drawing.Size(80, 24)
        Me.rdiGroup.TabIndex = 42
        Me.rdiGroup.Text = "กลุ่มข้อมูล"
        Me.rdiGroup.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(104, 177)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 18)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "ขอบเขต"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(392, 181)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "ถึง"
        '
        'cmbPerson2
        '
        Me.cmbPerson2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.cmbPerson2.DesignTimeLayout = GridEXLayout6
        Me.cmbPerson2.DisplayMember = "FNameT"
        Me.cmbPerson2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPerson2.Location = New System.Drawing.Point(424, 199)
        Me.cmbPerson2.Name = "cmbPerson2"
        Me.cmbPerson2.Size = New System.Drawing.Size(160, 20)
        Me.cmbPerson2.TabIndex = 40
        Me.cmbPerson2.ValueMember = "PersonCode"
        '
        'cmbPerson1
        '
        Me.cmbPerson1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.cmbPerson1.DesignTimeLayout = GridEXLayout7
        Me.cmbPerson1.DisplayMember = "FNameT"
        Me.cmbPerson1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPerson1.Location = New System.Drawing.Point(192, 199)
        Me.cmbPerson1.Name = "cmbPerson1"
        Me.cmbPerson1.Size = New System.Drawing.Size(160, 20)
        Me.cmbPerson1.TabIndex = 38
        Me.cmbPerson1.ValueMember = "PersonCode"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(392, 202)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "ถึง"
        '
        'frmSettingPeriodRenvenex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 497)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmSettingPeriodRenvenex"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ตั้งค่าบันทึกกองทุนสำรองเลี้ยงชีพ (Renvenex) แต่ละงวด"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.XpGradientPanel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GBNew.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chkResign_N As System.Windows.Forms.CheckBox
    Friend WithEvents rdiStartDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cld1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents cldPF2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents cld2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents cldPF1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rdiPF As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ChkNoPay As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents rdiAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
