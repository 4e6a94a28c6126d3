<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigPayrollReport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigPayrollReport))
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel
        Me.mcc_Company = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.txtReportNameTN = New System.Windows.Forms.TextBox
        Me.txtReportCodeN = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.chkDefault = New System.Windows.Forms.CheckBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.txtColumnNameE = New System.Windows.Forms.TextBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.txtColumnNameT = New System.Windows.Forms.TextBox
        Me.txtReportNameO = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtColumnNameO = New System.Windows.Forms.TextBox
        Me.btnSettingTotal = New System.Windows.Forms.Button
        Me.txtReportNameT = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.RadioButton21 = New System.Windows.Forms.RadioButton
        Me.RadioButton22 = New System.Windows.Forms.RadioButton
        Me.RadioButton23 = New System.Windows.Forms.RadioButton
        Me.RadioButton24 = New System.Windows.Forms.RadioButton
        Me.RadioButton25 = New System.Windows.Forms.RadioButton
        Me.RadioButton26 = New System.Windows.Forms.RadioButton
        Me.RadioButton27 = New System.Windows.Forms.RadioButton
        Me.RadioButton28 = New System.Windows.Forms.RadioButton
        Me.RadioButton29 = New System.Windows.Forms.RadioButton
        Me.RadioButton30 = New System.Windows.Forms.RadioButton
        Me.RadioButton31 = New System.Windows.Forms.RadioButton
        Me.RadioButton32 = New System.Windows.Forms.RadioButton
        Me.RadioButton33 = New System.Windows.Forms.RadioButton
        Me.RadioButton34 = New System.Windows.Forms.RadioButton
        Me.RadioButton35 = New System.Windows.Forms.RadioButton
        Me.RadioButton36 = New System.Windows.Forms.RadioButton
        Me.RadioButton37 = New System.Windows.Forms.RadioButton
        Me.RadioButton38 = New System.Windows.Forms.RadioButton
        Me.RadioButton39 = New System.Windows.Forms.RadioButton
        Me.RadioButton40 = New System.Windows.Forms.RadioButton
        Me.RadioButton20 = New System.Windows.Forms.RadioButton
        Me.RadioButton19 = New System.Windows.Forms.RadioButton
        Me.RadioButton18 = New System.Windows.Forms.RadioButton
        Me.RadioButton17 = New System.Windows.Forms.RadioButton
        Me.RadioButton16 = New System.Windows.Forms.RadioButton
        Me.RadioButton15 = New System.Windows.Forms.RadioButton
        Me.RadioButton14 = New System.Windows.Forms.RadioButton
        Me.RadioButton13 = New System.Windows.Forms.RadioButton
        Me.RadioButton12 = New System.Windows.Forms.RadioButton
        Me.RadioButton11 = New System.Windows.Forms.RadioButton
        Me.RadioButton10 = New System.Windows.Forms.RadioButton
        Me.RadioButton9 = New System.Windows.Forms.RadioButton
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Button7 = New System.Windows.Forms.Button
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.txtReportNameE = New System.Windows.Forms.TextBox
        Me.txtReportCode = New System.Windows.Forms.TextBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.XpGradientPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 456)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupBox3.Controls.Add(Me.XpGradientPanel2)
        Me.GroupBox3.Controls.Add(Me.chkDefault)
        Me.GroupBox3.Controls.Add(Me.ComboBox3)
        Me.GroupBox3.Controls.Add(Me.txtColumnNameE)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.txtColumnNameT)
        Me.GroupBox3.Controls.Add(Me.txtReportNameO)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtColumnNameO)
        Me.GroupBox3.Controls.Add(Me.btnSettingTotal)
        Me.GroupBox3.Controls.Add(Me.txtReportNameT)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.GridEX2)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.GridEX1)
        Me.GroupBox3.Controls.Add(Me.ComboBox2)
        Me.GroupBox3.Controls.Add(Me.txtReportNameE)
        Me.GroupBox3.Controls.Add(Me.txtReportCode)
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(744, 448)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ตั้งค่ารายงาน"
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.mcc_Company)
        Me.XpGradientPanel2.Controls.Add(Me.txtReportNameTN)
        Me.XpGradientPanel2.Controls.Add(Me.txtReportCodeN)
        Me.XpGradientPanel2.Controls.Add(Me.Label17)
        Me.XpGradientPanel2.Controls.Add(Me.Label16)
        Me.XpGradientPanel2.Controls.Add(Me.Label15)
        Me.XpGradientPanel2.Controls.Add(Me.Label14)
        Me.XpGradientPanel2.Controls.Add(Me.Label13)
        Me.XpGradientPanel2.Controls.Add(Me.Button9)
        Me.XpGradientPanel2.Controls.Add(Me.Button10)
        Me.XpGradientPanel2.Location = New System.Drawing.Point(120, 12)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(362, 128)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.Transparent
        Me.XpGradientPanel2.TabIndex = 491
        Me.XpGradientPanel2.Visible = False
        '
        'mcc_Company
        '
        Me.mcc_Company.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_Company.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.mcc_Company.DesignTimeLayout = GridEXLayout1
        Me.mcc_Company.DisplayMember = "Company_NameT"
        Me.mcc_Company.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_Company.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mcc_Company.Location = New System.Drawing.Point(187, 63)
        Me.mcc_Company.Name = "mcc_Company"
        Me.mcc_Company.Size = New System.Drawing.Size(168, 20)
        Me.mcc_Company.TabIndex = 444
        Me.mcc_Company.ValueMember = "ID_Company"
        '
        'txtReportNameTN
        '
        Me.txtReportNameTN.Location = New System.Drawing.Point(12, 97)
        Me.txtReportNameTN.Name = "txtReportNameTN"
        Me.txtReportNameTN.Size = New System.Drawing.Size(168, 20)
        Me.txtReportNameTN.TabIndex = 443
        '
        'txtReportCodeN
        '
        Me.txtReportCodeN.Location = New System.Drawing.Point(12, 57)
        Me.txtReportCodeN.Name = "txtReportCodeN"
        Me.txtReportCodeN.Size = New System.Drawing.Size(96, 20)
        Me.txtReportCodeN.TabIndex = 442
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(185, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(170, 20)
        Me.Label17.TabIndex = 441
        Me.Label17.Text = "บริษัทที่ต้องการ Copy รูปแบบไป"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(10, 81)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(104, 20)
        Me.Label16.TabIndex = 440
        Me.Label16.Text = "ชื่อรายงาน(ไทย)"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(10, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(98, 20)
        Me.Label15.TabIndex = 439
        Me.Label15.Text = "เลขที่รายงาน"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(17, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(234, 13)
        Me.Label14.TabIndex = 438
        Me.Label14.Text = "- กำหนดรหัสรายการได้/รายการหัก ให้เหมือนกัน"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(9, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(302, 13)
        Me.Label13.TabIndex = 436
        Me.Label13.Text = "**การ Copy รูปแบบรายงานไปบริษัทอื่นมีเงื่อนไขดังนี้**"
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button9.Location = New System.Drawing.Point(309, 92)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(46, 24)
        Me.Button9.TabIndex = 435
        Me.Button9.Text = "ปิด"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button10.Location = New System.Drawing.Point(188, 93)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(46, 24)
        Me.Button10.TabIndex = 435
        Me.Button10.Text = "ตกลง"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'chkDefault
        '
        Me.chkDefault.BackColor = System.Drawing.Color.Transparent
        Me.chkDefault.Location = New System.Drawing.Point(495, 10)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(161, 19)
        Me.chkDefault.TabIndex = 490
        Me.chkDefault.Text = "กำหนดเป็นค่าเริ่มต้นใช้งาน"
        Me.chkDefault.UseVisualStyleBackColor = False
        Me.chkDefault.Visible = False
        '
        'ComboBox3
        '
        Me.ComboBox3.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox3.Location = New System.Drawing.Point(384, 96)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox3.TabIndex = 12
        Me.ComboBox3.Text = "ComboBox3"
        '
        'txtColumnNameE
        '
        Me.txtColumnNameE.Location = New System.Drawing.Point(122, 144)
        Me.txtColumnNameE.Name = "txtColumnNameE"
        Me.txtColumnNameE.Size = New System.Drawing.Size(160, 20)
        Me.txtColumnNameE.TabIndex = 14
        '
        'ComboBox1
        '
        Me.ComboBox1.Items.AddRange(New Object() {"รายงานการจ่ายเงินเดือน (Payroll Report)", "สลิป (Slip)"})
        Me.ComboBox1.Location = New System.Drawing.Point(362, 24)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(120, 21)
        Me.ComboBox1.TabIndex = 8
        Me.ComboBox1.Text = "รายงานการจ่ายเงินเดือน"
        '
        'txtColumnNameT
        '
        Me.txtColumnNameT.Location = New System.Drawing.Point(122, 120)
        Me.txtColumnNameT.Name = "txtColumnNameT"
        Me.txtColumnNameT.Size = New System.Drawing.Size(160, 20)
        Me.txtColumnNameT.TabIndex = 13
        '
        'txtReportNameO
        '
        Me.txtReportNameO.Location = New System.Drawing.Point(301, 49)
        Me.txtReportNameO.Name = "txtReportNameO"
        Me.txtReportNameO.Size = New System.Drawing.Size(181, 20)
        Me.txtReportNameO.TabIndex = 36
        Me.txtReportNameO.Visible = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(220, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 20)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "ชื่อรายงาน(อื่นๆ)"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 169)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(104, 20)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "ชื่อ Column (อื่นๆ)"
        Me.Label11.Visible = False
        '
        'txtColumnNameO
        '
        Me.txtColumnNameO.Location = New System.Drawing.Point(122, 167)
        Me.txtColumnNameO.Name = "txtColumnNameO"
        Me.txtColumnNameO.Size = New System.Drawing.Size(160, 20)
        Me.txtColumnNameO.TabIndex = 33
        Me.txtColumnNameO.Visible = False
        '
        'btnSettingTotal
        '
        Me.btnSettingTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSettingTotal.Location = New System.Drawing.Point(310, 130)
        Me.btnSettingTotal.Name = "btnSettingTotal"
        Me.btnSettingTotal.Size = New System.Drawing.Size(146, 42)
        Me.btnSettingTotal.TabIndex = 8
        Me.btnSettingTotal.Text = "ประมวลผลรวมรายการได้/ รวมรายการหัก"
        Me.btnSettingTotal.Visible = False
        '
        'txtReportNameT
        '
        Me.txtReportNameT.Location = New System.Drawing.Point(122, 48)
        Me.txtReportNameT.Name = "txtReportNameT"
        Me.txtReportNameT.Size = New System.Drawing.Size(360, 20)
        Me.txtReportNameT.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.RadioButton21)
        Me.GroupBox1.Controls.Add(Me.RadioButton22)
        Me.GroupBox1.Controls.Add(Me.RadioButton23)
        Me.GroupBox1.Controls.Add(Me.RadioButton24)
        Me.GroupBox1.Controls.Add(Me.RadioButton25)
        Me.GroupBox1.Controls.Add(Me.RadioButton26)
        Me.GroupBox1.Controls.Add(Me.RadioButton27)
        Me.GroupBox1.Controls.Add(Me.RadioButton28)
        Me.GroupBox1.Controls.Add(Me.RadioButton29)
        Me.GroupBox1.Controls.Add(Me.RadioButton30)
        Me.GroupBox1.Controls.Add(Me.RadioButton31)
        Me.GroupBox1.Controls.Add(Me.RadioButton32)
        Me.GroupBox1.Controls.Add(Me.RadioButton33)
        Me.GroupBox1.Controls.Add(Me.RadioButton34)
        Me.GroupBox1.Controls.Add(Me.RadioButton35)
        Me.GroupBox1.Controls.Add(Me.RadioButton36)
        Me.GroupBox1.Controls.Add(Me.RadioButton37)
        Me.GroupBox1.Controls.Add(Me.RadioButton38)
        Me.GroupBox1.Controls.Add(Me.RadioButton39)
        Me.GroupBox1.Controls.Add(Me.RadioButton40)
        Me.GroupBox1.Controls.Add(Me.RadioButton20)
        Me.GroupBox1.Controls.Add(Me.RadioButton19)
        Me.GroupBox1.Controls.Add(Me.RadioButton18)
        Me.GroupBox1.Controls.Add(Me.RadioButton17)
        Me.GroupBox1.Controls.Add(Me.RadioButton16)
        Me.GroupBox1.Controls.Add(Me.RadioButton15)
        Me.GroupBox1.Controls.Add(Me.RadioButton14)
        Me.GroupBox1.Controls.Add(Me.RadioButton13)
        Me.GroupBox1.Controls.Add(Me.RadioButton12)
        Me.GroupBox1.Controls.Add(Me.RadioButton11)
        Me.GroupBox1.Controls.Add(Me.RadioButton10)
        Me.GroupBox1.Controls.Add(Me.RadioButton9)
        Me.GroupBox1.Controls.Add(Me.RadioButton8)
        Me.GroupBox1.Controls.Add(Me.RadioButton7)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(496, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 376)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(128, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 20)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = "บรรทัดที่2"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 20)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = "บรรทัดที่1"
        '
        'RadioButton21
        '
        Me.RadioButton21.Location = New System.Drawing.Point(128, 344)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton21.TabIndex = 82
        Me.RadioButton21.Text = "Column20"
        Me.RadioButton21.Visible = False
        '
        'RadioButton22
        '
        Me.RadioButton22.Location = New System.Drawing.Point(128, 328)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton22.TabIndex = 81
        Me.RadioButton22.Text = "Column19"
        '
        'RadioButton23
        '
        Me.RadioButton23.Location = New System.Drawing.Point(128, 312)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton23.TabIndex = 80
        Me.RadioButton23.Text = "Column18"
        '
        'RadioButton24
        '
        Me.RadioButton24.Location = New System.Drawing.Point(128, 296)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton24.TabIndex = 79
        Me.RadioButton24.Text = "Column17"
        '
        'RadioButton25
        '
        Me.RadioButton25.Location = New System.Drawing.Point(128, 280)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton25.TabIndex = 78
        Me.RadioButton25.Text = "Column16"
        '
        'RadioButton26
        '
        Me.RadioButton26.Location = New System.Drawing.Point(128, 264)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton26.TabIndex = 77
        Me.RadioButton26.Text = "Column15"
        '
        'RadioButton27
        '
        Me.RadioButton27.Location = New System.Drawing.Point(128, 248)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton27.TabIndex = 76
        Me.RadioButton27.Text = "Column14"
        '
        'RadioButton28
        '
        Me.RadioButton28.Location = New System.Drawing.Point(128, 232)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton28.TabIndex = 75
        Me.RadioButton28.Text = "Column13"
        '
        'RadioButton29
        '
        Me.RadioButton29.Location = New System.Drawing.Point(128, 216)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton29.TabIndex = 74
        Me.RadioButton29.Text = "Column12"
        '
        'RadioButton30
        '
        Me.RadioButton30.Location = New System.Drawing.Point(128, 200)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton30.TabIndex = 73
        Me.RadioButton30.Text = "Column11"
        '
        'RadioButton31
        '
        Me.RadioButton31.Location = New System.Drawing.Point(128, 184)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton31.TabIndex = 72
        Me.RadioButton31.Text = "Column10"
        '
        'RadioButton32
        '
        Me.RadioButton32.Location = New System.Drawing.Point(128, 168)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton32.TabIndex = 71
        Me.RadioButton32.Text = "Column9"
        '
        'RadioButton33
        '
        Me.RadioButton33.Location = New System.Drawing.Point(128, 152)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton33.TabIndex = 70
        Me.RadioButton33.Text = "Column8"
        '
        'RadioButton34
        '
        Me.RadioButton34.Location = New System.Drawing.Point(128, 136)
        Me.RadioButton34.Name = "RadioButton34"
        Me.RadioButton34.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton34.TabIndex = 69
        Me.RadioButton34.Text = "Column7"
        '
        'RadioButton35
        '
        Me.RadioButton35.Location = New System.Drawing.Point(128, 120)
        Me.RadioButton35.Name = "RadioButton35"
        Me.RadioButton35.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton35.TabIndex = 68
        Me.RadioButton35.Text = "Column6"
        '
        'RadioButton36
        '
        Me.RadioButton36.Location = New System.Drawing.Point(128, 104)
        Me.RadioButton36.Name = "RadioButton36"
        Me.RadioButton36.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton36.TabIndex = 67
        Me.RadioButton36.Text = "Column5"
        '
        'RadioButton37
        '
        Me.RadioButton37.Location = New System.Drawing.Point(128, 88)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton37.TabIndex = 66
        Me.RadioButton37.Text = "Column4"
        '
        'RadioButton38
        '
        Me.RadioButton38.Location = New System.Drawing.Point(128, 72)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton38.TabIndex = 65
        Me.RadioButton38.Text = "Column3"
        '
        'RadioButton39
        '
        Me.RadioButton39.Location = New System.Drawing.Point(128, 56)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton39.TabIndex = 64
        Me.RadioButton39.Text = "Column2"
        '
        'RadioButton40
        '
        Me.RadioButton40.Location = New System.Drawing.Point(128, 40)
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton40.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton40.TabIndex = 63
        Me.RadioButton40.Text = "Column1"
        '
        'RadioButton20
        '
        Me.RadioButton20.Location = New System.Drawing.Point(24, 344)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton20.TabIndex = 19
        Me.RadioButton20.Text = "Column20"
        Me.RadioButton20.Visible = False
        '
        'RadioButton19
        '
        Me.RadioButton19.Location = New System.Drawing.Point(24, 328)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton19.TabIndex = 18
        Me.RadioButton19.Text = "Column19"
        '
        'RadioButton18
        '
        Me.RadioButton18.Location = New System.Drawing.Point(24, 312)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton18.TabIndex = 17
        Me.RadioButton18.Text = "Column18"
        '
        'RadioButton17
        '
        Me.RadioButton17.Location = New System.Drawing.Point(24, 296)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton17.TabIndex = 16
        Me.RadioButton17.Text = "Column17"
        '
        'RadioButton16
        '
        Me.RadioButton16.Location = New System.Drawing.Point(24, 280)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton16.TabIndex = 15
        Me.RadioButton16.Text = "Column16"
        '
        'RadioButton15
        '
        Me.RadioButton15.Location = New System.Drawing.Point(24, 264)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton15.TabIndex = 14
        Me.RadioButton15.Text = "Column15"
        '
        'RadioButton14
        '
        Me.RadioButton14.Location = New System.Drawing.Point(24, 248)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton14.TabIndex = 13
        Me.RadioButton14.Text = "Column14"
        '
        'RadioButton13
        '
        Me.RadioButton13.Location = New System.Drawing.Point(24, 232)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton13.TabIndex = 12
        Me.RadioButton13.Text = "Column13"
        '
        'RadioButton12
        '
        Me.RadioButton12.Location = New System.Drawing.Point(24, 216)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton12.TabIndex = 11
        Me.RadioButton12.Text = "Column12"
        '
        'RadioButton11
        '
        Me.RadioButton11.Location = New System.Drawing.Point(24, 200)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton11.TabIndex = 10
        Me.RadioButton11.Text = "Column11"
        '
        'RadioButton10
        '
        Me.RadioButton10.Location = New System.Drawing.Point(24, 184)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton10.TabIndex = 9
        Me.RadioButton10.Text = "Column10"
        '
        'RadioButton9
        '
        Me.RadioButton9.Location = New System.Drawing.Point(24, 168)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton9.TabIndex = 8
        Me.RadioButton9.Text = "Column9"
        '
        'RadioButton8
        '
        Me.RadioButton8.Location = New System.Drawing.Point(24, 152)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton8.TabIndex = 7
        Me.RadioButton8.Text = "Column8"
        '
        'RadioButton7
        '
        Me.RadioButton7.Location = New System.Drawing.Point(24, 136)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton7.TabIndex = 6
        Me.RadioButton7.Text = "Column7"
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(24, 120)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton6.TabIndex = 5
        Me.RadioButton6.Text = "Column6"
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(24, 104)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "Column5"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(24, 88)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Column4"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(24, 72)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Column3"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(24, 56)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Column2"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(24, 40)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Column1"
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(220, 22)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(28, 24)
        Me.Button7.TabIndex = 32
        Me.Button7.Text = "..."
        '
        'GridEX2
        '
        Me.GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX2.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout2
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(288, 192)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.Size = New System.Drawing.Size(192, 248)
        Me.GridEX2.TabIndex = 29
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 147)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(127, 20)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "ชื่อ Column (อังกฤษ)"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(114, 20)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "ชื่อ Column (ไทย)"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(296, 98)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 20)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "จำนวนบรรทัด"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "ขนาดกระดาษ"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 20)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "ชื่อรายงาน(อังกฤษ)"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 20)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "ชื่อรายงาน(ไทย)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "เลขที่รายงาน"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(264, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 20)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "ประเภทรายงาน"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(224, 328)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 28)
        Me.Button4.TabIndex = 20
        Me.Button4.Text = "<"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(224, 368)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 28)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "<<"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(224, 280)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 28)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = ">>"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(224, 240)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 28)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = ">"
        '
        'GridEX1
        '
        Me.GridEX1.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout3
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(8, 192)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(200, 248)
        Me.GridEX1.TabIndex = 15
        '
        'ComboBox2
        '
        Me.ComboBox2.Items.AddRange(New Object() {"Legel - Landscape", "Legel - Portrait", "A4 - Landscape", "A4 - Portrait", "Letter - Landscape", "Letter - Portrait", "A3 - Landscape"})
        Me.ComboBox2.Location = New System.Drawing.Point(122, 96)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox2.TabIndex = 11
        Me.ComboBox2.Text = "ComboBox2"
        '
        'txtReportNameE
        '
        Me.txtReportNameE.Location = New System.Drawing.Point(122, 72)
        Me.txtReportNameE.Name = "txtReportNameE"
        Me.txtReportNameE.Size = New System.Drawing.Size(360, 20)
        Me.txtReportNameE.TabIndex = 10
        '
        'txtReportCode
        '
        Me.txtReportCode.Location = New System.Drawing.Point(122, 24)
        Me.txtReportCode.Name = "txtReportCode"
        Me.txtReportCode.Size = New System.Drawing.Size(96, 20)
        Me.txtReportCode.TabIndex = 7
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Location = New System.Drawing.Point(592, 408)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(64, 32)
        Me.Button8.TabIndex = 9
        Me.Button8.Text = "ลบ"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(672, 408)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(64, 32)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = "ปิด"
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(504, 408)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(64, 32)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "บันทึก"
        '
        'frmConfigPayrollReport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(776, 475)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmConfigPayrollReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ตั้งค่ารายงาน"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.XpGradientPanel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
End Class
