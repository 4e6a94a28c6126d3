<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComfigPersonData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComfigPersonData))
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout10 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkPassdate = New System.Windows.Forms.CheckBox
        Me.chkOut = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.CalendarCombo3 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.CalendarCombo4 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.CalendarCombo2 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.CalendarCombo1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.mcctblLabel = New System.Windows.Forms.ComboBox
        Me.mccTo = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccFrom = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.tblLabel1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Button9 = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtRatePF1 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtOver1 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Button8 = New System.Windows.Forms.Button
        Me.mccBranchPF2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccBranchPF1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtRatePF = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtOver = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.mccCostcenter = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccPFBranch = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label7 = New System.Windows.Forms.Label
        Me.mccCompany = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.cbbTypeSelect = New System.Windows.Forms.ComboBox
        Me.mccBank = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Location = New System.Drawing.Point(9, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(658, 476)
        Me.Panel1.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Location = New System.Drawing.Point(344, 55)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(243, 13)
        Me.Label18.TabIndex = 184
        Me.Label18.Text = "2. ""บุตรคนที่2และเกิดปี2561ขึ้นไป"" ใส่ค่าเป็นศูนย์"
        Me.Label18.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Location = New System.Drawing.Point(355, 38)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(235, 13)
        Me.Label17.TabIndex = 183
        Me.Label17.Text = "ไปไว้ช่อง ""บุตรเกิดก่อนปี 2561 หรือบุตรคนแรก"""
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Location = New System.Drawing.Point(344, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(242, 13)
        Me.Label16.TabIndex = 182
        Me.Label16.Text = "1. รวมจำนวน ""บุตรศึกษา"" กับ""บุตรไม่ศึกษา"" เดิม"
        Me.Label16.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.chkPassdate)
        Me.GroupBox3.Controls.Add(Me.chkOut)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.CalendarCombo3)
        Me.GroupBox3.Controls.Add(Me.CalendarCombo4)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.CalendarCombo2)
        Me.GroupBox3.Controls.Add(Me.CalendarCombo1)
        Me.GroupBox3.Controls.Add(Me.GridEX1)
        Me.GroupBox3.Controls.Add(Me.GridEX2)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.mcctblLabel)
        Me.GroupBox3.Controls.Add(Me.mccTo)
        Me.GroupBox3.Controls.Add(Me.mccFrom)
        Me.GroupBox3.Controls.Add(Me.tblLabel1)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 129)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(643, 308)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "เลือกพนักงาน"
        '
        'chkPassdate
        '
        Me.chkPassdate.Location = New System.Drawing.Point(508, 30)
        Me.chkPassdate.Name = "chkPassdate"
        Me.chkPassdate.Size = New System.Drawing.Size(129, 22)
        Me.chkPassdate.TabIndex = 181
        Me.chkPassdate.Text = "วันที่ผ่านทดลองงาน"
        '
        'chkOut
        '
        Me.chkOut.Location = New System.Drawing.Point(508, 11)
        Me.chkOut.Name = "chkOut"
        Me.chkOut.Size = New System.Drawing.Size(129, 22)
        Me.chkOut.TabIndex = 179
        Me.chkOut.Text = "เฉพาะพนักงานลาออก"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(316, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 16)
        Me.Label5.TabIndex = 178
        Me.Label5.Text = "ถึง"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(36, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.TabIndex = 177
        Me.Label6.Text = "วันที่ลาออก"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CalendarCombo3
        '
        Me.CalendarCombo3.BindableValue = New Date(2005, 4, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.CalendarCombo3.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.CalendarCombo3.DropDownCalendar.Name = ""
        Me.CalendarCombo3.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo3.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo3.Location = New System.Drawing.Point(340, 67)
        Me.CalendarCombo3.Name = "CalendarCombo3"
        Me.CalendarCombo3.Nullable = True
        Me.CalendarCombo3.ShowNullButton = True
        Me.CalendarCombo3.Size = New System.Drawing.Size(156, 20)
        Me.CalendarCombo3.TabIndex = 176
        Me.CalendarCombo3.Value = New Date(2005, 4, 1, 0, 0, 0, 0)
        '
        'CalendarCombo4
        '
        Me.CalendarCombo4.BindableValue = New Date(2005, 4, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.CalendarCombo4.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.CalendarCombo4.DropDownCalendar.Name = ""
        Me.CalendarCombo4.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo4.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo4.Location = New System.Drawing.Point(168, 67)
        Me.CalendarCombo4.Name = "CalendarCombo4"
        Me.CalendarCombo4.Nullable = True
        Me.CalendarCombo4.ShowNullButton = True
        Me.CalendarCombo4.Size = New System.Drawing.Size(144, 20)
        Me.CalendarCombo4.TabIndex = 175
        Me.CalendarCombo4.Value = New Date(2005, 4, 1, 0, 0, 0, 0)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(316, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 16)
        Me.Label4.TabIndex = 174
        Me.Label4.Text = "ถึง"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 16)
        Me.Label3.TabIndex = 173
        Me.Label3.Text = "วันเริ่มงาน"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CalendarCombo2
        '
        Me.CalendarCombo2.BindableValue = New Date(2005, 4, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.CalendarCombo2.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.CalendarCombo2.DropDownCalendar.Name = ""
        Me.CalendarCombo2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo2.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo2.Location = New System.Drawing.Point(340, 43)
        Me.CalendarCombo2.Name = "CalendarCombo2"
        Me.CalendarCombo2.Nullable = True
        Me.CalendarCombo2.ShowNullButton = True
        Me.CalendarCombo2.Size = New System.Drawing.Size(156, 20)
        Me.CalendarCombo2.TabIndex = 172
        Me.CalendarCombo2.Value = New Date(2005, 4, 1, 0, 0, 0, 0)
        '
        'CalendarCombo1
        '
        Me.CalendarCombo1.BindableValue = New Date(2005, 4, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.CalendarCombo1.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
        Me.CalendarCombo1.DropDownCalendar.Name = ""
        Me.CalendarCombo1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo1.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo1.Location = New System.Drawing.Point(168, 43)
        Me.CalendarCombo1.Name = "CalendarCombo1"
        Me.CalendarCombo1.Nullable = True
        Me.CalendarCombo1.ShowNullButton = True
        Me.CalendarCombo1.Size = New System.Drawing.Size(144, 20)
        Me.CalendarCombo1.TabIndex = 171
        Me.CalendarCombo1.Value = New Date(2005, 4, 1, 0, 0, 0, 0)
        '
        'GridEX1
        '
        Me.GridEX1.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout1
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(36, 96)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(220, 200)
        Me.GridEX1.TabIndex = 170
        '
        'GridEX2
        '
        Me.GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX2.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX2.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout2
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(376, 96)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.Size = New System.Drawing.Size(220, 200)
        Me.GridEX2.TabIndex = 169
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(292, 236)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(58, 28)
        Me.Button7.TabIndex = 168
        Me.Button7.Text = "<<"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(292, 200)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(58, 28)
        Me.Button6.TabIndex = 167
        Me.Button6.Text = "<"
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(292, 164)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(58, 28)
        Me.Button5.TabIndex = 166
        Me.Button5.Text = ">>"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(292, 128)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(58, 28)
        Me.Button4.TabIndex = 165
        Me.Button4.Text = ">"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(508, 55)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(64, 28)
        Me.Button3.TabIndex = 162
        Me.Button3.Text = "แสดง"
        '
        'mcctblLabel
        '
        Me.mcctblLabel.BackColor = System.Drawing.Color.AntiqueWhite
        Me.mcctblLabel.ItemHeight = 13
        Me.mcctblLabel.Location = New System.Drawing.Point(16, 19)
        Me.mcctblLabel.Name = "mcctblLabel"
        Me.mcctblLabel.Size = New System.Drawing.Size(116, 21)
        Me.mcctblLabel.TabIndex = 161
        '
        'mccTo
        '
        Me.mccTo.BackColor = System.Drawing.Color.White
        Me.mccTo.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.mccTo.DesignTimeLayout = GridEXLayout3
        Me.mccTo.DisplayMember = "mccTo"
        Me.mccTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccTo.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccTo.Location = New System.Drawing.Point(340, 19)
        Me.mccTo.Name = "mccTo"
        Me.mccTo.Size = New System.Drawing.Size(156, 20)
        Me.mccTo.TabIndex = 160
        Me.mccTo.ValueMember = "Cmb1ID"
        '
        'mccFrom
        '
        Me.mccFrom.BackColor = System.Drawing.Color.White
        Me.mccFrom.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.mccFrom.DesignTimeLayout = GridEXLayout4
        Me.mccFrom.DisplayMember = "mccFrom"
        Me.mccFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccFrom.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccFrom.Location = New System.Drawing.Point(168, 19)
        Me.mccFrom.Name = "mccFrom"
        Me.mccFrom.Size = New System.Drawing.Size(144, 20)
        Me.mccFrom.TabIndex = 150
        Me.mccFrom.ValueMember = "Cmb1ID"
        '
        'tblLabel1
        '
        Me.tblLabel1.AutoSize = True
        Me.tblLabel1.Location = New System.Drawing.Point(140, 23)
        Me.tblLabel1.Name = "tblLabel1"
        Me.tblLabel1.Size = New System.Drawing.Size(25, 13)
        Me.tblLabel1.TabIndex = 133
        Me.tblLabel1.Text = "จาก"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(316, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "ถึง"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Button10)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.mccCostcenter)
        Me.GroupBox1.Controls.Add(Me.mccPFBranch)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.mccCompany)
        Me.GroupBox1.Controls.Add(Me.txtRate)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.cbbTypeSelect)
        Me.GroupBox1.Controls.Add(Me.mccBank)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.GroupBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GroupBox1.Location = New System.Drawing.Point(10, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(643, 115)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายการที่ตั้งค่า"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(300, 21)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(88, 29)
        Me.Button10.TabIndex = 181
        Me.Button10.Text = "ตั้งค่า บ.จ่าย"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button9)
        Me.Panel2.Controls.Add(Me.GroupBox5)
        Me.Panel2.Controls.Add(Me.Button8)
        Me.Panel2.Controls.Add(Me.mccBranchPF2)
        Me.Panel2.Controls.Add(Me.mccBranchPF1)
        Me.Panel2.Controls.Add(Me.GroupBox4)
        Me.Panel2.Location = New System.Drawing.Point(10, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(622, 98)
        Me.Panel2.TabIndex = 6
        Me.Panel2.Visible = False
        '
        'Button9
        '
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button9.Location = New System.Drawing.Point(576, 57)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(42, 28)
        Me.Button9.TabIndex = 7
        Me.Button9.Text = "ปิด"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.txtRatePF1)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.txtOver1)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.Location = New System.Drawing.Point(233, 45)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(341, 41)
        Me.GroupBox5.TabIndex = 185
        Me.GroupBox5.TabStop = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(209, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(126, 19)
        Me.Label12.TabIndex = 184
        Me.Label12.Text = "%  ของจำนวนเงินที่นำส่ง"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(88, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 16)
        Me.Label13.TabIndex = 180
        Me.Label13.Text = "%"
        '
        'txtRatePF1
        '
        Me.txtRatePF1.Location = New System.Drawing.Point(39, 13)
        Me.txtRatePF1.Name = "txtRatePF1"
        Me.txtRatePF1.Size = New System.Drawing.Size(48, 20)
        Me.txtRatePF1.TabIndex = 181
        Me.txtRatePF1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(7, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 17)
        Me.Label14.TabIndex = 180
        Me.Label14.Text = "อัตรา"
        '
        'txtOver1
        '
        Me.txtOver1.Location = New System.Drawing.Point(156, 13)
        Me.txtOver1.Name = "txtOver1"
        Me.txtOver1.Size = New System.Drawing.Size(53, 20)
        Me.txtOver1.TabIndex = 183
        Me.txtOver1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(106, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 17)
        Me.Label15.TabIndex = 182
        Me.Label15.Text = "นำส่งเงิน"
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Location = New System.Drawing.Point(208, 15)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(22, 21)
        Me.Button8.TabIndex = 7
        Me.Button8.Text = "..."
        Me.Button8.Visible = False
        '
        'mccBranchPF2
        '
        Me.mccBranchPF2.BackColor = System.Drawing.SystemColors.Window
        Me.mccBranchPF2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.mccBranchPF2.DesignTimeLayout = GridEXLayout5
        Me.mccBranchPF2.DisplayMember = "BranchPFNameT"
        Me.mccBranchPF2.Enabled = False
        Me.mccBranchPF2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccBranchPF2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccBranchPF2.Location = New System.Drawing.Point(9, 59)
        Me.mccBranchPF2.Name = "mccBranchPF2"
        Me.mccBranchPF2.Size = New System.Drawing.Size(200, 20)
        Me.mccBranchPF2.TabIndex = 186
        Me.mccBranchPF2.ValueMember = "BranchPFID"
        '
        'mccBranchPF1
        '
        Me.mccBranchPF1.BackColor = System.Drawing.SystemColors.Window
        Me.mccBranchPF1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.mccBranchPF1.DesignTimeLayout = GridEXLayout6
        Me.mccBranchPF1.DisplayMember = "BranchPFNameT"
        Me.mccBranchPF1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccBranchPF1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccBranchPF1.Location = New System.Drawing.Point(9, 16)
        Me.mccBranchPF1.Name = "mccBranchPF1"
        Me.mccBranchPF1.Size = New System.Drawing.Size(200, 20)
        Me.mccBranchPF1.TabIndex = 185
        Me.mccBranchPF1.ValueMember = "BranchPFID"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtRatePF)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.txtOver)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Location = New System.Drawing.Point(232, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(341, 41)
        Me.GroupBox4.TabIndex = 184
        Me.GroupBox4.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(209, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(126, 19)
        Me.Label11.TabIndex = 184
        Me.Label11.Text = "%  ของจำนวนเงินที่นำส่ง"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(88, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 16)
        Me.Label10.TabIndex = 180
        Me.Label10.Text = "%"
        '
        'txtRatePF
        '
        Me.txtRatePF.Location = New System.Drawing.Point(39, 13)
        Me.txtRatePF.Name = "txtRatePF"
        Me.txtRatePF.Size = New System.Drawing.Size(48, 20)
        Me.txtRatePF.TabIndex = 181
        Me.txtRatePF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(7, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 17)
        Me.Label8.TabIndex = 180
        Me.Label8.Text = "อัตรา"
        '
        'txtOver
        '
        Me.txtOver.Location = New System.Drawing.Point(156, 13)
        Me.txtOver.Name = "txtOver"
        Me.txtOver.Size = New System.Drawing.Size(53, 20)
        Me.txtOver.TabIndex = 183
        Me.txtOver.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(106, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 17)
        Me.Label9.TabIndex = 182
        Me.Label9.Text = "นำส่งเงิน"
        '
        'mccCostcenter
        '
        Me.mccCostcenter.BackColor = System.Drawing.SystemColors.Window
        Me.mccCostcenter.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.mccCostcenter.DesignTimeLayout = GridEXLayout7
        Me.mccCostcenter.DisplayMember = "CostCenterNameT"
        Me.mccCostcenter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCostcenter.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccCostcenter.Location = New System.Drawing.Point(296, 25)
        Me.mccCostcenter.Name = "mccCostcenter"
        Me.mccCostcenter.Size = New System.Drawing.Size(204, 20)
        Me.mccCostcenter.TabIndex = 5
        Me.mccCostcenter.ValueMember = "CostCenterID"
        Me.mccCostcenter.Visible = False
        '
        'mccPFBranch
        '
        Me.mccPFBranch.BackColor = System.Drawing.SystemColors.Window
        Me.mccPFBranch.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
        Me.mccPFBranch.DesignTimeLayout = GridEXLayout8
        Me.mccPFBranch.DisplayMember = "BranchPFNameT"
        Me.mccPFBranch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccPFBranch.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccPFBranch.Location = New System.Drawing.Point(296, 26)
        Me.mccPFBranch.Name = "mccPFBranch"
        Me.mccPFBranch.Size = New System.Drawing.Size(288, 20)
        Me.mccPFBranch.TabIndex = 167
        Me.mccPFBranch.ValueMember = "BranchPFID"
        Me.mccPFBranch.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(578, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 13)
        Me.Label7.TabIndex = 180
        '
        'mccCompany
        '
        Me.mccCompany.BackColor = System.Drawing.SystemColors.Window
        Me.mccCompany.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
        Me.mccCompany.DesignTimeLayout = GridEXLayout9
        Me.mccCompany.DisplayMember = "Company_NameT"
        Me.mccCompany.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCompany.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccCompany.Location = New System.Drawing.Point(296, 27)
        Me.mccCompany.Name = "mccCompany"
        Me.mccCompany.Size = New System.Drawing.Size(288, 20)
        Me.mccCompany.TabIndex = 166
        Me.mccCompany.ValueMember = "ID_Company"
        Me.mccCompany.Visible = False
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(507, 26)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(79, 20)
        Me.txtRate.TabIndex = 165
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtRate.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(296, 26)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(132, 20)
        Me.TextBox1.TabIndex = 164
        '
        'cbbTypeSelect
        '
        Me.cbbTypeSelect.BackColor = System.Drawing.Color.AntiqueWhite
        Me.cbbTypeSelect.ItemHeight = 13
        Me.cbbTypeSelect.Items.AddRange(New Object() {"คิดภาษี", "วิธีการคิดภาษี", "คิดประกันลังคม", "คิดกองทุน", "วิธีการคิดกองทุนบริษัทสมทบ", "วิธีการคิดกองทุนพนักงานสะสม", "จำนวนชั่วโมงทำงานต่อเดือน", "จำนวนชั่วโมงทำงานต่อวัน", "วิธีการจ่ายเงิน", "ธนาคาร", "การประมวลผล", ""})
        Me.cbbTypeSelect.Location = New System.Drawing.Point(296, 25)
        Me.cbbTypeSelect.Name = "cbbTypeSelect"
        Me.cbbTypeSelect.Size = New System.Drawing.Size(204, 21)
        Me.cbbTypeSelect.TabIndex = 163
        '
        'mccBank
        '
        Me.mccBank.BackColor = System.Drawing.SystemColors.Window
        Me.mccBank.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout10.LayoutString = resources.GetString("GridEXLayout10.LayoutString")
        Me.mccBank.DesignTimeLayout = GridEXLayout10
        Me.mccBank.DisplayMember = "BankNameT"
        Me.mccBank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccBank.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccBank.Location = New System.Drawing.Point(300, 27)
        Me.mccBank.Name = "mccBank"
        Me.mccBank.Size = New System.Drawing.Size(204, 20)
        Me.mccBank.TabIndex = 1
        Me.mccBank.ValueMember = "BankNameID"
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.Color.AntiqueWhite
        Me.ComboBox1.ItemHeight = 13
        Me.ComboBox1.Items.AddRange(New Object() {"คิดภาษี", "วิธีการคิดภาษี", "คิดประกันลังคม", "คิดกองทุน", "วิธีการคิดกองทุนบริษัทสมทบ", "วิธีการคิดกองทุนพนักงานสะสม", "จำนวนวันทำงานต่อเดือน", "จำนวนชั่วโมงทำงานต่อวัน", "วิธีการจ่ายเงิน", "ธนาคาร", "การประมวลผล", "จำนวนวันทำงานต่อเดือน(ล่วงเวลา)", "จำนวนชั่วโมงทำงานต่อวัน(ล่วงเวลา)", "ลำดับสาขาประกันสังคม", "บริษัท", "ประเภทกองทุนสำรองเลี้ยงชีพ", "ลำดับสาขาภาษี", "CostCenter"})
        Me.ComboBox1.Location = New System.Drawing.Point(100, 26)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(188, 21)
        Me.ComboBox1.TabIndex = 162
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "รายการที่ตั้งค่า"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.chk6)
        Me.GroupBox2.Controls.Add(Me.chk5)
        Me.GroupBox2.Controls.Add(Me.chk4)
        Me.GroupBox2.Controls.Add(Me.chk3)
        Me.GroupBox2.Controls.Add(Me.chk2)
        Me.GroupBox2.Controls.Add(Me.chk1)
        Me.GroupBox2.Location = New System.Drawing.Point(48, 57)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(536, 40)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'chk6
        '
        Me.chk6.Location = New System.Drawing.Point(420, 15)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(104, 16)
        Me.chk6.TabIndex = 5
        Me.chk6.Text = "งวดพิเศษ"
        '
        'chk5
        '
        Me.chk5.Location = New System.Drawing.Point(336, 15)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(88, 16)
        Me.chk5.TabIndex = 4
        Me.chk5.Text = "งวดที่ 5"
        '
        'chk4
        '
        Me.chk4.Location = New System.Drawing.Point(252, 15)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(88, 16)
        Me.chk4.TabIndex = 3
        Me.chk4.Text = "งวดที่ 4"
        '
        'chk3
        '
        Me.chk3.Location = New System.Drawing.Point(176, 15)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(76, 16)
        Me.chk3.TabIndex = 2
        Me.chk3.Text = "งวดที่ 3"
        '
        'chk2
        '
        Me.chk2.Location = New System.Drawing.Point(88, 15)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(92, 16)
        Me.chk2.TabIndex = 1
        Me.chk2.Text = "งวดที่ 2"
        '
        'chk1
        '
        Me.chk1.Location = New System.Drawing.Point(12, 15)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(76, 16)
        Me.chk1.TabIndex = 0
        Me.chk1.Text = "งวดที่ 1"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(556, 443)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 28)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "ปิด"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(468, 443)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 28)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "บันทึก"
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.Panel1)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(672, 495)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 2
        '
        'frmComfigPersonData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(672, 495)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Name = "frmComfigPersonData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ตั้งค่าแต่ละคน"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents tblLabel1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
End Class
