<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportPayment
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim MccMonth2_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim mccMonth_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim mccMonth1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim MultiColumnCombo1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim mccTo_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim mccFrom_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEX1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEX2_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim mccPayType_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim mccReceiveType_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmExportPayment))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtHeadReport = New System.Windows.Forms.TextBox()
        Me.ChkYearAll = New System.Windows.Forms.CheckBox()
        Me.ccmYear2 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.cmbPeriod2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbDv = New System.Windows.Forms.RadioButton()
        Me.rbCompare = New System.Windows.Forms.RadioButton()
        Me.rbSum = New System.Windows.Forms.RadioButton()
        Me.MccMonth2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ccmYear = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.ccmPeriod = New System.Windows.Forms.ComboBox()
        Me.mccMonth = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.ccmYear1 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.mccMonth1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ccmPeriod1 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.calenPayDate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.chkmonth = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.MultiColumnCombo1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CalendarCombo2 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtPerson2 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtPerson = New System.Windows.Forms.TextBox()
        Me.chkFix = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mccTo = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mccFrom = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.tblLabel1 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.mcctblLabel = New System.Windows.Forms.ComboBox()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.mccPayType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccReceiveType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbbMonth = New System.Windows.Forms.ComboBox()
        Me.cbbPeriod = New System.Windows.Forms.ComboBox()
        Me.CalendarCombo1 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Button9)
        Me.Panel1.Controls.Add(Me.Button8)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(640, 456)
        Me.Panel1.TabIndex = 0
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(96, 416)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(96, 24)
        Me.Button9.TabIndex = 154
        Me.Button9.Text = "Button9"
        Me.Button9.Visible = False
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Location = New System.Drawing.Point(440, 408)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(80, 32)
        Me.Button8.TabIndex = 153
        Me.Button8.Text = "Excel"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.XtraProgressBar1)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GridEX1)
        Me.GroupBox1.Controls.Add(Me.GridEX2)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(624, 392)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "เลือกพนักงาน"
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
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.rbDv)
        Me.GroupBox4.Controls.Add(Me.rbCompare)
        Me.GroupBox4.Controls.Add(Me.rbSum)
        Me.GroupBox4.Controls.Add(Me.MccMonth2)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.ccmYear)
        Me.GroupBox4.Controls.Add(Me.ccmPeriod)
        Me.GroupBox4.Controls.Add(Me.mccMonth)
        Me.GroupBox4.Controls.Add(Me.ccmYear1)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.mccMonth1)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.ccmPeriod1)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.calenPayDate)
        Me.GroupBox4.Controls.Add(Me.chkmonth)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.MultiColumnCombo1)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.ComboBox1)
        Me.GroupBox4.Controls.Add(Me.CalendarCombo2)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(608, 80)
        Me.GroupBox4.TabIndex = 173
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "เลือกเดือน / ปี"
        '
        'txtHeadReport
        '
        Me.txtHeadReport.Location = New System.Drawing.Point(352, 79)
        Me.txtHeadReport.Name = "txtHeadReport"
        Me.txtHeadReport.Size = New System.Drawing.Size(192, 20)
        Me.txtHeadReport.TabIndex = 456
        Me.txtHeadReport.Text = ""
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
        '
        '
        Me.ccmYear2.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.ccmYear2.DropDownCalendar.Name = ""
        Me.ccmYear2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccmYear2.DropDownCalendar.TabIndex = 0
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
        Me.cmbPeriod2.Location = New System.Drawing.Point(384, 47)
        Me.cmbPeriod2.Name = "cmbPeriod2"
        Me.cmbPeriod2.Size = New System.Drawing.Size(48, 21)
        Me.cmbPeriod2.TabIndex = 450
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(352, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 449
        Me.Label3.Text = "งวด"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.MccMonth2.ControlStyle.ButtonAppearance = CType(0, Janus.Windows.GridEX.ButtonAppearance)
        MccMonth2_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""M_Name""><Caption>เดือน</Caption><DataMember>M_Name</DataMember><Key>M_Name</Key><Position>0</Position></Column0></Columns><GroupCondition ID="""" /></RootTable><WatermarkImage /><AllowEdit>False</AllowEdit><ExpandableGroups>False</ExpandableGroups><GroupByBoxVisible>False</GroupByBoxVisible><HideSelection>Highlight</HideSelection><DisplayMember>M_Name</DisplayMember><ValueMember>ID</ValueMember></GridEXLayoutData>"
        Me.MccMonth2.DesignTimeLayout = MccMonth2_DesignTimeLayout
        Me.MccMonth2.DisplayMember = "M_Name"
        Me.MccMonth2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccMonth2.ImageVerticalAlignment = CType(1, Janus.Windows.GridEX.ImageVerticalAlignment)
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
        '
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
        Me.mccMonth.ControlStyle.ButtonAppearance = CType(0, Janus.Windows.GridEX.ButtonAppearance)
        mccMonth_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""M_Name""><Caption>เดือน</Caption><DataMember>M_Name</DataMember><Key>M_Name</Key><Position>0</Position></Column0></Columns><GroupCondition ID="""" /></RootTable><WatermarkImage /><AllowEdit>False</AllowEdit><ExpandableGroups>False</ExpandableGroups><GroupByBoxVisible>False</GroupByBoxVisible><HideSelection>Highlight</HideSelection><DisplayMember>M_Name</DisplayMember><ValueMember>ID</ValueMember></GridEXLayoutData>"
        Me.mccMonth.DesignTimeLayout = mccMonth_DesignTimeLayout
        Me.mccMonth.DisplayMember = "M_Name"
        Me.mccMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth.ImageVerticalAlignment = CType(1, Janus.Windows.GridEX.ImageVerticalAlignment)
        Me.mccMonth.Location = New System.Drawing.Point(224, 24)
        Me.mccMonth.Name = "mccMonth"
        Me.mccMonth.Size = New System.Drawing.Size(120, 20)
        Me.mccMonth.TabIndex = 2
        Me.mccMonth.ValueMember = "ID"
        '
        'ccmYear1
        '
        Me.ccmYear1.BindableValue = New Date(2004, 12, 13, 0, 0, 0, 0)
        Me.ccmYear1.CustomFormat = "yyyy"
        Me.ccmYear1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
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
        Me.mccMonth1.ControlStyle.ButtonAppearance = CType(0, Janus.Windows.GridEX.ButtonAppearance)
        mccMonth1_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""M_Name""><Caption>เดือน</Caption><DataMember>M_Name</DataMember><Key>M_Name</Key><Position>0</Position></Column0></Columns><GroupCondition ID="""" /></RootTable><WatermarkImage /><AllowEdit>False</AllowEdit><ExpandableGroups>False</ExpandableGroups><GroupByBoxVisible>False</GroupByBoxVisible><HideSelection>Highlight</HideSelection><DisplayMember>M_Name</DisplayMember><ValueMember>ID</ValueMember></GridEXLayoutData>"
        Me.mccMonth1.DesignTimeLayout = mccMonth1_DesignTimeLayout
        Me.mccMonth1.DisplayMember = "M_Name"
        Me.mccMonth1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth1.ImageVerticalAlignment = CType(1, Janus.Windows.GridEX.ImageVerticalAlignment)
        Me.mccMonth1.Location = New System.Drawing.Point(104, 115)
        Me.mccMonth1.Name = "mccMonth1"
        Me.mccMonth1.Size = New System.Drawing.Size(112, 20)
        Me.mccMonth1.TabIndex = 39
        Me.mccMonth1.ValueMember = "ID"
        Me.mccMonth1.Visible = False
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
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(352, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "งวด"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'calenPayDate
        '
        Me.calenPayDate.BindableValue = New Date(2005, 5, 2, 0, 0, 0, 0)
        Me.calenPayDate.CustomFormat = "dd/MMM/yyyy"
        Me.calenPayDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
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
        Me.calenPayDate.Visible = False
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
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(112, 83)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "วันที่จ่ายเงิน"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Visible = False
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
        Me.MultiColumnCombo1.ControlStyle.ButtonAppearance = CType(0, Janus.Windows.GridEX.ButtonAppearance)
        MultiColumnCombo1_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""M_Name""><Caption>เดือน</Caption><DataMember>M_Name</DataMember><Key>M_Name</Key><Position>0</Position></Column0></Columns><GroupCondition ID="""" /></RootTable><WatermarkImage /><AllowEdit>False</AllowEdit><ExpandableGroups>False</ExpandableGroups><GroupByBoxVisible>False</GroupByBoxVisible><HideSelection>Highlight</HideSelection><DisplayMember>M_Name</DisplayMember><ValueMember>ID</ValueMember></GridEXLayoutData>"
        Me.MultiColumnCombo1.DesignTimeLayout = MultiColumnCombo1_DesignTimeLayout
        Me.MultiColumnCombo1.DisplayMember = "M_Name"
        Me.MultiColumnCombo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MultiColumnCombo1.ImageVerticalAlignment = CType(1, Janus.Windows.GridEX.ImageVerticalAlignment)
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
        'CalendarCombo2
        '
        Me.CalendarCombo2.BindableValue = New Date(2005, 4, 23, 0, 0, 0, 0)
        Me.CalendarCombo2.CustomFormat = "yyyy"
        Me.CalendarCombo2.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.CalendarCombo2.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.CalendarCombo2.DropDownCalendar.Name = ""
        Me.CalendarCombo2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo2.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo2.Location = New System.Drawing.Point(112, 24)
        Me.CalendarCombo2.Name = "CalendarCombo2"
        Me.CalendarCombo2.ShowDropDown = False
        Me.CalendarCombo2.ShowUpDown = True
        Me.CalendarCombo2.Size = New System.Drawing.Size(64, 20)
        Me.CalendarCombo2.TabIndex = 1
        Me.CalendarCombo2.Value = New Date(2005, 4, 23, 0, 0, 0, 0)
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.Location = New System.Drawing.Point(39, 256)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(528, 40)
        Me.XtraProgressBar1.TabIndex = 172
        Me.XtraProgressBar1.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtPerson2)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.txtPerson)
        Me.GroupBox3.Controls.Add(Me.chkFix)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.mccTo)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.mccFrom)
        Me.GroupBox3.Controls.Add(Me.tblLabel1)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.mcctblLabel)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(608, 104)
        Me.GroupBox3.TabIndex = 171
        Me.GroupBox3.TabStop = False
        '
        'txtPerson2
        '
        Me.txtPerson2.Location = New System.Drawing.Point(264, 72)
        Me.txtPerson2.Name = "txtPerson2"
        Me.txtPerson2.Size = New System.Drawing.Size(160, 20)
        Me.txtPerson2.TabIndex = 168
        Me.txtPerson2.Text = ""
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(232, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(20, 16)
        Me.Label20.TabIndex = 167
        Me.Label20.Text = "ถึง"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 76)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 16)
        Me.Label19.TabIndex = 166
        Me.Label19.Text = "รหัสพนักงาน"
        '
        'txtPerson
        '
        Me.txtPerson.Location = New System.Drawing.Point(72, 72)
        Me.txtPerson.Name = "txtPerson"
        Me.txtPerson.Size = New System.Drawing.Size(144, 20)
        Me.txtPerson.TabIndex = 165
        Me.txtPerson.Text = ""
        '
        'chkFix
        '
        Me.chkFix.Checked = True
        Me.chkFix.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFix.Location = New System.Drawing.Point(440, 16)
        Me.chkFix.Name = "chkFix"
        Me.chkFix.Size = New System.Drawing.Size(160, 24)
        Me.chkFix.TabIndex = 164
        Me.chkFix.Text = "เฉพาะพนักงานที่มีรายได้ประจำ"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 16)
        Me.Label2.TabIndex = 163
        Me.Label2.Text = "ขอบเขต"
        '
        'mccTo
        '
        Me.mccTo.BackColor = System.Drawing.Color.White
        Me.mccTo.ControlStyle.ButtonAppearance = CType(0, Janus.Windows.GridEX.ButtonAppearance)
        mccTo_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""Column1""><Caption>รหัส</Caption><DataMember>Cmb1Code</DataMember><Key>Column1</Key><Position>0</Position><Width>50</Width></Column0><Column1 ID=""Column2""><Caption>ชื่อภาษาไทย</Caption><DataMember>Cmb1NameT</DataMember><Key>Column2</Key><Position>1</Position><Width>70</Width></Column1><Column2 ID=""Column3""><Caption>ชื่อภาษาอังกฤษ</Caption><DataMember>Cmb1NameE</DataMember><Key>Column3</Key><Position>2</Position><Width>200</Width></Column2></Columns><GroupCondition ID="""" /></RootTable><AlternatingRowFormatStyle><BackColor>InactiveCaptionText</BackColor><PredefinedStyle>AlternatingRowFormatStyle</PredefinedStyle></AlternatingRowFormatStyle><WatermarkImage /><AlternatingColors>True</AlternatingColors><Font>Microsoft Sans Serif, 8.25pt</Font><AllowEdit>False</AllowEdit><ExpandableGroups>False</ExpandableGroups><GroupByBoxVisible>False</GroupByBoxVisible><HideSelection>Highlight</HideSelection><DisplayMember>Cmb1NameT</DisplayMember><ValueMember>Cmb1ID</ValueMember></GridEXLayoutData>"
        Me.mccTo.DesignTimeLayout = mccTo_DesignTimeLayout
        Me.mccTo.DisplayMember = "Cmb1NameT"
        Me.mccTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccTo.ImageVerticalAlignment = CType(1, Janus.Windows.GridEX.ImageVerticalAlignment)
        Me.mccTo.Location = New System.Drawing.Point(264, 48)
        Me.mccTo.Name = "mccTo"
        Me.mccTo.Size = New System.Drawing.Size(156, 20)
        Me.mccTo.TabIndex = 160
        Me.mccTo.ValueMember = "Cmb1ID"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(232, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "ถึง"
        '
        'mccFrom
        '
        Me.mccFrom.BackColor = System.Drawing.Color.White
        Me.mccFrom.ControlStyle.ButtonAppearance = CType(0, Janus.Windows.GridEX.ButtonAppearance)
        mccFrom_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""Column1""><Caption>รหัส</Caption><DataMember>Cmb1Code</DataMember><Key>Column1</Key><Position>0</Position><Width>50</Width></Column0><Column1 ID=""Column2""><Caption>ชื่อภาษาไทย</Caption><DataMember>Cmb1NameT</DataMember><Key>Column2</Key><Position>1</Position><Width>70</Width></Column1><Column2 ID=""Column3""><Caption>ชื่อภาษาอังกฤษ</Caption><DataMember>Cmb1NameE</DataMember><Key>Column3</Key><Position>2</Position><Width>200</Width></Column2></Columns><GroupCondition ID="""" /></RootTable><AlternatingRowFormatStyle><BackColor>InactiveCaptionText</BackColor><PredefinedStyle>AlternatingRowFormatStyle</PredefinedStyle></AlternatingRowFormatStyle><WatermarkImage /><AlternatingColors>True</AlternatingColors><Font>Microsoft Sans Serif, 8.25pt</Font><AllowEdit>False</AllowEdit><ExpandableGroups>False</ExpandableGroups><GroupByBoxVisible>False</GroupByBoxVisible><HideSelection>Highlight</HideSelection><DisplayMember>Cmb1NameT</DisplayMember><ValueMember>Cmb1ID</ValueMember></GridEXLayoutData>"
        Me.mccFrom.DesignTimeLayout = mccFrom_DesignTimeLayout
        Me.mccFrom.DisplayMember = "Cmb1NameT"
        Me.mccFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccFrom.ImageVerticalAlignment = CType(1, Janus.Windows.GridEX.ImageVerticalAlignment)
        Me.mccFrom.Location = New System.Drawing.Point(72, 48)
        Me.mccFrom.Name = "mccFrom"
        Me.mccFrom.Size = New System.Drawing.Size(144, 20)
        Me.mccFrom.TabIndex = 150
        Me.mccFrom.ValueMember = "Cmb1ID"
        '
        'tblLabel1
        '
        Me.tblLabel1.AutoSize = True
        Me.tblLabel1.Location = New System.Drawing.Point(40, 52)
        Me.tblLabel1.Name = "tblLabel1"
        Me.tblLabel1.Size = New System.Drawing.Size(21, 16)
        Me.tblLabel1.TabIndex = 133
        Me.tblLabel1.Text = "จาก"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(432, 68)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(32, 24)
        Me.Button3.TabIndex = 162
        Me.Button3.Text = "!!!"
        '
        'mcctblLabel
        '
        Me.mcctblLabel.BackColor = System.Drawing.Color.AntiqueWhite
        Me.mcctblLabel.ItemHeight = 13
        Me.mcctblLabel.Location = New System.Drawing.Point(72, 16)
        Me.mcctblLabel.Name = "mcctblLabel"
        Me.mcctblLabel.Size = New System.Drawing.Size(352, 21)
        Me.mcctblLabel.TabIndex = 161
        '
        'GridEX1
        '
        Me.GridEX1.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEX1_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""PersonID""><DataMember>PersonID</DataMember><Key>PersonID</Key><Position>0</Position><Visible>False</Visible></Column0><Column1 ID=""PersonCode""><AllowDrag>False</AllowDrag><DataMember>PersonCode</DataMember><Key>PersonCode</Key><Position>1</Position><Width>200</Width></Column1><Column2 ID=""FnameT""><DataMember>FnameT</DataMember><Key>FnameT</Key><Position>2</Position><Visible>False</Visible></Column2><Column3 ID=""LnameT""><DataMember>LnameT</DataMember><Key>LnameT</Key><Position>3</Position><Visible>False</Visible></Column3><Column4 ID=""AmountMoney""><DataMember>AmountMoney</DataMember><Key>AmountMoney</Key><Position>4</Position><Visible>False</Visible></Column4></Columns><GroupCondition ID="""" /></RootTable></GridEXLayoutData>"
        Me.GridEX1.DesignTimeLayout = GridEX1_DesignTimeLayout
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(15, 210)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(240, 168)
        Me.GridEX1.TabIndex = 170
        '
        'GridEX2
        '
        Me.GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX2.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX2.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEX2_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""PersonID""><DataMember>PersonID</DataMember><Key>PersonID</Key><Position>0</Position><Visible>False</Visible></Column0><Column1 ID=""PersonCode""><AllowDrag>False</AllowDrag><DataMember>PersonCode</DataMember><Key>PersonCode</Key><Position>1</Position><Width>200</Width></Column1><Column2 ID=""FnameT""><DataMember>FnameT</DataMember><Key>FnameT</Key><Position>2</Position><Visible>False</Visible></Column2><Column3 ID=""LnameT""><DataMember>LnameT</DataMember><Key>LnameT</Key><Position>3</Position><Visible>False</Visible></Column3><Column4 ID=""AmountMoney""><DataMember>AmountMoney</DataMember><Key>AmountMoney</Key><Position>4</Position><Visible>False</Visible></Column4></Columns><GroupCondition ID="""" /></RootTable></GridEXLayoutData>"
        Me.GridEX2.DesignTimeLayout = GridEX2_DesignTimeLayout
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(375, 210)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.Size = New System.Drawing.Size(232, 168)
        Me.GridEX2.TabIndex = 169
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(295, 346)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(40, 28)
        Me.Button7.TabIndex = 168
        Me.Button7.Text = "<<"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(295, 314)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 28)
        Me.Button6.TabIndex = 167
        Me.Button6.Text = "<"
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(295, 274)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 28)
        Me.Button5.TabIndex = 166
        Me.Button5.Text = ">>"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(295, 242)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 28)
        Me.Button4.TabIndex = 165
        Me.Button4.Text = ">"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(8, 416)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 24)
        Me.Button1.TabIndex = 150
        Me.Button1.Text = "ส่งออกข้อมูล"
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(528, 408)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(88, 32)
        Me.Button2.TabIndex = 152
        Me.Button2.Text = "ปิด"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.mccPayType)
        Me.GroupBox2.Controls.Add(Me.mccReceiveType)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.cbbMonth)
        Me.GroupBox2.Controls.Add(Me.cbbPeriod)
        Me.GroupBox2.Controls.Add(Me.CalendarCombo1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(508, 104)
        Me.GroupBox2.TabIndex = 150
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "รายการส่งออก"
        '
        'mccPayType
        '
        Me.mccPayType.BackColor = System.Drawing.SystemColors.Window
        Me.mccPayType.ControlStyle.ButtonAppearance = CType(0, Janus.Windows.GridEX.ButtonAppearance)
        mccPayType_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""Column1""><Caption>เลขที่ประเภท</Caption><DataMember>IncomeCode</DataMember><Key>Column1</Key><Position>0</Position></Column0><Column1 ID=""Column2""><Caption>ชื่อไทย</Caption><DataMember>IncomeNameT</DataMember><Key>Column2</Key><Position>1</Position></Column1><Column2 ID=""Column3""><Caption>ชื่ออังกฤษ</Caption><DataMember>IncomeNameE</DataMember><Key>Column3</Key><Position>2</Position></Column2></Columns><GroupCondition ID="""" /></RootTable><WatermarkImage /><AllowEdit>False</AllowEdit><ExpandableGroups>False</ExpandableGroups><GroupByBoxVisible>False</GroupByBoxVisible><HideSelection>Highlight</HideSelection><DisplayMember>IncomeNameT</DisplayMember><ValueMember>IncomeAuto</ValueMember></GridEXLayoutData>"
        Me.mccPayType.DesignTimeLayout = mccPayType_DesignTimeLayout
        Me.mccPayType.DisplayMember = "IncomeNameT"
        Me.mccPayType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccPayType.ImageVerticalAlignment = CType(1, Janus.Windows.GridEX.ImageVerticalAlignment)
        Me.mccPayType.Location = New System.Drawing.Point(192, 72)
        Me.mccPayType.Name = "mccPayType"
        Me.mccPayType.Size = New System.Drawing.Size(256, 20)
        Me.mccPayType.TabIndex = 48
        Me.mccPayType.ValueMember = "IncomeAuto"
        '
        'mccReceiveType
        '
        Me.mccReceiveType.BackColor = System.Drawing.SystemColors.Window
        Me.mccReceiveType.ControlStyle.ButtonAppearance = CType(0, Janus.Windows.GridEX.ButtonAppearance)
        mccReceiveType_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""Column1""><Caption>เลขที่ประเภท</Caption><DataMember>IncomeCode</DataMember><Key>Column1</Key><Position>0</Position></Column0><Column1 ID=""Column2""><Caption>ชื่อไทย</Caption><DataMember>IncomeNameT</DataMember><Key>Column2</Key><Position>1</Position></Column1><Column2 ID=""Column3""><Caption>ชื่ออังกฤษ</Caption><DataMember>IncomeNameE</DataMember><Key>Column3</Key><Position>2</Position></Column2></Columns><GroupCondition ID="""" /></RootTable><WatermarkImage /><AllowEdit>False</AllowEdit><ExpandableGroups>False</ExpandableGroups><GroupByBoxVisible>False</GroupByBoxVisible><HideSelection>Highlight</HideSelection><DisplayMember>IncomeNameT</DisplayMember><ValueMember>IncomeAuto</ValueMember></GridEXLayoutData>"
        Me.mccReceiveType.DesignTimeLayout = mccReceiveType_DesignTimeLayout
        Me.mccReceiveType.DisplayMember = "IncomeNameT"
        Me.mccReceiveType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccReceiveType.ImageVerticalAlignment = CType(1, Janus.Windows.GridEX.ImageVerticalAlignment)
        Me.mccReceiveType.Location = New System.Drawing.Point(192, 48)
        Me.mccReceiveType.Name = "mccReceiveType"
        Me.mccReceiveType.Size = New System.Drawing.Size(256, 20)
        Me.mccReceiveType.TabIndex = 47
        Me.mccReceiveType.ValueMember = "IncomeAuto"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(68, 76)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(112, 16)
        Me.RadioButton2.TabIndex = 46
        Me.RadioButton2.Text = "รายการหัก"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(68, 52)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(112, 16)
        Me.RadioButton1.TabIndex = 45
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "รายการได้"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(232, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 16)
        Me.Label14.TabIndex = 154
        Me.Label14.Text = "งวด"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(88, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 16)
        Me.Label13.TabIndex = 153
        Me.Label13.Text = "เดือน"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(340, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(11, 16)
        Me.Label12.TabIndex = 155
        Me.Label12.Text = "ปี"
        '
        'cbbMonth
        '
        Me.cbbMonth.BackColor = System.Drawing.Color.AntiqueWhite
        Me.cbbMonth.ItemHeight = 13
        Me.cbbMonth.Items.AddRange(New Object() {"มกราคม", "กุมภาพันธ์", "มีนาคม", "เมษายน", "พฤษภาคม", "มิถุนายน", "กรกฤาคม", "สิงหาคม", "กันยายน", "ตุลาคม", "พฤศจิกายน", "ธันวาคม"})
        Me.cbbMonth.Location = New System.Drawing.Point(120, 16)
        Me.cbbMonth.Name = "cbbMonth"
        Me.cbbMonth.Size = New System.Drawing.Size(104, 21)
        Me.cbbMonth.TabIndex = 156
        '
        'cbbPeriod
        '
        Me.cbbPeriod.BackColor = System.Drawing.Color.AntiqueWhite
        Me.cbbPeriod.ItemHeight = 13
        Me.cbbPeriod.Location = New System.Drawing.Point(256, 16)
        Me.cbbPeriod.Name = "cbbPeriod"
        Me.cbbPeriod.Size = New System.Drawing.Size(72, 21)
        Me.cbbPeriod.TabIndex = 157
        '
        'CalendarCombo1
        '
        Me.CalendarCombo1.BindableValue = New Date(2005, 3, 28, 0, 0, 0, 0)
        Me.CalendarCombo1.CustomFormat = "yyyy"
        Me.CalendarCombo1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.CalendarCombo1.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.CalendarCombo1.DropDownCalendar.Name = ""
        Me.CalendarCombo1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo1.DropDownCalendar.TabIndex = 3
        Me.CalendarCombo1.Location = New System.Drawing.Point(360, 16)
        Me.CalendarCombo1.Name = "CalendarCombo1"
        Me.CalendarCombo1.ShowDropDown = False
        Me.CalendarCombo1.ShowUpDown = True
        Me.CalendarCombo1.Size = New System.Drawing.Size(72, 20)
        Me.CalendarCombo1.TabIndex = 158
        Me.CalendarCombo1.Value = New Date(2005, 3, 28, 0, 0, 0, 0)
        '
        'frmExportPayment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(656, 475)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExportPayment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ส่งออกข้อมูลรายได้/รายหัก"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
