Partial Class frmPersonDetailOut
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetailOut))
        Dim GridEXLayout92 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout93 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout94 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout95 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout50 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout75 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        '
        'Button1
        '
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(104, 24)
        Button1.TabIndex = 249
        Button1.Text = "ตั้งค่า(บ.จ่าย)"
        Button1.UseVisualStyleBackColor = False
        '
        'GroupBox15
        '
        GroupBox15.Controls.Add(Label163)
        GroupBox15.Controls.Add(Label161)
        GroupBox15.Controls.Add(txtTaxFix)
        GroupBox15.Controls.Add(txtTaxPer)
        GroupBox15.Controls.Add(Label162)
        GroupBox15.Location = New System.Drawing.Point(8, 60)
        GroupBox15.Name = "GroupBox15"
        GroupBox15.Size = New System.Drawing.Size(216, 88)
        GroupBox15.TabIndex = 251
        GroupBox15.TabStop = False
        '
        'Label163
        '
        Label163.AutoSize = True
        Label163.Location = New System.Drawing.Point(8, 32)
        Label163.Name = "Label163"
        Label163.Size = New System.Drawing.Size(135, 13)
        Label163.TabIndex = 170
        Label163.Text = "สำหรับการจ่ายภาษีแบบคงที่"
        '
        'Label161
        '
        Label161.AutoSize = True
        Label161.Location = New System.Drawing.Point(8, 60)
        Label161.Name = "Label161"
        Label161.Size = New System.Drawing.Size(88, 13)
        Label161.TabIndex = 166
        Label161.Text = "สำหรับภาษีร้อยละ"
        '
        'txtTaxFix
        '
        txtTaxFix.Location = New System.Drawing.Point(136, 24)
        txtTaxFix.Name = "txtTaxFix"
        txtTaxFix.Size = New System.Drawing.Size(40, 20)
        txtTaxFix.TabIndex = 167
        txtTaxFix.Text = "0 "
        '
        'txtTaxPer
        '
        txtTaxPer.Location = New System.Drawing.Point(136, 56)
        txtTaxPer.Name = "txtTaxPer"
        txtTaxPer.Size = New System.Drawing.Size(40, 20)
        txtTaxPer.TabIndex = 176
        txtTaxPer.Text = "0 "
        '
        'Label162
        '
        Label162.AutoSize = True
        Label162.Location = New System.Drawing.Point(184, 32)
        Label162.Name = "Label162"
        Label162.Size = New System.Drawing.Size(26, 13)
        Label162.TabIndex = 168
        Label162.Text = "บาท"
        '
        'Label18
        '
        Label18.AutoSize = True
        Label18.Location = New System.Drawing.Point(120, 41)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(80, 13)
        Label18.TabIndex = 246
        Label18.Text = "การคำนวณภาษี"
        '
        'cmbTaxType
        '
        cmbTaxType.BackColor = System.Drawing.SystemColors.Window
        cmbTaxType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout92.LayoutString = resources.GetString("GridEXLayout92.LayoutString")
        cmbTaxType.DesignTimeLayout = GridEXLayout92
        cmbTaxType.DisplayMember = "TaxTypeNameT"
        cmbTaxType.ForeColor = System.Drawing.SystemColors.WindowText
        cmbTaxType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Top
        cmbTaxType.Location = New System.Drawing.Point(200, 37)
        cmbTaxType.Name = "cmbTaxType"
        cmbTaxType.Size = New System.Drawing.Size(136, 20)
        cmbTaxType.TabIndex = 245
        cmbTaxType.ValueMember = "TaxTypeID"
        '
        'chkTax
        '
        chkTax.Location = New System.Drawing.Point(24, 8)
        chkTax.Name = "chkTax"
        chkTax.Size = New System.Drawing.Size(88, 32)
        chkTax.TabIndex = 169
        chkTax.Text = "คิดภาษี"
        '
        'GroupBox21
        '
        GroupBox21.BackColor = System.Drawing.Color.Transparent
        GroupBox21.Controls.Add(gbOvrPF)
        GroupBox21.Controls.Add(cmbBranchProvident)
        GroupBox21.Controls.Add(GroupBox18)
        GroupBox21.Controls.Add(Label171)
        GroupBox21.Controls.Add(dptExit)
        GroupBox21.Controls.Add(Label170)
        GroupBox21.Controls.Add(dtpStart)
        GroupBox21.Controls.Add(btnPF)
        GroupBox21.Controls.Add(Label165)
        GroupBox21.Controls.Add(chkPF)
        GroupBox21.Controls.Add(GroupBox13)
        GroupBox21.Controls.Add(GroupBox12)
        GroupBox21.Controls.Add(chkOvrPF)
        GroupBox21.Controls.Add(Button5)
        GroupBox21.Location = New System.Drawing.Point(13, 167)
        GroupBox21.Name = "GroupBox21"
        GroupBox21.Size = New System.Drawing.Size(584, 160)
        GroupBox21.TabIndex = 303
        GroupBox21.TabStop = False
        GroupBox21.Text = "กองทุนสำรองเลี้ยงชีพ"
        '
        'gbOvrPF
        '
        gbOvrPF.Controls.Add(Button10)
        gbOvrPF.Controls.Add(GridEX2)
        gbOvrPF.Controls.Add(Button6)
        gbOvrPF.Location = New System.Drawing.Point(10, 19)
        gbOvrPF.Name = "gbOvrPF"
        gbOvrPF.Size = New System.Drawing.Size(558, 125)
        gbOvrPF.TabIndex = 252
        gbOvrPF.TabStop = False
        gbOvrPF.Text = "กองทุนมากกว่า 1 กองทุน"
        gbOvrPF.Visible = False
        '
        'Button10
        '
        Button10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Button10.Location = New System.Drawing.Point(480, 64)
        Button10.Name = "Button10"
        Button10.Size = New System.Drawing.Size(56, 24)
        Button10.TabIndex = 5
        Button10.Text = "ลบ"
        '
        'GridEX2
        '
        GridEX2.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        GridEX2.AlternatingColors = True
        GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout93.LayoutString = resources.GetString("GridEXLayout93.LayoutString")
        GridEX2.DesignTimeLayout = GridEXLayout93
        GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        GridEX2.GroupByBoxVisible = False
        GridEX2.Location = New System.Drawing.Point(9, 19)
        GridEX2.Name = "GridEX2"
        GridEX2.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        GridEX2.Size = New System.Drawing.Size(455, 101)
        GridEX2.TabIndex = 4
        '
        'Button6
        '
        Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Button6.Location = New System.Drawing.Point(480, 96)
        Button6.Name = "Button6"
        Button6.Size = New System.Drawing.Size(56, 24)
        Button6.TabIndex = 1
        Button6.Text = "ปิด"
        '
        'cmbBranchProvident
        '
        cmbBranchProvident.BackColor = System.Drawing.SystemColors.Window
        cmbBranchProvident.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout94.LayoutString = resources.GetString("GridEXLayout94.LayoutString")
        cmbBranchProvident.DesignTimeLayout = GridEXLayout94
        cmbBranchProvident.DisplayMember = "BranchPFNameT"
        cmbBranchProvident.ForeColor = System.Drawing.SystemColors.WindowText
        cmbBranchProvident.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Top
        cmbBranchProvident.Location = New System.Drawing.Point(96, 56)
        cmbBranchProvident.Name = "cmbBranchProvident"
        cmbBranchProvident.Size = New System.Drawing.Size(120, 20)
        cmbBranchProvident.TabIndex = 336
        cmbBranchProvident.ValueMember = "BranchPFID"
        '
        'GroupBox18
        '
        GroupBox18.Controls.Add(Label166)
        GroupBox18.Controls.Add(txtPF_ERate)
        GroupBox18.Controls.Add(Label167)
        GroupBox18.Controls.Add(Label169)
        GroupBox18.Controls.Add(txtPF_CRate)
        GroupBox18.Controls.Add(Label168)
        GroupBox18.Location = New System.Drawing.Point(256, 88)
        GroupBox18.Name = "GroupBox18"
        GroupBox18.Size = New System.Drawing.Size(320, 64)
        GroupBox18.TabIndex = 309
        GroupBox18.TabStop = False
        GroupBox18.Text = "สำหรับวิธีคิดกองทุนแต่ละคน"
        '
        'Label166
        '
        Label166.AutoSize = True
        Label166.Location = New System.Drawing.Point(24, 16)
        Label166.Name = "Label166"
        Label166.Size = New System.Drawing.Size(72, 13)
        Label166.TabIndex = 179
        Label166.Text = "พนักงานสะสม"
        '
        'txtPF_ERate
        '
        txtPF_ERate.Location = New System.Drawing.Point(182, 12)
        txtPF_ERate.Name = "txtPF_ERate"
        txtPF_ERate.Size = New System.Drawing.Size(40, 20)
        txtPF_ERate.TabIndex = 178
        '
        'Label167
        '
        Label167.AutoSize = True
        Label167.Location = New System.Drawing.Point(232, 16)
        Label167.Name = "Label167"
        Label167.Size = New System.Drawing.Size(15, 13)
        Label167.TabIndex = 180
        Label167.Text = "%"
        '
        'Label169
        '
        Label169.AutoSize = True
        Label169.Location = New System.Drawing.Point(24, 40)
        Label169.Name = "Label169"
        Label169.Size = New System.Drawing.Size(62, 13)
        Label169.TabIndex = 182
        Label169.Text = "บริษัทสมทบ"
        '
        'txtPF_CRate
        '
        txtPF_CRate.Location = New System.Drawing.Point(182, 36)
        txtPF_CRate.Name = "txtPF_CRate"
        txtPF_CRate.Size = New System.Drawing.Size(40, 20)
        txtPF_CRate.TabIndex = 181
        '
        'Label168
        '
        Label168.AutoSize = True
        Label168.Location = New System.Drawing.Point(232, 40)
        Label168.Name = "Label168"
        Label168.Size = New System.Drawing.Size(15, 13)
        Label168.TabIndex = 183
        Label168.Text = "%"
        '
        'Label171
        '
        Label171.AutoSize = True
        Label171.Location = New System.Drawing.Point(16, 124)
        Label171.Name = "Label171"
        Label171.Size = New System.Drawing.Size(80, 13)
        Label171.TabIndex = 186
        Label171.Text = "วันที่ออกกองทุน"
        '
        'dptExit
        '
        dptExit.BindableValue = CObj((New Date(2003, 6, 27, 0, 0, 0, 0)))
        dptExit.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        dptExit.DropDownCalendar.Name = ""
        dptExit.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        dptExit.DropDownCalendar.TabIndex = 0
        dptExit.Location = New System.Drawing.Point(128, 120)
        dptExit.Name = "dptExit"
        dptExit.ShowNullButton = True
        dptExit.Size = New System.Drawing.Size(120, 20)
        dptExit.TabIndex = 185
        dptExit.Value = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        'Label170
        '
        Label170.AutoSize = True
        Label170.Location = New System.Drawing.Point(16, 92)
        Label170.Name = "Label170"
        Label170.Size = New System.Drawing.Size(77, 13)
        Label170.TabIndex = 184
        Label170.Text = "วันที่เข้ากองทุน"
        '
        'dtpStart
        '
        dtpStart.BindableValue = CObj((New Date(2003, 6, 27, 0, 0, 0, 0)))
        dtpStart.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        dtpStart.DropDownCalendar.Name = ""
        dtpStart.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        dtpStart.DropDownCalendar.TabIndex = 0
        dtpStart.Location = New System.Drawing.Point(128, 88)
        dtpStart.Name = "dtpStart"
        dtpStart.ShowNullButton = True
        dtpStart.Size = New System.Drawing.Size(120, 20)
        dtpStart.TabIndex = 177
        dtpStart.Value = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        'btnPF
        '
        btnPF.BackColor = System.Drawing.Color.LightBlue
        btnPF.FlatStyle = System.Windows.Forms.FlatStyle.System
        btnPF.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        btnPF.ImageIndex = 0
        btnPF.Location = New System.Drawing.Point(224, 56)
        btnPF.Name = "btnPF"
        btnPF.Size = New System.Drawing.Size(24, 21)
        btnPF.TabIndex = 176
        btnPF.Text = "..."
        btnPF.UseVisualStyleBackColor = False
        '
        'Label165
        '
        Label165.AutoSize = True
        Label165.Location = New System.Drawing.Point(16, 60)
        Label165.Name = "Label165"
        Label165.Size = New System.Drawing.Size(77, 13)
        Label165.TabIndex = 175
        Label165.Text = "ประเภทกองทุน"
        '
        'chkPF
        '
        chkPF.Location = New System.Drawing.Point(8, 16)
        chkPF.Name = "chkPF"
        chkPF.Size = New System.Drawing.Size(104, 32)
        chkPF.TabIndex = 173
        chkPF.Text = "คิดกองทุน"
        '
        'GroupBox13
        '
        GroupBox13.Controls.Add(rbPF_ECalEach)
        GroupBox13.Controls.Add(rbPF_ECalYr)
        GroupBox13.Location = New System.Drawing.Point(256, 16)
        GroupBox13.Name = "GroupBox13"
        GroupBox13.Size = New System.Drawing.Size(160, 72)
        GroupBox13.TabIndex = 306
        GroupBox13.TabStop = False
        GroupBox13.Text = "วิธีคิดกองทุน พนักงาน"
        '
        'rbPF_ECalEach
        '
        rbPF_ECalEach.Location = New System.Drawing.Point(16, 48)
        rbPF_ECalEach.Name = "rbPF_ECalEach"
        rbPF_ECalEach.Size = New System.Drawing.Size(88, 16)
        rbPF_ECalEach.TabIndex = 16
        rbPF_ECalEach.Text = "ตั้งค่าแต่ละคน"
        '
        'rbPF_ECalYr
        '
        rbPF_ECalYr.Location = New System.Drawing.Point(16, 24)
        rbPF_ECalYr.Name = "rbPF_ECalYr"
        rbPF_ECalYr.Size = New System.Drawing.Size(136, 16)
        rbPF_ECalYr.TabIndex = 15
        rbPF_ECalYr.Text = "คำนวณจากอายุงาน"
        '
        'GroupBox12
        '
        GroupBox12.Controls.Add(rbPF_CCalEach)
        GroupBox12.Controls.Add(rbPF_CCalYr)
        GroupBox12.Location = New System.Drawing.Point(416, 16)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Size = New System.Drawing.Size(160, 72)
        GroupBox12.TabIndex = 307
        GroupBox12.TabStop = False
        GroupBox12.Text = "วิธีคิดกองทุน บริษัท"
        '
        'rbPF_CCalEach
        '
        rbPF_CCalEach.Location = New System.Drawing.Point(16, 48)
        rbPF_CCalEach.Name = "rbPF_CCalEach"
        rbPF_CCalEach.Size = New System.Drawing.Size(88, 16)
        rbPF_CCalEach.TabIndex = 16
        rbPF_CCalEach.Text = "ตั้งค่าแต่ละคน"
        '
        'rbPF_CCalYr
        '
        rbPF_CCalYr.Location = New System.Drawing.Point(16, 24)
        rbPF_CCalYr.Name = "rbPF_CCalYr"
        rbPF_CCalYr.Size = New System.Drawing.Size(136, 16)
        rbPF_CCalYr.TabIndex = 15
        rbPF_CCalYr.Text = "คำนวณจากอายุงาน"
        '
        'chkOvrPF
        '
        chkOvrPF.Location = New System.Drawing.Point(112, 16)
        chkOvrPF.Name = "chkOvrPF"
        chkOvrPF.Size = New System.Drawing.Size(104, 32)
        chkOvrPF.TabIndex = 337
        chkOvrPF.Text = "มากกว่า 1 กองทุน"
        chkOvrPF.Visible = False
        '
        'Button5
        '
        Button5.BackColor = System.Drawing.Color.LightBlue
        Button5.Enabled = False
        Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Button5.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Button5.ImageIndex = 0
        Button5.Location = New System.Drawing.Point(224, 16)
        Button5.Name = "Button5"
        Button5.Size = New System.Drawing.Size(24, 21)
        Button5.TabIndex = 338
        Button5.Text = "..."
        Button5.UseVisualStyleBackColor = False
        Button5.Visible = False
        '
        'GroupBox20
        '
        GroupBox20.BackColor = System.Drawing.Color.Transparent
        GroupBox20.Controls.Add(chk20)
        GroupBox20.Controls.Add(txtBranchSSF)
        GroupBox20.Controls.Add(Label17)
        GroupBox20.Controls.Add(btnSSF)
        GroupBox20.Controls.Add(Label164)
        GroupBox20.Controls.Add(cmbBranchSSF)
        GroupBox20.Controls.Add(chkSSF)
        GroupBox20.Location = New System.Drawing.Point(381, 8)
        GroupBox20.Name = "GroupBox20"
        GroupBox20.Size = New System.Drawing.Size(216, 152)
        GroupBox20.TabIndex = 302
        GroupBox20.TabStop = False
        GroupBox20.Text = "ประกันสังคม"
        '
        'chk20
        '
        chk20.BackColor = System.Drawing.Color.Transparent
        chk20.Location = New System.Drawing.Point(127, 15)
        chk20.Name = "chk20"
        chk20.Size = New System.Drawing.Size(83, 34)
        chk20.TabIndex = 309
        chk20.Text = "คิด กท. 20"
        chk20.UseVisualStyleBackColor = False
        '
        'txtBranchSSF
        '
        txtBranchSSF.BackColor = System.Drawing.Color.WhiteSmoke
        txtBranchSSF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtBranchSSF.Location = New System.Drawing.Point(16, 120)
        txtBranchSSF.Name = "txtBranchSSF"
        txtBranchSSF.Size = New System.Drawing.Size(152, 20)
        txtBranchSSF.TabIndex = 307
        txtBranchSSF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Label17.AutoSize = True
        Label17.Location = New System.Drawing.Point(16, 96)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(42, 13)
        Label17.TabIndex = 177
        Label17.Text = "ชื่อสาขา"
        '
        'btnSSF
        '
        btnSSF.BackColor = System.Drawing.Color.LightBlue
        btnSSF.FlatStyle = System.Windows.Forms.FlatStyle.System
        btnSSF.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        btnSSF.ImageIndex = 0
        btnSSF.Location = New System.Drawing.Point(176, 71)
        btnSSF.Name = "btnSSF"
        btnSSF.Size = New System.Drawing.Size(24, 21)
        btnSSF.TabIndex = 176
        btnSSF.Text = "..."
        btnSSF.UseVisualStyleBackColor = False
        '
        'Label164
        '
        Label164.AutoSize = True
        Label164.Location = New System.Drawing.Point(16, 55)
        Label164.Name = "Label164"
        Label164.Size = New System.Drawing.Size(54, 13)
        Label164.TabIndex = 175
        Label164.Text = "ลำดับสาขา"
        '
        'cmbBranchSSF
        '
        cmbBranchSSF.BackColor = System.Drawing.SystemColors.Window
        cmbBranchSSF.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout95.LayoutString = resources.GetString("GridEXLayout95.LayoutString")
        cmbBranchSSF.DesignTimeLayout = GridEXLayout95
        cmbBranchSSF.DisplayMember = "BranchSSFID"
        cmbBranchSSF.ForeColor = System.Drawing.SystemColors.WindowText
        cmbBranchSSF.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Top
        cmbBranchSSF.Location = New System.Drawing.Point(16, 72)
        cmbBranchSSF.Name = "cmbBranchSSF"
        cmbBranchSSF.Size = New System.Drawing.Size(152, 20)
        cmbBranchSSF.TabIndex = 174
        cmbBranchSSF.ValueMember = "BranchSSFID"
        '
        'chkSSF
        '
        chkSSF.Location = New System.Drawing.Point(16, 20)
        chkSSF.Name = "chkSSF"
        chkSSF.Size = New System.Drawing.Size(100, 24)
        chkSSF.TabIndex = 173
        chkSSF.Text = "คิดประกันสังคม"
        '
        'TabPage3
        '
        TabPage3.BackColor = System.Drawing.Color.MistyRose
        TabPage3.Controls.Add(XpGradientPanel3)
        TabPage3.Location = New System.Drawing.Point(4, 22)
        TabPage3.Name = "TabPage3"
        TabPage3.Size = New System.Drawing.Size(616, 427)
        TabPage3.TabIndex = 2
        TabPage3.Text = "วิธีคำนวณ/ค่าลดหย่อน"
        '
        'XpGradientPanel3
        '
        XpGradientPanel3.Controls.Add(TabControl2)
        XpGradientPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        XpGradientPanel3.EndColor = System.Drawing.Color.DarkSeaGreen
        XpGradientPanel3.Location = New System.Drawing.Point(0, 0)
        XpGradientPanel3.Name = "XpGradientPanel3"
        XpGradientPanel3.Size = New System.Drawing.Size(616, 427)
        XpGradientPanel3.StartColor = System.Drawing.Color.White
        XpGradientPanel3.TabIndex = 302
        '
        'TabControl2
        '
        TabControl2.Controls.Add(TabPage5)
        TabControl2.Controls.Add(TabPage6)
        TabControl2.Location = New System.Drawing.Point(9, 10)
        TabControl2.Name = "TabControl2"
        TabControl2.SelectedIndex = 0
        TabControl2.Size = New System.Drawing.Size(593, 397)
        TabControl2.TabIndex = 300
        '
        'TabPage5
        '
        TabPage5.BackColor = System.Drawing.Color.DarkSeaGreen
        TabPage5.Controls.Add(XpGradientPanel4)
        TabPage5.Location = New System.Drawing.Point(4, 22)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New System.Windows.Forms.Padding(3)
        TabPage5.Size = New System.Drawing.Size(585, 371)
        TabPage5.TabIndex = 0
        TabPage5.Text = "ค่าลดหย่อนส่วนตัว"
        '
        'XpGradientPanel4
        '
        XpGradientPanel4.BackColor = System.Drawing.Color.DarkSeaGreen
        XpGradientPanel4.Controls.Add(GroupBox16)
        XpGradientPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        XpGradientPanel4.EndColor = System.Drawing.Color.DarkSeaGreen
        XpGradientPanel4.Location = New System.Drawing.Point(3, 3)
        XpGradientPanel4.Name = "XpGradientPanel4"
        XpGradientPanel4.Size = New System.Drawing.Size(579, 365)
        XpGradientPanel4.StartColor = System.Drawing.Color.White
        XpGradientPanel4.TabIndex = 9
        '
        'GroupBox16
        '
        GroupBox16.BackColor = System.Drawing.Color.Transparent
        GroupBox16.Controls.Add(Label120)
        GroupBox16.Controls.Add(txtHealth)
        GroupBox16.Controls.Add(txtSSF)
        GroupBox16.Controls.Add(Label113)
        GroupBox16.Controls.Add(txtTour)
        GroupBox16.Controls.Add(Label82)
        GroupBox16.Controls.Add(GroupBox10)
        GroupBox16.Controls.Add(GroupBox26)
        GroupBox16.Controls.Add(CheckBox7)
        GroupBox16.Controls.Add(chkDisabled)
        GroupBox16.Controls.Add(txtPensionIns)
        GroupBox16.Controls.Add(Label59)
        GroupBox16.Controls.Add(txtHandicap)
        GroupBox16.Controls.Add(GroupBox1)
        GroupBox16.Controls.Add(GroupBox28)
        GroupBox16.Controls.Add(cmbSpouseWS)
        GroupBox16.Controls.Add(cmbTaxTypeSP)
        GroupBox16.Controls.Add(chkMarried)
        GroupBox16.Controls.Add(txtHome)
        GroupBox16.Controls.Add(txtChidstu)
        GroupBox16.Controls.Add(CheckBox1)
        GroupBox16.Controls.Add(txtSport)
        GroupBox16.Controls.Add(chkOVR65)
        GroupBox16.Controls.Add(txtStudy)
        GroupBox16.Controls.Add(txtRMF)
        GroupBox16.Controls.Add(txtLTF)
        GroupBox16.Controls.Add(txtDonate)
        GroupBox16.Controls.Add(txtInterest)
        GroupBox16.Controls.Add(txtComfort)
        GroupBox16.Controls.Add(Label148)
        GroupBox16.Controls.Add(Label147)
        GroupBox16.Controls.Add(txtCollect)
        GroupBox16.Controls.Add(txtInsurePerson)
        GroupBox16.Controls.Add(txtChildNstu)
        GroupBox16.Controls.Add(Label64)
        GroupBox16.Controls.Add(Label58)
        GroupBox16.Controls.Add(Label51)
        GroupBox16.Controls.Add(Label8)
        GroupBox16.Controls.Add(Label77)
        GroupBox16.Controls.Add(Label76)
        GroupBox16.Controls.Add(Label22)
        GroupBox16.Controls.Add(Label20)
        GroupBox16.Controls.Add(Label146)
        GroupBox16.Controls.Add(Label145)
        GroupBox16.Controls.Add(Label144)
        GroupBox16.Controls.Add(Label143)
        GroupBox16.Controls.Add(Label157)
        GroupBox16.Controls.Add(Label158)
        GroupBox16.Controls.Add(Label21)
        GroupBox16.Controls.Add(Label149)
        GroupBox16.Enabled = False
        GroupBox16.Location = New System.Drawing.Point(3, 3)
        GroupBox16.Name = "GroupBox16"
        GroupBox16.Size = New System.Drawing.Size(579, 359)
        GroupBox16.TabIndex = 3
        GroupBox16.TabStop = False
        GroupBox16.Text = "ค่าลดหย่อนส่วนตัว"
        '
        'txtTour
        '
        txtTour.Location = New System.Drawing.Point(424, 99)
        txtTour.Name = "txtTour"
        txtTour.Size = New System.Drawing.Size(112, 20)
        txtTour.TabIndex = 295
        '
        'Label82
        '
        Label82.AutoSize = True
        Label82.Location = New System.Drawing.Point(282, 103)
        Label82.Name = "Label82"
        Label82.Size = New System.Drawing.Size(139, 13)
        Label82.TabIndex = 294
        Label82.Text = "การท่องเที่ยวภายในประเทศ"
        '
        'GroupBox10
        '
        GroupBox10.Controls.Add(Label61)
        GroupBox10.Controls.Add(txtFirstHome)
        GroupBox10.Controls.Add(Label68)
        GroupBox10.Location = New System.Drawing.Point(10, 286)
        GroupBox10.Name = "GroupBox10"
        GroupBox10.Size = New System.Drawing.Size(284, 64)
        GroupBox10.TabIndex = 288
        GroupBox10.TabStop = False
        GroupBox10.Text = "ลดหย่อนบ้านหลังแรก  ใช้เฉพาะปี 2555-2559"
        '
        'Label61
        '
        Label61.ForeColor = System.Drawing.Color.Red
        Label61.Location = New System.Drawing.Point(36, 42)
        Label61.Name = "Label61"
        Label61.Size = New System.Drawing.Size(212, 18)
        Label61.TabIndex = 290
        Label61.Text = " (ค่าซื้อฯ ไม่เกิน 5,000,000  * 10%  / 5 ปี )"
        '
        'txtFirstHome
        '
        txtFirstHome.Location = New System.Drawing.Point(109, 18)
        txtFirstHome.Name = "txtFirstHome"
        txtFirstHome.Size = New System.Drawing.Size(143, 20)
        txtFirstHome.TabIndex = 262
        '
        'Label68
        '
        Label68.ForeColor = System.Drawing.Color.Black
        Label68.Location = New System.Drawing.Point(8, 20)
        Label68.Name = "Label68"
        Label68.Size = New System.Drawing.Size(106, 20)
        Label68.TabIndex = 289
        Label68.Text = "สิทธิยกเว้นภาษีต่อปี"
        '
        'GroupBox26
        '
        GroupBox26.Controls.Add(txtCarRepair)
        GroupBox26.Controls.Add(Label70)
        GroupBox26.Controls.Add(Label60)
        GroupBox26.Controls.Add(txtHomeRepair)
        GroupBox26.Controls.Add(Label72)
        GroupBox26.Location = New System.Drawing.Point(5, 275)
        GroupBox26.Name = "GroupBox26"
        GroupBox26.Size = New System.Drawing.Size(289, 79)
        GroupBox26.TabIndex = 291
        GroupBox26.TabStop = False
        GroupBox26.Text = "มาตรการฟื้นฟูผู้ได้รับผบกระทบจากอุทกภัย"
        GroupBox26.Visible = False
        '
        'txtCarRepair
        '
        txtCarRepair.Location = New System.Drawing.Point(203, 38)
        txtCarRepair.Name = "txtCarRepair"
        txtCarRepair.Size = New System.Drawing.Size(73, 20)
        txtCarRepair.TabIndex = 290
        '
        'Label70
        '
        Label70.ForeColor = System.Drawing.Color.Red
        Label70.Location = New System.Drawing.Point(1, 61)
        Label70.Name = "Label70"
        Label70.Size = New System.Drawing.Size(289, 18)
        Label70.TabIndex = 289
        Label70.Text = "ต้องเป็นพื้นที่ที่ทางราชการประกาศให้เป็นเขตภัยพิบัติเท่านั้น"
        '
        'Label60
        '
        Label60.ForeColor = System.Drawing.Color.Black
        Label60.Location = New System.Drawing.Point(3, 40)
        Label60.Name = "Label60"
        Label60.Size = New System.Drawing.Size(199, 20)
        Label60.TabIndex = 291
        Label60.Text = "กรณีค่าซ่อมรถ (ตามจริงไม่เกิน 30,000)"
        '
        'txtHomeRepair
        '
        txtHomeRepair.Location = New System.Drawing.Point(203, 16)
        txtHomeRepair.Name = "txtHomeRepair"
        txtHomeRepair.Size = New System.Drawing.Size(73, 20)
        txtHomeRepair.TabIndex = 262
        '
        'Label72
        '
        Label72.ForeColor = System.Drawing.Color.Black
        Label72.Location = New System.Drawing.Point(3, 19)
        Label72.Name = "Label72"
        Label72.Size = New System.Drawing.Size(213, 20)
        Label72.TabIndex = 289
        Label72.Text = "กรณีค่าซ่อมบ้าน (ตามจริงไม่เกิน 100,000)"
        '
        'CheckBox7
        '
        CheckBox7.Location = New System.Drawing.Point(310, 148)
        CheckBox7.Name = "CheckBox7"
        CheckBox7.Size = New System.Drawing.Size(150, 18)
        CheckBox7.TabIndex = 287
        CheckBox7.Text = "ผู้มีเงินได้เป็นผู้พิการ"
        '
        'chkDisabled
        '
        chkDisabled.Location = New System.Drawing.Point(310, 148)
        chkDisabled.Name = "chkDisabled"
        chkDisabled.Size = New System.Drawing.Size(150, 18)
        chkDisabled.TabIndex = 287
        chkDisabled.Text = "ผู้มีเงินได้เป็นผู้พิการ"
        '
        'txtPensionIns
        '
        txtPensionIns.Location = New System.Drawing.Point(150, 102)
        txtPensionIns.Name = "txtPensionIns"
        txtPensionIns.Size = New System.Drawing.Size(112, 20)
        txtPensionIns.TabIndex = 285
        '
        'Label59
        '
        Label59.AutoSize = True
        Label59.Location = New System.Drawing.Point(240, 238)
        Label59.Name = "Label59"
        Label59.Size = New System.Drawing.Size(22, 13)
        Label59.TabIndex = 280
        Label59.Text = "คน"
        '
        'txtHandicap
        '
        txtHandicap.Location = New System.Drawing.Point(189, 234)
        txtHandicap.Name = "txtHandicap"
        txtHandicap.Size = New System.Drawing.Size(45, 20)
        txtHandicap.TabIndex = 279
        '
        'GroupBox1
        '
        GroupBox1.Controls.Add(Label54)
        GroupBox1.Controls.Add(CheckBox3)
        GroupBox1.Controls.Add(CheckBox4)
        GroupBox1.Controls.Add(TextBox1)
        GroupBox1.Controls.Add(TextBox2)
        GroupBox1.Controls.Add(CheckBox5)
        GroupBox1.Controls.Add(TextBox3)
        GroupBox1.Controls.Add(CheckBox6)
        GroupBox1.Controls.Add(TextBox4)
        GroupBox1.Location = New System.Drawing.Point(300, 209)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(269, 127)
        GroupBox1.TabIndex = 277
        GroupBox1.TabStop = False
        '
        'Label54
        '
        Label54.AutoSize = True
        Label54.Location = New System.Drawing.Point(36, 13)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(209, 13)
        Label54.TabIndex = 259
        Label54.Text = "เลขที่บัตรประชาชน(กรณีอุปการะบิดามารดา)"
        '
        'CheckBox3
        '
        CheckBox3.Location = New System.Drawing.Point(17, 34)
        CheckBox3.Name = "CheckBox3"
        CheckBox3.Size = New System.Drawing.Size(72, 16)
        CheckBox3.TabIndex = 260
        CheckBox3.Text = "บิดา"
        '
        'CheckBox4
        '
        CheckBox4.Location = New System.Drawing.Point(17, 57)
        CheckBox4.Name = "CheckBox4"
        CheckBox4.Size = New System.Drawing.Size(64, 16)
        CheckBox4.TabIndex = 261
        CheckBox4.Text = "มารดา"
        '
        'TextBox1
        '
        TextBox1.Location = New System.Drawing.Point(95, 30)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New System.Drawing.Size(155, 20)
        TextBox1.TabIndex = 262
        '
        'TextBox2
        '
        TextBox2.Location = New System.Drawing.Point(95, 54)
        TextBox2.Name = "TextBox2"
        TextBox2.Size = New System.Drawing.Size(155, 20)
        TextBox2.TabIndex = 263
        '
        'CheckBox5
        '
        CheckBox5.Location = New System.Drawing.Point(17, 79)
        CheckBox5.Name = "CheckBox5"
        CheckBox5.Size = New System.Drawing.Size(128, 16)
        CheckBox5.TabIndex = 267
        CheckBox5.Text = "ค่าเบี้ยประกัน บิดา"
        '
        'TextBox3
        '
        TextBox3.Location = New System.Drawing.Point(151, 77)
        TextBox3.Name = "TextBox3"
        TextBox3.Size = New System.Drawing.Size(99, 20)
        TextBox3.TabIndex = 268
        '
        'CheckBox6
        '
        CheckBox6.Location = New System.Drawing.Point(17, 103)
        CheckBox6.Name = "CheckBox6"
        CheckBox6.Size = New System.Drawing.Size(128, 16)
        CheckBox6.TabIndex = 269
        CheckBox6.Text = "ค่าเบี้ยประกัน มารดา"
        '
        'TextBox4
        '
        TextBox4.Location = New System.Drawing.Point(151, 101)
        TextBox4.Name = "TextBox4"
        TextBox4.Size = New System.Drawing.Size(99, 20)
        TextBox4.TabIndex = 270
        '
        'GroupBox28
        '
        GroupBox28.Controls.Add(Label78)
        GroupBox28.Controls.Add(chkFather)
        GroupBox28.Controls.Add(chkMather)
        GroupBox28.Controls.Add(txtFather)
        GroupBox28.Controls.Add(txtMather)
        GroupBox28.Controls.Add(chkInsF)
        GroupBox28.Controls.Add(txtInsAmtF)
        GroupBox28.Controls.Add(chkInsM)
        GroupBox28.Controls.Add(txtInsAmtM)
        GroupBox28.Location = New System.Drawing.Point(300, 209)
        GroupBox28.Name = "GroupBox28"
        GroupBox28.Size = New System.Drawing.Size(269, 127)
        GroupBox28.TabIndex = 277
        GroupBox28.TabStop = False
        '
        'Label78
        '
        Label78.AutoSize = True
        Label78.Location = New System.Drawing.Point(36, 13)
        Label78.Name = "Label78"
        Label78.Size = New System.Drawing.Size(209, 13)
        Label78.TabIndex = 259
        Label78.Text = "เลขที่บัตรประชาชน(กรณีอุปการะบิดามารดา)"
        '
        'chkFather
        '
        chkFather.Location = New System.Drawing.Point(17, 34)
        chkFather.Name = "chkFather"
        chkFather.Size = New System.Drawing.Size(72, 16)
        chkFather.TabIndex = 260
        chkFather.Text = "บิดา"
        '
        'chkMather
        '
        chkMather.Location = New System.Drawing.Point(17, 57)
        chkMather.Name = "chkMather"
        chkMather.Size = New System.Drawing.Size(64, 16)
        chkMather.TabIndex = 261
        chkMather.Text = "มารดา"
        '
        'txtFather
        '
        txtFather.Location = New System.Drawing.Point(95, 30)
        txtFather.Name = "txtFather"
        txtFather.Size = New System.Drawing.Size(155, 20)
        txtFather.TabIndex = 262
        '
        'txtMather
        '
        txtMather.Location = New System.Drawing.Point(95, 54)
        txtMather.Name = "txtMather"
        txtMather.Size = New System.Drawing.Size(155, 20)
        txtMather.TabIndex = 263
        '
        'chkInsF
        '
        chkInsF.Location = New System.Drawing.Point(17, 79)
        chkInsF.Name = "chkInsF"
        chkInsF.Size = New System.Drawing.Size(128, 16)
        chkInsF.TabIndex = 267
        chkInsF.Text = "ค่าเบี้ยประกัน บิดา"
        '
        'txtInsAmtF
        '
        txtInsAmtF.Location = New System.Drawing.Point(151, 77)
        txtInsAmtF.Name = "txtInsAmtF"
        txtInsAmtF.Size = New System.Drawing.Size(99, 20)
        txtInsAmtF.TabIndex = 268
        '
        'chkInsM
        '
        chkInsM.Location = New System.Drawing.Point(17, 103)
        chkInsM.Name = "chkInsM"
        chkInsM.Size = New System.Drawing.Size(128, 16)
        chkInsM.TabIndex = 269
        chkInsM.Text = "ค่าเบี้ยประกัน มารดา"
        '
        'txtInsAmtM
        '
        txtInsAmtM.Location = New System.Drawing.Point(151, 101)
        txtInsAmtM.Name = "txtInsAmtM"
        txtInsAmtM.Size = New System.Drawing.Size(99, 20)
        txtInsAmtM.TabIndex = 270
        '
        'cmbSpouseWS
        '
        cmbSpouseWS.BackColor = System.Drawing.SystemColors.Window
        cmbSpouseWS.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout50.LayoutString = resources.GetString("GridEXLayout50.LayoutString")
        cmbSpouseWS.DesignTimeLayout = GridEXLayout50
        cmbSpouseWS.DisplayMember = "WorkSpouseNameT"
        cmbSpouseWS.ForeColor = System.Drawing.SystemColors.WindowText
        cmbSpouseWS.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Top
        cmbSpouseWS.Location = New System.Drawing.Point(405, 11)
        cmbSpouseWS.Name = "cmbSpouseWS"
        cmbSpouseWS.Size = New System.Drawing.Size(124, 20)
        cmbSpouseWS.TabIndex = 253
        cmbSpouseWS.ValueMember = "WorkSpouseID"
        '
        'cmbTaxTypeSP
        '
        cmbTaxTypeSP.BackColor = System.Drawing.SystemColors.Window
        cmbTaxTypeSP.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout75.LayoutString = resources.GetString("GridEXLayout75.LayoutString")
        cmbTaxTypeSP.DesignTimeLayout = GridEXLayout75
        cmbTaxTypeSP.DisplayMember = "SpouseTaxTypeNameT"
        cmbTaxTypeSP.ForeColor = System.Drawing.SystemColors.WindowText
        cmbTaxTypeSP.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Top
        cmbTaxTypeSP.Location = New System.Drawing.Point(405, 33)
        cmbTaxTypeSP.Name = "cmbTaxTypeSP"
        cmbTaxTypeSP.Size = New System.Drawing.Size(124, 20)
        cmbTaxTypeSP.TabIndex = 252
        cmbTaxTypeSP.ValueMember = "SpouseTaxTypeID"
        '
        'chkMarried
        '
        chkMarried.AutoSize = True
        chkMarried.Location = New System.Drawing.Point(310, 128)
        chkMarried.Name = "chkMarried"
        chkMarried.Size = New System.Drawing.Size(222, 17)
        chkMarried.TabIndex = 275
        chkMarried.Text = "ความเป็นสามีภริยา  มิได้  มีอยู่ตลอดปีภาษี "
        chkMarried.UseVisualStyleBackColor = True
        '
        'txtHome
        '
        txtHome.Location = New System.Drawing.Point(189, 146)
        txtHome.Name = "txtHome"
        txtHome.Size = New System.Drawing.Size(73, 20)
        txtHome.TabIndex = 274
        txtHome.Visible = False
        '
        'txtChidstu
        '
        txtChidstu.Location = New System.Drawing.Point(150, 14)
        txtChidstu.Name = "txtChidstu"
        txtChidstu.Size = New System.Drawing.Size(24, 20)
        txtChidstu.TabIndex = 5
        '
        'CheckBox1
        '
        CheckBox1.Location = New System.Drawing.Point(310, 170)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Size = New System.Drawing.Size(227, 18)
        CheckBox1.TabIndex = 266
        CheckBox1.Text = "ผู้มีเงินได้อายุ 65 ปีขึ้น ได้รับยกเว้นเงินได้"
        '
        'txtSport
        '
        txtSport.Location = New System.Drawing.Point(189, 234)
        txtSport.Name = "txtSport"
        txtSport.Size = New System.Drawing.Size(73, 20)
        txtSport.TabIndex = 272
        txtSport.Visible = False
        '
        'chkOVR65
        '
        chkOVR65.Location = New System.Drawing.Point(310, 170)
        chkOVR65.Name = "chkOVR65"
        chkOVR65.Size = New System.Drawing.Size(227, 18)
        chkOVR65.TabIndex = 266
        chkOVR65.Text = "ผู้มีเงินได้อายุ 65 ปีขึ้น ได้รับยกเว้นเงินได้"
        '
        'txtStudy
        '
        txtStudy.Location = New System.Drawing.Point(189, 212)
        txtStudy.Name = "txtStudy"
        txtStudy.Size = New System.Drawing.Size(73, 20)
        txtStudy.TabIndex = 265
        '
        'txtRMF
        '
        txtRMF.Location = New System.Drawing.Point(189, 168)
        txtRMF.Name = "txtRMF"
        txtRMF.Size = New System.Drawing.Size(73, 20)
        txtRMF.TabIndex = 264
        '
        'txtLTF
        '
        txtLTF.Location = New System.Drawing.Point(189, 190)
        txtLTF.Name = "txtLTF"
        txtLTF.Size = New System.Drawing.Size(73, 20)
        txtLTF.TabIndex = 171
        txtLTF.Visible = False
        '
        'txtDonate
        '
        txtDonate.Location = New System.Drawing.Point(424, 77)
        txtDonate.Name = "txtDonate"
        txtDonate.Size = New System.Drawing.Size(112, 20)
        txtDonate.TabIndex = 166
        '
        'txtInterest
        '
        txtInterest.Location = New System.Drawing.Point(150, 124)
        txtInterest.Name = "txtInterest"
        txtInterest.Size = New System.Drawing.Size(112, 20)
        txtInterest.TabIndex = 164
        '
        'txtComfort
        '
        txtComfort.Location = New System.Drawing.Point(424, 55)
        txtComfort.Name = "txtComfort"
        txtComfort.Size = New System.Drawing.Size(112, 20)
        txtComfort.TabIndex = 162
        '
        'Label148
        '
        Label148.AutoSize = True
        Label148.Location = New System.Drawing.Point(180, 40)
        Label148.Name = "Label148"
        Label148.Size = New System.Drawing.Size(22, 13)
        Label148.TabIndex = 161
        Label148.Text = "คน"
        '
        'Label147
        '
        Label147.AutoSize = True
        Label147.Location = New System.Drawing.Point(180, 17)
        Label147.Name = "Label147"
        Label147.Size = New System.Drawing.Size(22, 13)
        Label147.TabIndex = 160
        Label147.Text = "คน"
        '
        'txtCollect
        '
        txtCollect.Location = New System.Drawing.Point(150, 58)
        txtCollect.Name = "txtCollect"
        txtCollect.Size = New System.Drawing.Size(112, 20)
        txtCollect.TabIndex = 158
        '
        'txtInsurePerson
        '
        txtInsurePerson.Location = New System.Drawing.Point(150, 80)
        txtInsurePerson.Name = "txtInsurePerson"
        txtInsurePerson.Size = New System.Drawing.Size(112, 20)
        txtInsurePerson.TabIndex = 156
        '
        'txtChildNstu
        '
        txtChildNstu.Location = New System.Drawing.Point(150, 36)
        txtChildNstu.Name = "txtChildNstu"
        txtChildNstu.Size = New System.Drawing.Size(24, 20)
        txtChildNstu.TabIndex = 154
        '
        'Label64
        '
        Label64.AutoSize = True
        Label64.Location = New System.Drawing.Point(10, 104)
        Label64.Name = "Label64"
        Label64.Size = New System.Drawing.Size(135, 13)
        Label64.TabIndex = 286
        Label64.Text = "เบี้ยประกันชีวิตแบบบำนาญ"
    End Sub

End Class
