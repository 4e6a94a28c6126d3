<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportLoan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportLoan))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ccb2 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.ccb1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ccmYear1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.cmbPeriod = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkNetLoan = New System.Windows.Forms.CheckBox
        Me.chkInt = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.mccInt = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.L1 = New System.Windows.Forms.Label
        Me.mccPayType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.mccReceiveType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.txtPerson2 = New System.Windows.Forms.TextBox
        Me.txtPerson1 = New System.Windows.Forms.TextBox
        Me.rdiGroup = New System.Windows.Forms.RadioButton
        Me.rdiPerson = New System.Windows.Forms.RadioButton
        Me.rdiAll = New System.Windows.Forms.RadioButton
        Me.cmbPerson2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbPerson1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbGroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbLimit2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbLimit1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.btnShow = New System.Windows.Forms.Button
        Me.btnInsert = New System.Windows.Forms.Button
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
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 487)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(784, 25)
        Me.StatusBar1.TabIndex = 5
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
        Me.StatusBarPanel4.Icon = CType(resources.GetObject("StatusBarPanel4.Icon"), System.Drawing.Icon)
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
        Me.StatusBarPanel3.Width = 300
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(561, 456)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(96, 24)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "พิมพ์รายงาน"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Enabled = False
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(665, 456)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 20
        Me.Button2.Text = "โอนข้อมูล"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Enabled = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(441, 456)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 24)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "ตั้งค่าเงินกู้/รายการ"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.GridEX1)
        Me.GroupBox3.Location = New System.Drawing.Point(418, 64)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(354, 384)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        '
        'GridEX1
        '
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout1
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(16, 16)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(330, 352)
        Me.GridEX1.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.ccb2)
        Me.GroupBox4.Controls.Add(Me.ccb1)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.ccmYear1)
        Me.GroupBox4.Controls.Add(Me.cmbPeriod)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.cmbMonth)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.cmbYear)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 64)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(400, 90)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        '
        'ccb2
        '
        Me.ccb2.BindableValue = New Date(2006, 3, 31, 0, 0, 0, 0)
        '
        'ccb2.DropDownCalendar
        '
        Me.ccb2.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccb2.DropDownCalendar.Name = ""
        Me.ccb2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccb2.DropDownCalendar.TabIndex = 0
        Me.ccb2.Location = New System.Drawing.Point(248, 56)
        Me.ccb2.Name = "ccb2"
        Me.ccb2.Size = New System.Drawing.Size(128, 20)
        Me.ccb2.TabIndex = 57
        Me.ccb2.Value = New Date(2006, 3, 31, 0, 0, 0, 0)
        '
        'ccb1
        '
        Me.ccb1.BindableValue = New Date(2006, 3, 31, 0, 0, 0, 0)
        '
        'ccb1.DropDownCalendar
        '
        Me.ccb1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccb1.DropDownCalendar.Name = ""
        Me.ccb1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccb1.DropDownCalendar.TabIndex = 0
        Me.ccb1.Location = New System.Drawing.Point(64, 56)
        Me.ccb1.Name = "ccb1"
        Me.ccb1.Size = New System.Drawing.Size(120, 20)
        Me.ccb1.TabIndex = 56
        Me.ccb1.Value = New Date(2006, 3, 31, 0, 0, 0, 0)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(192, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 13)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "ถึง"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "วันที่"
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
        Me.ccmYear1.Location = New System.Drawing.Point(40, 24)
        Me.ccmYear1.Name = "ccmYear1"
        Me.ccmYear1.ShowDropDown = False
        Me.ccmYear1.ShowUpDown = True
        Me.ccmYear1.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear1.TabIndex = 49
        Me.ccmYear1.Value = New Date(2004, 12, 13, 0, 0, 0, 0)
        '
        'cmbPeriod
        '
        Me.cmbPeriod.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPeriod.Location = New System.Drawing.Point(328, 24)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(48, 21)
        Me.cmbPeriod.TabIndex = 48
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(288, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "งวด"
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth.Items.AddRange(New Object() {"มกราคม", "กุมภาพันธ์", "มีนาคม", "เมษายน", "พฤษภาคม", "มิถุนายน", "กรกฏาคม", "สิงหาคม", "กันยายน", "ตุลาคม", "พฤศจิกายน", "ธันวาคม"})
        Me.cmbMonth.Location = New System.Drawing.Point(160, 24)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(104, 21)
        Me.cmbMonth.TabIndex = 46
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(120, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "เดือน"
        '
        'cmbYear
        '
        Me.cmbYear.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear.Items.AddRange(New Object() {"2005", "2006", "2007", "2008"})
        Me.cmbYear.Location = New System.Drawing.Point(56, 104)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(112, 21)
        Me.cmbYear.TabIndex = 44
        Me.cmbYear.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "ปี"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.txtPerson2)
        Me.GroupBox2.Controls.Add(Me.txtPerson1)
        Me.GroupBox2.Controls.Add(Me.rdiGroup)
        Me.GroupBox2.Controls.Add(Me.rdiPerson)
        Me.GroupBox2.Controls.Add(Me.rdiAll)
        Me.GroupBox2.Controls.Add(Me.cmbPerson2)
        Me.GroupBox2.Controls.Add(Me.cmbPerson1)
        Me.GroupBox2.Controls.Add(Me.cmbGroup)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmbLimit2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbLimit1)
        Me.GroupBox2.Controls.Add(Me.btnShow)
        Me.GroupBox2.Controls.Add(Me.btnInsert)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 172)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 300)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkNetLoan)
        Me.GroupBox5.Controls.Add(Me.chkInt)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.mccInt)
        Me.GroupBox5.Controls.Add(Me.L1)
        Me.GroupBox5.Controls.Add(Me.mccPayType)
        Me.GroupBox5.Controls.Add(Me.RadioButton3)
        Me.GroupBox5.Controls.Add(Me.mccReceiveType)
        Me.GroupBox5.Controls.Add(Me.RadioButton2)
        Me.GroupBox5.Controls.Add(Me.RadioButton1)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 136)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(376, 120)
        Me.GroupBox5.TabIndex = 19
        Me.GroupBox5.TabStop = False
        '
        'chkNetLoan
        '
        Me.chkNetLoan.Checked = True
        Me.chkNetLoan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNetLoan.Location = New System.Drawing.Point(77, 96)
        Me.chkNetLoan.Name = "chkNetLoan"
        Me.chkNetLoan.Size = New System.Drawing.Size(160, 16)
        Me.chkNetLoan.TabIndex = 438
        Me.chkNetLoan.Text = "เงินกู้สุทธิไม่แยกดอกเบี้ย"
        '
        'chkInt
        '
        Me.chkInt.Location = New System.Drawing.Point(240, 96)
        Me.chkInt.Name = "chkInt"
        Me.chkInt.Size = New System.Drawing.Size(128, 16)
        Me.chkInt.TabIndex = 437
        Me.chkInt.Text = "เงินต้น รวมดอกเบี้ย"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 32)
        Me.Label6.TabIndex = 436
        Me.Label6.Text = "ดอกเบี้ย (กรณีแยกเงินต้น / ดอกเบี้ย)"
        '
        'mccInt
        '
        Me.mccInt.BackColor = System.Drawing.SystemColors.Window
        Me.mccInt.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.mccInt.DesignTimeLayout = GridEXLayout2
        Me.mccInt.DisplayMember = "IncomeNameT"
        Me.mccInt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccInt.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccInt.Location = New System.Drawing.Point(120, 56)
        Me.mccInt.Name = "mccInt"
        Me.mccInt.Size = New System.Drawing.Size(248, 20)
        Me.mccInt.TabIndex = 435
        Me.mccInt.ValueMember = "IncomeAuto"
        '
        'L1
        '
        Me.L1.Location = New System.Drawing.Point(16, 24)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(64, 16)
        Me.L1.TabIndex = 434
        Me.L1.Text = "รายการหัก"
        '
        'mccPayType
        '
        Me.mccPayType.BackColor = System.Drawing.SystemColors.Window
        Me.mccPayType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.mccPayType.DesignTimeLayout = GridEXLayout3
        Me.mccPayType.DisplayMember = "IncomeNameT"
        Me.mccPayType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccPayType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccPayType.Location = New System.Drawing.Point(120, 24)
        Me.mccPayType.Name = "mccPayType"
        Me.mccPayType.Size = New System.Drawing.Size(248, 20)
        Me.mccPayType.TabIndex = 433
        Me.mccPayType.ValueMember = "IncomeAuto"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(8, 16)
        Me.RadioButton3.TabIndex = 432
        Me.RadioButton3.Text = "รายการหัก"
        Me.RadioButton3.Visible = False
        '
        'mccReceiveType
        '
        Me.mccReceiveType.BackColor = System.Drawing.SystemColors.Window
        Me.mccReceiveType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.mccReceiveType.DesignTimeLayout = GridEXLayout4
        Me.mccReceiveType.DisplayMember = "IncomeNameT"
        Me.mccReceiveType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccReceiveType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccReceiveType.Location = New System.Drawing.Point(8, 16)
        Me.mccReceiveType.Name = "mccReceiveType"
        Me.mccReceiveType.Size = New System.Drawing.Size(24, 20)
        Me.mccReceiveType.TabIndex = 431
        Me.mccReceiveType.ValueMember = "IncomeAuto"
        Me.mccReceiveType.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton2.TabIndex = 430
        Me.RadioButton2.Text = "รายการได้"
        Me.RadioButton2.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(16, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(8, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "ทั้งหมด"
        Me.RadioButton1.Visible = False
        '
        'txtPerson2
        '
        Me.txtPerson2.Location = New System.Drawing.Point(272, 48)
        Me.txtPerson2.Name = "txtPerson2"
        Me.txtPerson2.Size = New System.Drawing.Size(120, 20)
        Me.txtPerson2.TabIndex = 434
        '
        'txtPerson1
        '
        Me.txtPerson1.Location = New System.Drawing.Point(128, 48)
        Me.txtPerson1.Name = "txtPerson1"
        Me.txtPerson1.Size = New System.Drawing.Size(112, 20)
        Me.txtPerson1.TabIndex = 433
        '
        'rdiGroup
        '
        Me.rdiGroup.Location = New System.Drawing.Point(8, 72)
        Me.rdiGroup.Name = "rdiGroup"
        Me.rdiGroup.Size = New System.Drawing.Size(120, 16)
        Me.rdiGroup.TabIndex = 432
        Me.rdiGroup.Text = "เลือกกลุ่มข้อมูล"
        '
        'rdiPerson
        '
        Me.rdiPerson.Location = New System.Drawing.Point(8, 48)
        Me.rdiPerson.Name = "rdiPerson"
        Me.rdiPerson.Size = New System.Drawing.Size(120, 16)
        Me.rdiPerson.TabIndex = 431
        Me.rdiPerson.Text = "รหัสพนักงาน"
        '
        'rdiAll
        '
        Me.rdiAll.Checked = True
        Me.rdiAll.Location = New System.Drawing.Point(8, 24)
        Me.rdiAll.Name = "rdiAll"
        Me.rdiAll.Size = New System.Drawing.Size(80, 16)
        Me.rdiAll.TabIndex = 430
        Me.rdiAll.TabStop = True
        Me.rdiAll.Text = "ทั้งหมด"
        '
        'cmbPerson2
        '
        Me.cmbPerson2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.cmbPerson2.DesignTimeLayout = GridEXLayout5
        Me.cmbPerson2.DisplayMember = "FNameT"
        Me.cmbPerson2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbPerson2.Location = New System.Drawing.Point(400, 16)
        Me.cmbPerson2.Name = "cmbPerson2"
        Me.cmbPerson2.Size = New System.Drawing.Size(120, 20)
        Me.cmbPerson2.TabIndex = 427
        Me.cmbPerson2.ValueMember = "PersonID"
        Me.cmbPerson2.Visible = False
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
        Me.cmbPerson1.Location = New System.Drawing.Point(384, 16)
        Me.cmbPerson1.Name = "cmbPerson1"
        Me.cmbPerson1.Size = New System.Drawing.Size(120, 20)
        Me.cmbPerson1.TabIndex = 426
        Me.cmbPerson1.ValueMember = "PersonID"
        Me.cmbPerson1.Visible = False
        '
        'cmbGroup
        '
        Me.cmbGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.cmbGroup.DesignTimeLayout = GridEXLayout7
        Me.cmbGroup.DisplayMember = "tblLabelT"
        Me.cmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbGroup.Location = New System.Drawing.Point(128, 72)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(112, 20)
        Me.cmbGroup.TabIndex = 13
        Me.cmbGroup.ValueMember = "ID"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(248, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "ถึง"
        '
        'cmbLimit2
        '
        Me.cmbLimit2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
        Me.cmbLimit2.DesignTimeLayout = GridEXLayout8
        Me.cmbLimit2.DisplayMember = ""
        Me.cmbLimit2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbLimit2.Location = New System.Drawing.Point(272, 96)
        Me.cmbLimit2.Name = "cmbLimit2"
        Me.cmbLimit2.Size = New System.Drawing.Size(120, 20)
        Me.cmbLimit2.TabIndex = 2
        Me.cmbLimit2.ValueMember = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(248, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "ถึง"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(24, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "เลือกข้อมูล"
        '
        'cmbLimit1
        '
        Me.cmbLimit1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
        Me.cmbLimit1.DesignTimeLayout = GridEXLayout9
        Me.cmbLimit1.DisplayMember = ""
        Me.cmbLimit1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbLimit1.Location = New System.Drawing.Point(128, 96)
        Me.cmbLimit1.Name = "cmbLimit1"
        Me.cmbLimit1.Size = New System.Drawing.Size(112, 20)
        Me.cmbLimit1.TabIndex = 4
        Me.cmbLimit1.ValueMember = ""
        '
        'btnShow
        '
        Me.btnShow.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnShow.BackColor = System.Drawing.SystemColors.Control
        Me.btnShow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShow.Location = New System.Drawing.Point(320, 264)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(72, 24)
        Me.btnShow.TabIndex = 428
        Me.btnShow.Text = "แสดง"
        Me.btnShow.UseVisualStyleBackColor = False
        '
        'btnInsert
        '
        Me.btnInsert.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnInsert.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsert.Enabled = False
        Me.btnInsert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInsert.Location = New System.Drawing.Point(240, 264)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(72, 24)
        Me.btnInsert.TabIndex = 429
        Me.btnInsert.Text = "ดึงข้อมูล"
        Me.btnInsert.UseVisualStyleBackColor = False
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
        '
        'tlbMenubar
        '
        Me.tlbMenubar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMenubar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13})
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(25, 25)
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.ImageList = Me.ImageList4
        Me.tlbMenubar.Location = New System.Drawing.Point(0, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(784, 58)
        Me.tlbMenubar.TabIndex = 16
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
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.Button3)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox4)
        Me.XpGradientPanel1.Controls.Add(Me.Button2)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.Button1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(784, 512)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 17
        '
        'frmImportLoan
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(784, 512)
        Me.Controls.Add(Me.tlbMenubar)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmImportLoan"
        Me.Text = "frmBeforeProcess"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNetLoan As System.Windows.Forms.CheckBox
    Friend WithEvents chkInt As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents mccInt As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents mccReceiveType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtPerson2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPerson1 As System.Windows.Forms.TextBox
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents rdiPerson As System.Windows.Forms.RadioButton
    Friend WithEvents rdiAll As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
End Class
