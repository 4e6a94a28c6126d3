<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiskTax91))
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout10 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout11 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout12 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout13 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout14 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtBranchCom = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtTaxIDCom = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.dtpPayDate = New System.Windows.Forms.DateTimePicker()
        Me.ccmYear = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.cmbYear = New System.Windows.Forms.ComboBox()
        Me.cmbMonth = New System.Windows.Forms.ComboBox()
        Me.cmbPeriod = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkna = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ChkNoPay = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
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
        Me.cry1 = New AxCrystal.AxCrystalReport()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkExcel2564 = New System.Windows.Forms.CheckBox()
        Me.chkExcel2563 = New System.Windows.Forms.CheckBox()
        Me.chkExcel2561 = New System.Windows.Forms.CheckBox()
        Me.chkExcel = New System.Windows.Forms.CheckBox()
        Me.chkExcel2553 = New System.Windows.Forms.CheckBox()
        Me.rbNet = New System.Windows.Forms.RadioButton()
        Me.rbDisk = New System.Windows.Forms.RadioButton()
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
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TabPage1.Text = "Disk ส่ง ภงด.91"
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
        Me.XpGradientPanel1.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.XtraProgressBar1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.Button1)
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
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(8, 416)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(16, 32)
        Me.Button4.TabIndex = 448
        Me.Button4.Text = "Export Excel"
        Me.Button4.Visible = False
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.Location = New System.Drawing.Point(120, 212)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(496, 32)
        Me.XtraProgressBar1.TabIndex = 447
        Me.XtraProgressBar1.Visible = False
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(496, 416)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(120, 32)
        Me.Button3.TabIndex = 75
        Me.Button3.Text = "รายงาน ภงด.91  ที่ยื่นแบบด้วยตนเอง"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Location = New System.Drawing.Point(16, 332)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(736, 76)
        Me.GroupBox7.TabIndex = 74
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "โปรแกรมสรรพากรไม่สามารถรับแบบข้อมูล..."
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label21.Location = New System.Drawing.Point(373, 45)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(357, 16)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "4. โปรแกรมไม่สามารถรับแบบที่ใช้สิทธิลดหย่อนค่าอุปการะเลี้ยงดูคนพิการ"
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label20.Location = New System.Drawing.Point(373, 29)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(264, 16)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "3. โปรแกรมไม่สามารถรับแบบที่ใช้สิทธิลดหย่อนอายุ 65 ปี"
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label19.Location = New System.Drawing.Point(8, 45)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(350, 16)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "2. โปรแกรมไม่สามารถรับแบบผู้มีเงินได้ และคู่สมรวรวมคำนวณภาษีได้"
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label18.Location = New System.Drawing.Point(8, 29)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(288, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "1. โปรแกรมไม่สามารถรับแบบที่มีใบแนบได้"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(194, 416)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 32)
        Me.Button1.TabIndex = 73
        Me.Button1.Text = "ประมวลผล"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.GridEX1)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(552, 168)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(190, 160)
        Me.GroupBox6.TabIndex = 72
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "ประเภทพนักงาน"
        '
        'GridEX1
        '
        Me.GridEX1.AlternatingColors = True
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout8
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(10, 20)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.GridEX1.Size = New System.Drawing.Size(170, 132)
        Me.GridEX1.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TextBox1)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.txtBranchCom)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.txtTaxIDCom)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Location = New System.Drawing.Point(325, 66)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(423, 96)
        Me.GroupBox5.TabIndex = 62
        Me.GroupBox5.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(240, 15)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(176, 20)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.Text = "0000000000000"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(216, 16)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "เลขประจำตัวประชาชนผู้มีหน้าที่หัก ณ ที่จ่าย"
        '
        'txtBranchCom
        '
        Me.txtBranchCom.Location = New System.Drawing.Point(240, 64)
        Me.txtBranchCom.Name = "txtBranchCom"
        Me.txtBranchCom.Size = New System.Drawing.Size(176, 20)
        Me.txtBranchCom.TabIndex = 3
        Me.txtBranchCom.Text = "0000"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(216, 16)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "เลขที่สาขาผู้มีหน้าที่หักภาษี"
        '
        'txtTaxIDCom
        '
        Me.txtTaxIDCom.Location = New System.Drawing.Point(240, 40)
        Me.txtTaxIDCom.Name = "txtTaxIDCom"
        Me.txtTaxIDCom.Size = New System.Drawing.Size(176, 20)
        Me.txtTaxIDCom.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(216, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "เลขประจำตัวผู้เสียภาษีผู้มีหน้าที่หัก ณ ที่จ่าย"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dtpPayDate)
        Me.GroupBox4.Controls.Add(Me.ccmYear)
        Me.GroupBox4.Controls.Add(Me.CheckBox1)
        Me.GroupBox4.Controls.Add(Me.cmbYear)
        Me.GroupBox4.Controls.Add(Me.cmbMonth)
        Me.GroupBox4.Controls.Add(Me.cmbPeriod)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(728, 44)
        Me.GroupBox4.TabIndex = 61
        Me.GroupBox4.TabStop = False
        '
        'dtpPayDate
        '
        Me.dtpPayDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPayDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPayDate.Location = New System.Drawing.Point(416, 16)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.Size = New System.Drawing.Size(128, 20)
        Me.dtpPayDate.TabIndex = 58
        '
        'ccmYear
        '
        Me.ccmYear.BindableValue = New Date(2004, 12, 13, 0, 0, 0, 0)
        Me.ccmYear.CustomFormat = "yyyy"
        Me.ccmYear.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'ccmYear.DropDownCalendar
        '
        Me.ccmYear.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.ccmYear.DropDownCalendar.Name = ""
        Me.ccmYear.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear.DropDownCalendar.TabIndex = 0
        Me.ccmYear.Location = New System.Drawing.Point(240, 16)
        Me.ccmYear.Name = "ccmYear"
        Me.ccmYear.ShowDropDown = False
        Me.ccmYear.ShowUpDown = True
        Me.ccmYear.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear.TabIndex = 57
        Me.ccmYear.Value = New Date(2004, 12, 13, 0, 0, 0, 0)
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(584, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(104, 16)
        Me.CheckBox1.TabIndex = 56
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.Visible = False
        '
        'cmbYear
        '
        Me.cmbYear.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear.Items.AddRange(New Object() {"2005", "2006", "2007"})
        Me.cmbYear.Location = New System.Drawing.Point(8, 24)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(72, 21)
        Me.cmbYear.TabIndex = 55
        Me.cmbYear.Visible = False
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth.Items.AddRange(New Object() {"มกราคม", "กุมภาพันธ์", "มีนาคม", "เมษายน", "พฤษภาคม", "มิถุนายน", "กรกฏาคม", "สิงหาคม", "กันยายน", "ตุลาคม", "พฤศจิกายน", "ธันวาคม"})
        Me.cmbMonth.Location = New System.Drawing.Point(8, 48)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(120, 21)
        Me.cmbMonth.TabIndex = 54
        Me.cmbMonth.Visible = False
        '
        'cmbPeriod
        '
        Me.cmbPeriod.ItemHeight = 13
        Me.cmbPeriod.Location = New System.Drawing.Point(616, 16)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(56, 21)
        Me.cmbPeriod.TabIndex = 53
        Me.cmbPeriod.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(216, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 52
        Me.Label9.Text = "ปี"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(88, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "เดือน"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(584, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "งวด"
        Me.Label8.Visible = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(336, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "วันที่จ่ายเงิน"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkna)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.ChkNoPay)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label26)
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
        Me.GroupBox2.Controls.Add(Me.cry1)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 166)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(528, 160)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        '
        'chkna
        '
        Me.chkna.BackColor = System.Drawing.Color.Transparent
        Me.chkna.Location = New System.Drawing.Point(307, 132)
        Me.chkna.Name = "chkna"
        Me.chkna.Size = New System.Drawing.Size(186, 24)
        Me.chkna.TabIndex = 475
        Me.chkna.Text = "สำหรับต่างชาติใช้เลขที่ผู้เสียภาษี"
        Me.chkna.UseVisualStyleBackColor = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Red
        Me.Label28.Location = New System.Drawing.Point(130, 33)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(134, 13)
        Me.Label28.TabIndex = 467
        Me.Label28.Text = "บริษัทไม่สามารถนำส่งให้ได้"
        '
        'ChkNoPay
        '
        Me.ChkNoPay.Location = New System.Drawing.Point(128, 136)
        Me.ChkNoPay.Name = "ChkNoPay"
        Me.ChkNoPay.Size = New System.Drawing.Size(184, 16)
        Me.ChkNoPay.TabIndex = 62
        Me.ChkNoPay.Text = "ไม่รวมพนักงานระงับจ่าย"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.Red
        Me.Label27.Location = New System.Drawing.Point(268, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(244, 13)
        Me.Label27.TabIndex = 466
        Me.Label27.Text = "(สงกรานต์,OTOP,เที่ยวเดือนธันวา,Shopping สิ้นปี) "
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(130, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(138, 13)
        Me.Label26.TabIndex = 465
        Me.Label26.Text = "พนักงานที่มี ค่าลดหย่อนใหม่"
        '
        'cmbLimit2
        '
        Me.cmbLimit2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
        Me.cmbLimit2.DesignTimeLayout = GridEXLayout9
        Me.cmbLimit2.DisplayMember = ""
        Me.cmbLimit2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbLimit2.Location = New System.Drawing.Point(328, 75)
        Me.cmbLimit2.Name = "cmbLimit2"
        Me.cmbLimit2.Size = New System.Drawing.Size(168, 20)
        Me.cmbLimit2.TabIndex = 47
        Me.cmbLimit2.ValueMember = ""
        '
        'cmbLimit1
        '
        Me.cmbLimit1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout10.LayoutString = resources.GetString("GridEXLayout10.LayoutString")
        Me.cmbLimit1.DesignTimeLayout = GridEXLayout10
        Me.cmbLimit1.DisplayMember = ""
        Me.cmbLimit1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbLimit1.Location = New System.Drawing.Point(128, 75)
        Me.cmbLimit1.Name = "cmbLimit1"
        Me.cmbLimit1.Size = New System.Drawing.Size(168, 20)
        Me.cmbLimit1.TabIndex = 46
        Me.cmbLimit1.ValueMember = ""
        '
        'rdiPersonCode
        '
        Me.rdiPersonCode.Location = New System.Drawing.Point(24, 104)
        Me.rdiPersonCode.Name = "rdiPersonCode"
        Me.rdiPersonCode.Size = New System.Drawing.Size(80, 16)
        Me.rdiPersonCode.TabIndex = 43
        Me.rdiPersonCode.Text = "รหัสพนักงาน"
        '
        'rdiGroup
        '
        Me.rdiGroup.Location = New System.Drawing.Point(24, 51)
        Me.rdiGroup.Name = "rdiGroup"
        Me.rdiGroup.Size = New System.Drawing.Size(72, 24)
        Me.rdiGroup.TabIndex = 42
        Me.rdiGroup.Text = "กลุ่มข้อมูล"
        '
        'rdiAll
        '
        Me.rdiAll.Checked = True
        Me.rdiAll.Location = New System.Drawing.Point(24, 24)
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
        GridEXLayout11.LayoutString = resources.GetString("GridEXLayout11.LayoutString")
        Me.cmbPerson2.DesignTimeLayout = GridEXLayout11
        Me.cmbPerson2.DisplayMember = "FNameT"
        Me.cmbPerson2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPerson2.Location = New System.Drawing.Point(328, 104)
        Me.cmbPerson2.Name = "cmbPerson2"
        Me.cmbPerson2.Size = New System.Drawing.Size(168, 20)
        Me.cmbPerson2.TabIndex = 40
        Me.cmbPerson2.ValueMember = "PersonID"
        '
        'cmbGroup
        '
        Me.cmbGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout12.LayoutString = resources.GetString("GridEXLayout12.LayoutString")
        Me.cmbGroup.DesignTimeLayout = GridEXLayout12
        Me.cmbGroup.DisplayMember = "tblLabelT"
        Me.cmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbGroup.Location = New System.Drawing.Point(128, 51)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(368, 20)
        Me.cmbGroup.TabIndex = 39
        Me.cmbGroup.ValueMember = "ID"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(304, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "ถึง"
        '
        'cmbPerson1
        '
        Me.cmbPerson1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout13.LayoutString = resources.GetString("GridEXLayout13.LayoutString")
        Me.cmbPerson1.DesignTimeLayout = GridEXLayout13
        Me.cmbPerson1.DisplayMember = "FNameT"
        Me.cmbPerson1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPerson1.Location = New System.Drawing.Point(128, 104)
        Me.cmbPerson1.Name = "cmbPerson1"
        Me.cmbPerson1.Size = New System.Drawing.Size(168, 20)
        Me.cmbPerson1.TabIndex = 38
        Me.cmbPerson1.ValueMember = "PersonID"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(304, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "ถึง"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(48, 75)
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
        GridEXLayout14.LayoutString = resources.GetString("GridEXLayout14.LayoutString")
        Me.mccBankName.DesignTimeLayout = GridEXLayout14
        Me.mccBankName.DisplayMember = "BranchPFNameT"
        Me.mccBankName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccBankName.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccBankName.Location = New System.Drawing.Point(200, 160)
        Me.mccBankName.Name = "mccBankName"
        Me.mccBankName.Size = New System.Drawing.Size(416, 20)
        Me.mccBankName.TabIndex = 59
        Me.mccBankName.ValueMember = "BranchPFID"
        Me.mccBankName.Visible = False
        '
        'cry1
        '
        Me.cry1.Enabled = True
        Me.cry1.Location = New System.Drawing.Point(480, 16)
        Me.cry1.Name = "cry1"
        Me.cry1.OcxState = CType(resources.GetObject("cry1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.cry1.Size = New System.Drawing.Size(28, 28)
        Me.cry1.TabIndex = 422
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(24, 416)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 32)
        Me.Button2.TabIndex = 60
        Me.Button2.Text = "เลือกพนักงานที่ยื่นแบบ ภงด.91 ด้วยตนเอง"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(648, 416)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 32)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "ปิด"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(352, 416)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(104, 32)
        Me.btnOK.TabIndex = 29
        Me.btnOK.Text = "บันทึกลงแฟ้มข้อมูล"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkExcel2564)
        Me.GroupBox3.Controls.Add(Me.chkExcel2563)
        Me.GroupBox3.Controls.Add(Me.chkExcel2561)
        Me.GroupBox3.Controls.Add(Me.chkExcel)
        Me.GroupBox3.Controls.Add(Me.chkExcel2553)
        Me.GroupBox3.Controls.Add(Me.rbNet)
        Me.GroupBox3.Controls.Add(Me.rbDisk)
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
        Me.GroupBox3.Location = New System.Drawing.Point(16, 64)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(304, 96)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        '
        'chkExcel2564
        '
        Me.chkExcel2564.Location = New System.Drawing.Point(191, 4)
        Me.chkExcel2564.Name = "chkExcel2564"
        Me.chkExcel2564.Size = New System.Drawing.Size(128, 28)
        Me.chkExcel2564.TabIndex = 427
        Me.chkExcel2564.Text = "Export Excel 2564"
        '
        'chkExcel2563
        '
        Me.chkExcel2563.Location = New System.Drawing.Point(191, 67)
        Me.chkExcel2563.Name = "chkExcel2563"
        Me.chkExcel2563.Size = New System.Drawing.Size(128, 28)
        Me.chkExcel2563.TabIndex = 426
        Me.chkExcel2563.Text = "Export Excel 2563"
        '
        'chkExcel2561
        '
        Me.chkExcel2561.Location = New System.Drawing.Point(191, 45)
        Me.chkExcel2561.Name = "chkExcel2561"
        Me.chkExcel2561.Size = New System.Drawing.Size(123, 28)
        Me.chkExcel2561.TabIndex = 425
        Me.chkExcel2561.Text = "Export Excel 2561"
        '
        'chkExcel
        '
        Me.chkExcel.Location = New System.Drawing.Point(191, 11)
        Me.chkExcel.Name = "chkExcel"
        Me.chkExcel.Size = New System.Drawing.Size(113, 16)
        Me.chkExcel.TabIndex = 423
        Me.chkExcel.Text = "Export Excel"
        '
        'chkExcel2553
        '
        Me.chkExcel2553.Checked = True
        Me.chkExcel2553.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExcel2553.Location = New System.Drawing.Point(191, 25)
        Me.chkExcel2553.Name = "chkExcel2553"
        Me.chkExcel2553.Size = New System.Drawing.Size(123, 29)
        Me.chkExcel2553.TabIndex = 424
        Me.chkExcel2553.Text = "Export Excel 2555"
        '
        'rbNet
        '
        Me.rbNet.Location = New System.Drawing.Point(136, 88)
        Me.rbNet.Name = "rbNet"
        Me.rbNet.Size = New System.Drawing.Size(80, 16)
        Me.rbNet.TabIndex = 79
        Me.rbNet.Tag = ""
        Me.rbNet.Text = "Internet"
        Me.rbNet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.rbNet.Visible = False
        '
        'rbDisk
        '
        Me.rbDisk.Checked = True
        Me.rbDisk.Location = New System.Drawing.Point(48, 88)
        Me.rbDisk.Name = "rbDisk"
        Me.rbDisk.Size = New System.Drawing.Size(80, 16)
        Me.rbDisk.TabIndex = 78
        Me.rbDisk.TabStop = True
        Me.rbDisk.Tag = ""
        Me.rbDisk.Text = "Disk"
        Me.rbDisk.Visible = False
        '
        'rbPFCode
        '
        Me.rbPFCode.Location = New System.Drawing.Point(376, 72)
        Me.rbPFCode.Name = "rbPFCode"
        Me.rbPFCode.Size = New System.Drawing.Size(136, 16)
        Me.rbPFCode.TabIndex = 77
        Me.rbPFCode.Text = "ใช้รหัสสมาชิกกองทุน"
        Me.rbPFCode.Visible = False
        '
        'rbEmpCode
        '
        Me.rbEmpCode.Location = New System.Drawing.Point(72, 112)
        Me.rbEmpCode.Name = "rbEmpCode"
        Me.rbEmpCode.Size = New System.Drawing.Size(136, 16)
        Me.rbEmpCode.TabIndex = 76
        Me.rbEmpCode.Text = "ใช้รหัสพนักงาน"
        Me.rbEmpCode.Visible = False
        '
        'txtDrive
        '
        Me.txtDrive.Location = New System.Drawing.Point(101, 20)
        Me.txtDrive.Name = "txtDrive"
        Me.txtDrive.Size = New System.Drawing.Size(48, 20)
        Me.txtDrive.TabIndex = 75
        Me.txtDrive.Text = "A:\"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(37, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 74
        Me.Label14.Text = "Drive : "
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(101, 48)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(80, 20)
        Me.txtFileName.TabIndex = 73
        Me.txtFileName.Text = "Pnd91.txt"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(13, 52)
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
        'cldSent.DropDownCalendar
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
        'lblFtype
        '
        Me.lblFtype.Location = New System.Drawing.Point(152, 56)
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
        '
        'Cal.DropDownCalendar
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
        'frmDiskTax91
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(800, 511)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDiskTax91"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "F"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtBranchCom As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpPayDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkna As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents rdiAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rbNet As System.Windows.Forms.RadioButton
    Friend WithEvents rbDisk As System.Windows.Forms.RadioButton
    Friend WithEvents rbPFCode As System.Windows.Forms.RadioButton
    Friend WithEvents rbEmpCode As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cldSent As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cal As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
