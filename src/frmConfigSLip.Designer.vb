<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigSLip
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigSLip))
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtReportNameO = New System.Windows.Forms.TextBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtColumnNameE = New System.Windows.Forms.TextBox
        Me.txtColumnNameT = New System.Windows.Forms.TextBox
        Me.txtReportNameT = New System.Windows.Forms.TextBox
        Me.txtReportNameE = New System.Windows.Forms.TextBox
        Me.TxtID = New System.Windows.Forms.TextBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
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
        Me.txtReportCode = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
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
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkDefault = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 464)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupBox3.Controls.Add(Me.chkDefault)
        Me.GroupBox3.Controls.Add(Me.txtReportNameO)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtColumnNameE)
        Me.GroupBox3.Controls.Add(Me.txtColumnNameT)
        Me.GroupBox3.Controls.Add(Me.txtReportNameT)
        Me.GroupBox3.Controls.Add(Me.txtReportNameE)
        Me.GroupBox3.Controls.Add(Me.TxtID)
        Me.GroupBox3.Controls.Add(Me.ComboBox3)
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
        Me.GroupBox3.Controls.Add(Me.txtReportCode)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(744, 448)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ตั้งค่ารายงาน"
        '
        'txtReportNameO
        '
        Me.txtReportNameO.Location = New System.Drawing.Point(312, 47)
        Me.txtReportNameO.Name = "txtReportNameO"
        Me.txtReportNameO.Size = New System.Drawing.Size(181, 20)
        Me.txtReportNameO.TabIndex = 38
        Me.txtReportNameO.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Items.AddRange(New Object() {"รายงานการจ่ายเงินเดือน (PayrollReport)", "สลิป (Slip)"})
        Me.ComboBox1.Location = New System.Drawing.Point(336, 24)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(152, 21)
        Me.ComboBox1.TabIndex = 8
        Me.ComboBox1.Text = "สลิป"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(231, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 20)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "ชื่อรายงาน(อื่นๆ)"
        Me.Label12.Visible = False
        '
        'txtColumnNameE
        '
        Me.txtColumnNameE.Location = New System.Drawing.Point(118, 144)
        Me.txtColumnNameE.Name = "txtColumnNameE"
        Me.txtColumnNameE.Size = New System.Drawing.Size(370, 20)
        Me.txtColumnNameE.TabIndex = 14
        '
        'txtColumnNameT
        '
        Me.txtColumnNameT.Location = New System.Drawing.Point(118, 120)
        Me.txtColumnNameT.Name = "txtColumnNameT"
        Me.txtColumnNameT.Size = New System.Drawing.Size(371, 20)
        Me.txtColumnNameT.TabIndex = 13
        '
        'txtReportNameT
        '
        Me.txtReportNameT.Location = New System.Drawing.Point(118, 48)
        Me.txtReportNameT.Name = "txtReportNameT"
        Me.txtReportNameT.Size = New System.Drawing.Size(370, 20)
        Me.txtReportNameT.TabIndex = 9
        '
        'txtReportNameE
        '
        Me.txtReportNameE.Enabled = False
        Me.txtReportNameE.Location = New System.Drawing.Point(118, 72)
        Me.txtReportNameE.Name = "txtReportNameE"
        Me.txtReportNameE.Size = New System.Drawing.Size(370, 20)
        Me.txtReportNameE.TabIndex = 10
        '
        'TxtID
        '
        Me.TxtID.Location = New System.Drawing.Point(56, 14)
        Me.TxtID.Name = "TxtID"
        Me.TxtID.Size = New System.Drawing.Size(40, 20)
        Me.TxtID.TabIndex = 85
        Me.TxtID.Visible = False
        '
        'ComboBox3
        '
        Me.ComboBox3.Items.AddRange(New Object() {"กระดาษเปล่า (Blank paper)", "ลงฟอร์ม (Form)"})
        Me.ComboBox3.Location = New System.Drawing.Point(384, 96)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(104, 21)
        Me.ComboBox3.TabIndex = 12
        Me.ComboBox3.Text = "ComboBox3"
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(220, 20)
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
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout1
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(288, 184)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.Size = New System.Drawing.Size(200, 256)
        Me.GridEX2.TabIndex = 29
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 146)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(111, 20)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "ชื่อ Column (อังกฤษ)"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 121)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(111, 20)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "ชื่อ Column (ไทย)"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(310, 97)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 20)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "กระดาษ"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "รูปแบบ Slip"
        '
        'Label4
        '
        Me.Label4.Enabled = False
        Me.Label4.Location = New System.Drawing.Point(8, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 20)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "ชื่อรายงาน(อังกฤษ)"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 20)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "ชื่อรายงาน(ไทย)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "เลขที่รายงาน"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(253, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 20)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "ประเภทรายงาน"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(224, 328)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(48, 28)
        Me.Button4.TabIndex = 20
        Me.Button4.Text = "<"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(224, 368)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(48, 28)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "<<"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(224, 280)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(48, 28)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = ">>"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(224, 240)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 28)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = ">"
        '
        'GridEX1
        '
        Me.GridEX1.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout2
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(12, 184)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(200, 256)
        Me.GridEX1.TabIndex = 15
        '
        'ComboBox2
        '
        Me.ComboBox2.Items.AddRange(New Object() {"แบบ 1 (Format 1)", "แบบ 2 (Format 2)", "แบบ 3 (Format 3)", "พิเศษ (Special)"})
        Me.ComboBox2.Location = New System.Drawing.Point(118, 96)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox2.TabIndex = 11
        Me.ComboBox2.Text = "ComboBox2"
        '
        'txtReportCode
        '
        Me.txtReportCode.Location = New System.Drawing.Point(118, 24)
        Me.txtReportCode.Name = "txtReportCode"
        Me.txtReportCode.Size = New System.Drawing.Size(98, 20)
        Me.txtReportCode.TabIndex = 7
        '
        'GroupBox1
        '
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
        Me.GroupBox1.Location = New System.Drawing.Point(500, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(236, 352)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'RadioButton21
        '
        Me.RadioButton21.Location = New System.Drawing.Point(128, 320)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton21.TabIndex = 82
        Me.RadioButton21.Text = "Column40"
        '
        'RadioButton22
        '
        Me.RadioButton22.Location = New System.Drawing.Point(128, 304)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton22.TabIndex = 81
        Me.RadioButton22.Text = "Column39"
        '
        'RadioButton23
        '
        Me.RadioButton23.Location = New System.Drawing.Point(128, 288)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton23.TabIndex = 80
        Me.RadioButton23.Text = "Column38"
        '
        'RadioButton24
        '
        Me.RadioButton24.Location = New System.Drawing.Point(128, 272)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton24.TabIndex = 79
        Me.RadioButton24.Text = "Column37"
        '
        'RadioButton25
        '
        Me.RadioButton25.Location = New System.Drawing.Point(128, 256)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton25.TabIndex = 78
        Me.RadioButton25.Text = "Column36"
        '
        'RadioButton26
        '
        Me.RadioButton26.Location = New System.Drawing.Point(128, 240)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton26.TabIndex = 77
        Me.RadioButton26.Text = "Column35"
        '
        'RadioButton27
        '
        Me.RadioButton27.Location = New System.Drawing.Point(128, 224)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton27.TabIndex = 76
        Me.RadioButton27.Text = "Column34"
        '
        'RadioButton28
        '
        Me.RadioButton28.Location = New System.Drawing.Point(128, 208)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton28.TabIndex = 75
        Me.RadioButton28.Text = "Column33"
        '
        'RadioButton29
        '
        Me.RadioButton29.Location = New System.Drawing.Point(128, 192)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton29.TabIndex = 74
        Me.RadioButton29.Text = "Column32"
        '
        'RadioButton30
        '
        Me.RadioButton30.Location = New System.Drawing.Point(128, 176)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton30.TabIndex = 73
        Me.RadioButton30.Text = "Column31"
        '
        'RadioButton31
        '
        Me.RadioButton31.Location = New System.Drawing.Point(128, 160)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton31.TabIndex = 72
        Me.RadioButton31.Text = "Column30"
        '
        'RadioButton32
        '
        Me.RadioButton32.Location = New System.Drawing.Point(128, 144)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton32.TabIndex = 71
        Me.RadioButton32.Text = "Column29"
        '
        'RadioButton33
        '
        Me.RadioButton33.Location = New System.Drawing.Point(128, 128)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton33.TabIndex = 70
        Me.RadioButton33.Text = "Column28"
        '
        'RadioButton34
        '
        Me.RadioButton34.Location = New System.Drawing.Point(128, 112)
        Me.RadioButton34.Name = "RadioButton34"
        Me.RadioButton34.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton34.TabIndex = 69
        Me.RadioButton34.Text = "Column27"
        '
        'RadioButton35
        '
        Me.RadioButton35.Location = New System.Drawing.Point(128, 96)
        Me.RadioButton35.Name = "RadioButton35"
        Me.RadioButton35.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton35.TabIndex = 68
        Me.RadioButton35.Text = "Column26"
        '
        'RadioButton36
        '
        Me.RadioButton36.Location = New System.Drawing.Point(128, 80)
        Me.RadioButton36.Name = "RadioButton36"
        Me.RadioButton36.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton36.TabIndex = 67
        Me.RadioButton36.Text = "Column25"
        '
        'RadioButton37
        '
        Me.RadioButton37.Location = New System.Drawing.Point(128, 64)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton37.TabIndex = 66
        Me.RadioButton37.Text = "Column24"
        '
        'RadioButton38
        '
        Me.RadioButton38.Location = New System.Drawing.Point(128, 48)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton38.TabIndex = 65
        Me.RadioButton38.Text = "Column23"
        '
        'RadioButton39
        '
        Me.RadioButton39.Location = New System.Drawing.Point(128, 32)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton39.TabIndex = 64
        Me.RadioButton39.Text = "Column22"
        '
        'RadioButton40
        '
        Me.RadioButton40.Location = New System.Drawing.Point(128, 16)
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton40.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton40.TabIndex = 63
        Me.RadioButton40.Text = "Column21"
        '
        'RadioButton20
        '
        Me.RadioButton20.Location = New System.Drawing.Point(16, 320)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton20.TabIndex = 19
        Me.RadioButton20.Text = "Column20"
        '
        'RadioButton19
        '
        Me.RadioButton19.Location = New System.Drawing.Point(16, 304)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton19.TabIndex = 18
        Me.RadioButton19.Text = "Column19"
        '
        'RadioButton18
        '
        Me.RadioButton18.Location = New System.Drawing.Point(16, 288)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton18.TabIndex = 17
        Me.RadioButton18.Text = "Column18"
        '
        'RadioButton17
        '
        Me.RadioButton17.Location = New System.Drawing.Point(16, 272)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton17.TabIndex = 16
        Me.RadioButton17.Text = "Column17"
        '
        'RadioButton16
        '
        Me.RadioButton16.Location = New System.Drawing.Point(16, 256)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton16.TabIndex = 15
        Me.RadioButton16.Text = "Column16"
        '
        'RadioButton15
        '
        Me.RadioButton15.Location = New System.Drawing.Point(16, 240)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton15.TabIndex = 14
        Me.RadioButton15.Text = "Column15"
        '
        'RadioButton14
        '
        Me.RadioButton14.Location = New System.Drawing.Point(16, 224)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton14.TabIndex = 13
        Me.RadioButton14.Text = "Column14"
        '
        'RadioButton13
        '
        Me.RadioButton13.Location = New System.Drawing.Point(16, 208)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton13.TabIndex = 12
        Me.RadioButton13.Text = "Column13"
        '
        'RadioButton12
        '
        Me.RadioButton12.Location = New System.Drawing.Point(16, 192)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton12.TabIndex = 11
        Me.RadioButton12.Text = "Column12"
        '
        'RadioButton11
        '
        Me.RadioButton11.Location = New System.Drawing.Point(16, 176)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton11.TabIndex = 10
        Me.RadioButton11.Text = "Column11"
        '
        'RadioButton10
        '
        Me.RadioButton10.Location = New System.Drawing.Point(16, 160)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton10.TabIndex = 9
        Me.RadioButton10.Text = "Column10"
        '
        'RadioButton9
        '
        Me.RadioButton9.Location = New System.Drawing.Point(16, 144)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton9.TabIndex = 8
        Me.RadioButton9.Text = "Column9"
        '
        'RadioButton8
        '
        Me.RadioButton8.Location = New System.Drawing.Point(16, 128)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton8.TabIndex = 7
        Me.RadioButton8.Text = "Column8"
        '
        'RadioButton7
        '
        Me.RadioButton7.Location = New System.Drawing.Point(16, 112)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton7.TabIndex = 6
        Me.RadioButton7.Text = "Column7"
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(16, 96)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton6.TabIndex = 5
        Me.RadioButton6.Text = "Column6"
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(16, 80)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "Column5"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(16, 64)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Column4"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(16, 48)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Column3"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(16, 32)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Column2"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(16, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Column1"
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(504, 400)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(64, 32)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "บันทึก"
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Location = New System.Drawing.Point(584, 400)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(72, 32)
        Me.Button8.TabIndex = 9
        Me.Button8.Text = "ลบ"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(672, 400)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(64, 32)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = "ปิด"
        '
        'Button9
        '
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button9.Location = New System.Drawing.Point(440, 384)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(88, 32)
        Me.Button9.TabIndex = 10
        Me.Button9.Text = "บันทึกเป็น..."
        Me.Button9.Visible = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(208, 408)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 20)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = "บรรทัดที่1"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(208, 416)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 20)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = "บรรทัดที่2"
        Me.Label10.Visible = False
        '
        'chkDefault
        '
        Me.chkDefault.BackColor = System.Drawing.Color.Transparent
        Me.chkDefault.Location = New System.Drawing.Point(500, 15)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(161, 19)
        Me.chkDefault.TabIndex = 491
        Me.chkDefault.Text = "กำหนดเป็นค่าเริ่มต้นใช้งาน"
        Me.chkDefault.UseVisualStyleBackColor = False
        Me.chkDefault.Visible = False
        '
        'frmConfigSLip
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(776, 483)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmConfigSLip"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ตั้งค่ารายงาน"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtID As System.Windows.Forms.TextBox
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
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton40 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
