<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigPayrollReport_AllCom
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigPayrollReport_AllCom))
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.RadioButton21 = New System.Windows.Forms.RadioButton
        Me.RadioButton22 = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rdAdd = New System.Windows.Forms.RadioButton
        Me.rdSys = New System.Windows.Forms.RadioButton
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.txtColumnNameE = New System.Windows.Forms.TextBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.txtColumnNameT = New System.Windows.Forms.TextBox
        Me.btnSettingTotal = New System.Windows.Forms.Button
        Me.txtReportNameT = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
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
        Me.Button18 = New System.Windows.Forms.Button
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.ccb2 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.ccb1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.txtReportName = New System.Windows.Forms.TextBox
        Me.ccbSelect = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.ccbYear = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.btnSendMail = New System.Windows.Forms.Button
        Me.btnEmailConfig = New System.Windows.Forms.Button
        Me.Label32 = New System.Windows.Forms.Label
        Me.chkColumn = New System.Windows.Forms.CheckBox
        Me.chkExcelnew = New System.Windows.Forms.CheckBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.chkshowresign = New System.Windows.Forms.CheckBox
        Me.ChkHoliday = New System.Windows.Forms.CheckBox
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.XpGradientPanel1, System.Windows.Forms.Control).SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(130, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 20)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = "บรรทัดที่2"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(26, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 20)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = "บรรทัดที่1"
        '
        'RadioButton21
        '
        Me.RadioButton21.Location = New System.Drawing.Point(130, 344)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton21.TabIndex = 82
        Me.RadioButton21.Text = "Column20"
        Me.RadioButton21.Visible = False
        '
        'RadioButton22
        '
        Me.RadioButton22.Location = New System.Drawing.Point(130, 328)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton22.TabIndex = 81
        Me.RadioButton22.Text = "Column19"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.rdAdd)
        Me.GroupBox3.Controls.Add(Me.rdSys)
        Me.GroupBox3.Controls.Add(Me.ComboBox3)
        Me.GroupBox3.Controls.Add(Me.txtColumnNameE)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.txtColumnNameT)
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
        Me.GroupBox3.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(752, 460)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ตั้งค่ารายงาน"
        '
        'rdAdd
        '
        Me.rdAdd.Location = New System.Drawing.Point(299, 140)
        Me.rdAdd.Name = "rdAdd"
        Me.rdAdd.Size = New System.Drawing.Size(124, 25)
        Me.rdAdd.TabIndex = 34
        Me.rdAdd.Text = "รายการเพิ่มเติม"
        '
        'rdSys
        '
        Me.rdSys.Checked = True
        Me.rdSys.Location = New System.Drawing.Point(299, 124)
        Me.rdSys.Name = "rdSys"
        Me.rdSys.Size = New System.Drawing.Size(124, 20)
        Me.rdSys.TabIndex = 33
        Me.rdSys.TabStop = True
        Me.rdSys.Text = "รายการจากระบบ"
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
        'btnSettingTotal
        '
        Me.btnSettingTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSettingTotal.Location = New System.Drawing.Point(426, 125)
        Me.btnSettingTotal.Name = "btnSettingTotal"
        Me.btnSettingTotal.Size = New System.Drawing.Size(45, 42)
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
        Me.GroupBox1.Location = New System.Drawing.Point(498, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 381)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'RadioButton23
        '
        Me.RadioButton23.Location = New System.Drawing.Point(130, 312)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton23.TabIndex = 80
        Me.RadioButton23.Text = "Column18"
        '
        'RadioButton24
        '
        Me.RadioButton24.Location = New System.Drawing.Point(130, 296)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton24.TabIndex = 79
        Me.RadioButton24.Text = "Column17"
        '
        'RadioButton25
        '
        Me.RadioButton25.Location = New System.Drawing.Point(130, 280)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton25.TabIndex = 78
        Me.RadioButton25.Text = "Column16"
        '
        'RadioButton26
        '
        Me.RadioButton26.Location = New System.Drawing.Point(130, 264)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton26.TabIndex = 77
        Me.RadioButton26.Text = "Column15"
        '
        'RadioButton27
        '
        Me.RadioButton27.Location = New System.Drawing.Point(130, 248)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton27.TabIndex = 76
        Me.RadioButton27.Text = "Column14"
        '
        'RadioButton28
        '
        Me.RadioButton28.Location = New System.Drawing.Point(130, 232)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton28.TabIndex = 75
        Me.RadioButton28.Text = "Column13"
        '
        'RadioButton29
        '
        Me.RadioButton29.Location = New System.Drawing.Point(130, 216)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton29.TabIndex = 74
        Me.RadioButton29.Text = "Column12"
        '
        'RadioButton30
        '
        Me.RadioButton30.Location = New System.Drawing.Point(130, 200)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton30.TabIndex = 73
        Me.RadioButton30.Text = "Column11"
        '
        'RadioButton31
        '
        Me.RadioButton31.Location = New System.Drawing.Point(130, 184)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton31.TabIndex = 72
        Me.RadioButton31.Text = "Column10"
        '
        'RadioButton32
        '
        Me.RadioButton32.Location = New System.Drawing.Point(130, 168)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton32.TabIndex = 71
        Me.RadioButton32.Text = "Column9"
        '
        'RadioButton33
        '
        Me.RadioButton33.Location = New System.Drawing.Point(130, 152)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton33.TabIndex = 70
        Me.RadioButton33.Text = "Column8"
        '
        'RadioButton34
        '
        Me.RadioButton34.Location = New System.Drawing.Point(130, 136)
        Me.RadioButton34.Name = "RadioButton34"
        Me.RadioButton34.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton34.TabIndex = 69
        Me.RadioButton34.Text = "Column7"
        '
        'RadioButton35
        '
        Me.RadioButton35.Location = New System.Drawing.Point(130, 120)
        Me.RadioButton35.Name = "RadioButton35"
        Me.RadioButton35.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton35.TabIndex = 68
        Me.RadioButton35.Text = "Column6"
        '
        'RadioButton36
        '
        Me.RadioButton36.Location = New System.Drawing.Point(130, 104)
        Me.RadioButton36.Name = "RadioButton36"
        Me.RadioButton36.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton36.TabIndex = 67
        Me.RadioButton36.Text = "Column5"
        '
        'RadioButton37
        '
        Me.RadioButton37.Location = New System.Drawing.Point(130, 88)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton37.TabIndex = 66
        Me.RadioButton37.Text = "Column4"
        '
        'RadioButton38
        '
        Me.RadioButton38.Location = New System.Drawing.Point(130, 72)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton38.TabIndex = 65
        Me.RadioButton38.Text = "Column3"
        '
        'RadioButton39
        '
        Me.RadioButton39.Location = New System.Drawing.Point(130, 56)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton39.TabIndex = 64
        Me.RadioButton39.Text = "Column2"
        '
        'RadioButton40
        '
        Me.RadioButton40.Location = New System.Drawing.Point(130, 40)
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton40.Size = New System.Drawing.Size(104, 20)
        Me.RadioButton40.TabIndex = 63
        Me.RadioButton40.Text = "Column1"
        '
        'RadioButton20
        '
        Me.RadioButton20.Location = New System.Drawing.Point(26, 344)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton20.TabIndex = 19
        Me.RadioButton20.Text = "Column20"
        Me.RadioButton20.Visible = False
        '
        'RadioButton19
        '
        Me.RadioButton19.Location = New System.Drawing.Point(26, 328)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton19.TabIndex = 18
        Me.RadioButton19.Text = "Column19"
        '
        'RadioButton18
        '
        Me.RadioButton18.Location = New System.Drawing.Point(26, 312)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton18.TabIndex = 17
        Me.RadioButton18.Text = "Column18"
        '
        'RadioButton17
        '
        Me.RadioButton17.Location = New System.Drawing.Point(26, 296)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton17.TabIndex = 16
        Me.RadioButton17.Text = "Column17"
        '
        'RadioButton16
        '
        Me.RadioButton16.Location = New System.Drawing.Point(26, 280)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton16.TabIndex = 15
        Me.RadioButton16.Text = "Column16"
        '
        'RadioButton15
        '
        Me.RadioButton15.Location = New System.Drawing.Point(26, 264)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton15.TabIndex = 14
        Me.RadioButton15.Text = "Column15"
        '
        'RadioButton14
        '
        Me.RadioButton14.Location = New System.Drawing.Point(26, 248)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton14.TabIndex = 13
        Me.RadioButton14.Text = "Column14"
        '
        'RadioButton13
        '
        Me.RadioButton13.Location = New System.Drawing.Point(26, 232)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton13.TabIndex = 12
        Me.RadioButton13.Text = "Column13"
        '
        'RadioButton12
        '
        Me.RadioButton12.Location = New System.Drawing.Point(26, 216)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton12.TabIndex = 11
        Me.RadioButton12.Text = "Column12"
        '
        'RadioButton11
        '
        Me.RadioButton11.Location = New System.Drawing.Point(26, 200)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton11.TabIndex = 10
        Me.RadioButton11.Text = "Column11"
        '
        'RadioButton10
        '
        Me.RadioButton10.Location = New System.Drawing.Point(26, 184)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton10.TabIndex = 9
        Me.RadioButton10.Text = "Column10"
        '
        'RadioButton9
        '
        Me.RadioButton9.Location = New System.Drawing.Point(26, 168)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton9.TabIndex = 8
        Me.RadioButton9.Text = "Column9"
        '
        'RadioButton8
        '
        Me.RadioButton8.Location = New System.Drawing.Point(26, 152)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton8.TabIndex = 7
        Me.RadioButton8.Text = "Column8"
        '
        'RadioButton7
        '
        Me.RadioButton7.Location = New System.Drawing.Point(26, 136)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton7.TabIndex = 6
        Me.RadioButton7.Text = "Column7"
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(26, 120)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton6.TabIndex = 5
        Me.RadioButton6.Text = "Column6"
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(26, 104)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "Column5"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(26, 88)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Column4"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(26, 72)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Column3"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(26, 56)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Column2"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(26, 40)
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
        Me.GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX2.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout1
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(288, 174)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.Size = New System.Drawing.Size(192, 280)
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
        Me.GridEX1.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout2
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(8, 174)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(200, 280)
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
        'Button18
        '
        Me.Button18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button18.Location = New System.Drawing.Point(650, 496)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(64, 24)
        Me.Button18.TabIndex = 27
        Me.Button18.Text = "ปิด"
        '
        'GroupBox13
        '
        Me.GroupBox13.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox13.Controls.Add(Me.ccb2)
        Me.GroupBox13.Controls.Add(Me.ccb1)
        Me.GroupBox13.Controls.Add(Me.txtReportName)
        Me.GroupBox13.Controls.Add(Me.ccbSelect)
        Me.GroupBox13.Location = New System.Drawing.Point(80, 536)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(304, 61)
        Me.GroupBox13.TabIndex = 28
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "เลือกช่วงวันที่"
        '
        'ccb2
        '
        Me.ccb2.BindableValue = New Date(CType(2004, Short), CType(12, Short), CType(2, Short), 0, 0, 0, 0)
        Me.ccb2.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccb2.DropDownCalendar.Name = ""
        Me.ccb2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccb2.DropDownCalendar.TabIndex = 0
        Me.ccb2.Location = New System.Drawing.Point(160, 32)
        Me.ccb2.Name = "ccb2"
        Me.ccb2.Size = New System.Drawing.Size(128, 20)
        Me.ccb2.TabIndex = 1
        Me.ccb2.Value = New Date(CType(2004, Short), CType(12, Short), CType(2, Short), 0, 0, 0, 0)
        '
        'ccb1
        '
        Me.ccb1.BindableValue = New Date(CType(2004, Short), CType(12, Short), CType(2, Short), 0, 0, 0, 0)
        Me.ccb1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccb1.DropDownCalendar.Name = ""
        Me.ccb1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccb1.DropDownCalendar.TabIndex = 0
        Me.ccb1.Location = New System.Drawing.Point(16, 32)
        Me.ccb1.Name = "ccb1"
        Me.ccb1.Size = New System.Drawing.Size(128, 20)
        Me.ccb1.TabIndex = 0
        Me.ccb1.Value = New Date(CType(2004, Short), CType(12, Short), CType(2, Short), 0, 0, 0, 0)
        '
        'txtReportName
        '
        Me.txtReportName.Location = New System.Drawing.Point(-320, 32)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(536, 20)
        Me.txtReportName.TabIndex = 36
        '
        'ccbSelect
        '
        Me.ccbSelect.BindableValue = New Date(CType(2005, Short), CType(2, Short), CType(14, Short), 0, 0, 0, 0)
        Me.ccbSelect.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbSelect.DropDownCalendar.Name = ""
        Me.ccbSelect.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbSelect.DropDownCalendar.TabIndex = 0
        Me.ccbSelect.Location = New System.Drawing.Point(-40, 8)
        Me.ccbSelect.Name = "ccbSelect"
        Me.ccbSelect.Size = New System.Drawing.Size(136, 20)
        Me.ccbSelect.TabIndex = 422
        Me.ccbSelect.Value = New Date(CType(2005, Short), CType(2, Short), CType(14, Short), 0, 0, 0, 0)
        Me.ccbSelect.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.Label57)
        Me.GroupBox6.Controls.Add(Me.ccbYear)
        Me.GroupBox6.Location = New System.Drawing.Point(296, 536)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(304, 40)
        Me.GroupBox6.TabIndex = 37
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "เลือกช่วงวันที่"
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(16, 16)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(24, 16)
        Me.Label57.TabIndex = 32
        Me.Label57.Text = "ปี"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccbYear
        '
        Me.ccbYear.BindableValue = New Date(CType(2004, Short), CType(12, Short), CType(13, Short), 0, 0, 0, 0)
        Me.ccbYear.CustomFormat = "yyyy"
        Me.ccbYear.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccbYear.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbYear.DropDownCalendar.Name = ""
        Me.ccbYear.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbYear.DropDownCalendar.TabIndex = 0
        Me.ccbYear.Location = New System.Drawing.Point(40, 15)
        Me.ccbYear.Name = "ccbYear"
        Me.ccbYear.ShowDropDown = False
        Me.ccbYear.ShowUpDown = True
        Me.ccbYear.Size = New System.Drawing.Size(72, 20)
        Me.ccbYear.TabIndex = 31
        Me.ccbYear.Value = New Date(CType(2004, Short), CType(12, Short), CType(13, Short), 0, 0, 0, 0)
        '
        'Button17
        '
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button17.Location = New System.Drawing.Point(570, 496)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(72, 24)
        Me.Button17.TabIndex = 454
        Me.Button17.Text = "ภาพก่อนพิมพ์"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(232, 496)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(84, 24)
        Me.Button16.TabIndex = 468
        Me.Button16.Text = "Button16"
        Me.Button16.UseVisualStyleBackColor = True
        Me.Button16.Visible = False
        '
        'btnSendMail
        '
        Me.btnSendMail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSendMail.Location = New System.Drawing.Point(82, 494)
        Me.btnSendMail.Name = "btnSendMail"
        Me.btnSendMail.Size = New System.Drawing.Size(72, 24)
        Me.btnSendMail.TabIndex = 473
        Me.btnSendMail.Text = "ส่ง Mail"
        Me.btnSendMail.Visible = False
        '
        'btnEmailConfig
        '
        Me.btnEmailConfig.Location = New System.Drawing.Point(8, 495)
        Me.btnEmailConfig.Name = "btnEmailConfig"
        Me.btnEmailConfig.Size = New System.Drawing.Size(74, 23)
        Me.btnEmailConfig.TabIndex = 474
        Me.btnEmailConfig.Text = "ตั้งค่า E-Mail"
        Me.btnEmailConfig.UseVisualStyleBackColor = True
        Me.btnEmailConfig.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.Location = New System.Drawing.Point(7, 500)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(257, 13)
        Me.Label32.TabIndex = 478
        Me.Label32.Text = "การตั้งค่ารหัสรายการ : ค่าตำแหน่ง P1 , ค่าครองชีพ P2"
        Me.Label32.Visible = False
        '
        'chkColumn
        '
        Me.chkColumn.BackColor = System.Drawing.Color.Transparent
        Me.chkColumn.Location = New System.Drawing.Point(171, 481)
        Me.chkColumn.Name = "chkColumn"
        Me.chkColumn.Size = New System.Drawing.Size(160, 16)
        Me.chkColumn.TabIndex = 483
        Me.chkColumn.Text = "จำนวน column พิเศษ"
        Me.chkColumn.UseVisualStyleBackColor = False
        Me.chkColumn.Visible = False
        '
        'chkExcelnew
        '
        Me.chkExcelnew.BackColor = System.Drawing.Color.Transparent
        Me.chkExcelnew.Location = New System.Drawing.Point(343, 481)
        Me.chkExcelnew.Name = "chkExcelnew"
        Me.chkExcelnew.Size = New System.Drawing.Size(161, 19)
        Me.chkExcelnew.TabIndex = 487
        Me.chkExcelnew.Text = "ส่งออก Excel New version"
        Me.chkExcelnew.UseVisualStyleBackColor = False
        Me.chkExcelnew.Visible = False
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(336, 496)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(75, 25)
        Me.Button12.TabIndex = 5
        Me.Button12.Text = "Touch"
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button12.Visible = False
        '
        'chkshowresign
        '
        Me.chkshowresign.BackColor = System.Drawing.Color.Transparent
        Me.chkshowresign.Location = New System.Drawing.Point(14, 499)
        Me.chkshowresign.Name = "chkshowresign"
        Me.chkshowresign.Size = New System.Drawing.Size(210, 22)
        Me.chkshowresign.TabIndex = 485
        Me.chkshowresign.Text = "ไม่แสดงพนักงานลาออก"
        Me.chkshowresign.UseVisualStyleBackColor = False
        Me.chkshowresign.Visible = False
        '
        'ChkHoliday
        '
        Me.ChkHoliday.BackColor = System.Drawing.Color.Transparent
        Me.ChkHoliday.Location = New System.Drawing.Point(351, 479)
        Me.ChkHoliday.Name = "ChkHoliday"
        Me.ChkHoliday.Size = New System.Drawing.Size(161, 19)
        Me.ChkHoliday.TabIndex = 488
        Me.ChkHoliday.Text = "Excel รวมวันหยุดประเพณี"
        Me.ChkHoliday.UseVisualStyleBackColor = False
        Me.ChkHoliday.Visible = False
        '
        'Button11
        '
        Me.Button11.Enabled = False
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button11.Location = New System.Drawing.Point(490, 496)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(72, 24)
        Me.Button11.TabIndex = 449
        Me.Button11.Text = "ส่งออก Excel"
        '
        'Button10
        '
        Me.Button10.Enabled = False
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button10.Location = New System.Drawing.Point(410, 496)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(72, 24)
        Me.Button10.TabIndex = 438
        Me.Button10.Text = "ตั้งค่ารายงาน"
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel1.Controls.Add(Me.Button10)
        Me.XpGradientPanel1.Controls.Add(Me.Button11)
        Me.XpGradientPanel1.Controls.Add(Me.ChkHoliday)
        Me.XpGradientPanel1.Controls.Add(Me.chkshowresign)
        Me.XpGradientPanel1.Controls.Add(Me.Button12)
        Me.XpGradientPanel1.Controls.Add(Me.chkExcelnew)
        Me.XpGradientPanel1.Controls.Add(Me.chkColumn)
        Me.XpGradientPanel1.Controls.Add(Me.Label32)
        Me.XpGradientPanel1.Controls.Add(Me.btnEmailConfig)
        Me.XpGradientPanel1.Controls.Add(Me.btnSendMail)
        Me.XpGradientPanel1.Controls.Add(Me.Button16)
        Me.XpGradientPanel1.Controls.Add(Me.Button17)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox6)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox13)
        Me.XpGradientPanel1.Controls.Add(Me.Button18)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(776, 475)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 2
        '
        'frmConfigPayrollReport_AllCom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 475)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Name = "frmConfigPayrollReport_AllCom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ตั้งค่ารายงานรวมทุกบริษัท"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.XpGradientPanel1, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.XpGradientPanel1, System.Windows.Forms.Control).PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdSys As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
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
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents ccbSelect As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents ccbYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents btnSendMail As System.Windows.Forms.Button
    Friend WithEvents btnEmailConfig As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents chkColumn As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcelnew As System.Windows.Forms.CheckBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents chkshowresign As System.Windows.Forms.CheckBox
    Friend WithEvents ChkHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
End Class
