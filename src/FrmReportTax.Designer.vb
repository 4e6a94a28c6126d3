<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmReportTax))
        GridEXLayout3 = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout10 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.btnEmailConfig = New System.Windows.Forms.Button
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.btnCancelProcess = New System.Windows.Forms.Button
        Me.Label31 = New System.Windows.Forms.Label
        Me.btnStop = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.chkshowzoro = New System.Windows.Forms.CheckBox
        Me.btnSendMail = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtArea = New System.Windows.Forms.TextBox
        Me.ChkResign = New System.Windows.Forms.CheckBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.lblArea = New System.Windows.Forms.Label
        Me.btnDetail = New System.Windows.Forms.Button
        Me.chkna = New System.Windows.Forms.CheckBox
        Me.Btn20A = New System.Windows.Forms.Button
        Me.ChkCurrent = New System.Windows.Forms.CheckBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.calen1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.rbPaper = New System.Windows.Forms.RadioButton
        Me.rbForm = New System.Windows.Forms.RadioButton
        Me.RDLetter = New System.Windows.Forms.RadioButton
        Me.RDA4 = New System.Windows.Forms.RadioButton
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.rdoEng = New System.Windows.Forms.RadioButton
        Me.rdoThai = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtPosition = New System.Windows.Forms.TextBox
        Me.txtPayer = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ccbPay = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkNotzero20 = New System.Windows.Forms.CheckBox
        Me.ChkModify = New System.Windows.Forms.CheckBox
        Me.gbSSFYear = New System.Windows.Forms.GroupBox
        Me.chkTax1A = New System.Windows.Forms.CheckBox
        Me.txtComCode = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.chkYear = New System.Windows.Forms.CheckBox
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.TxtInc = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.CalendarCombo2 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.CalendarCombo1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.CheckBox19 = New System.Windows.Forms.CheckBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.chkNation = New System.Windows.Forms.CheckBox
        Me.chkThai = New System.Windows.Forms.CheckBox
        Me.chkTax = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Chkdiff = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkNo402 = New System.Windows.Forms.CheckBox
        Me.cmbBranchSSF = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.chkShowBranch = New System.Windows.Forms.CheckBox
        Me.chkTaxAll = New System.Windows.Forms.CheckBox
        Me.MultiColumnCombo1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccTax = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label23 = New System.Windows.Forms.Label
        Me.rdSSF = New System.Windows.Forms.RadioButton
        Me.chkNoZeroTax = New System.Windows.Forms.CheckBox
        Me.ChkNoZero = New System.Windows.Forms.CheckBox
        Me.chkMaxMin = New System.Windows.Forms.CheckBox
        Me.rb2 = New System.Windows.Forms.RadioButton
        Me.rb1 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.MccAllwSect = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.GBDetail = New System.Windows.Forms.GroupBox
        Me.chkSSF = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDetail4 = New System.Windows.Forms.TextBox
        Me.txtDetail3 = New System.Windows.Forms.TextBox
        Me.txtDetail2 = New System.Windows.Forms.TextBox
        Me.txtDetail1 = New System.Windows.Forms.TextBox
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar
        Me.chkIdentity = New System.Windows.Forms.CheckBox
        Me.chkOldReport = New System.Windows.Forms.CheckBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.cmbOrd = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdbTaxA = New System.Windows.Forms.RadioButton
        Me.rdbTaxX = New System.Windows.Forms.RadioButton
        Me.ccbSelect = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.cry1 = New AxCrystal.AxCrystalReport
        Me.gexLoanDetail = New Janus.Windows.GridEX.GridEX
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ccbYear = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.txtReportName = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.rdoTorE = New System.Windows.Forms.RadioButton
        Me.cknewp3 = New System.Windows.Forms.CheckBox
        Me.cknewp2 = New System.Windows.Forms.CheckBox
        Me.cknewp1 = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtPeriod = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.mccMonth2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.clcSend = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label21 = New System.Windows.Forms.Label
        Me.ccmPeriod = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.mccMonth1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.ccmYear1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label8 = New System.Windows.Forms.Label
        Me.ccmPeriod1 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.mccMonth = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.ccmYear = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.ck_Detail = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ccb2 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.ccb1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.mcc_GroupReport = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Button3 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Button7 = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.BtnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.lblNum = New System.Windows.Forms.Label
        Me.btnDel = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        XpGradientPanel1.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.gbSSFYear.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GBDetail.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gexLoanDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpGradientPanel1
        '
        XpGradientPanel1.Controls.Add(Me.btnEmailConfig)
        XpGradientPanel1.Controls.Add(Me.GroupBox14)
        XpGradientPanel1.Controls.Add(Me.chkshowzoro)
        XpGradientPanel1.Controls.Add(Me.btnSendMail)
        XpGradientPanel1.Controls.Add(Me.Button2)
        XpGradientPanel1.Controls.Add(Me.Button6)
        XpGradientPanel1.Controls.Add(Me.Button1)
        XpGradientPanel1.Controls.Add(Me.txtArea)
        XpGradientPanel1.Controls.Add(Me.ChkResign)
        XpGradientPanel1.Controls.Add(Me.Button8)
        XpGradientPanel1.Controls.Add(Me.lblArea)
        XpGradientPanel1.Controls.Add(Me.btnDetail)
        XpGradientPanel1.Controls.Add(Me.chkna)
        XpGradientPanel1.Controls.Add(Me.Btn20A)
        XpGradientPanel1.Controls.Add(Me.ChkCurrent)
        XpGradientPanel1.Controls.Add(Me.PictureBox1)
        XpGradientPanel1.Controls.Add(Me.GroupBox7)
        XpGradientPanel1.Controls.Add(Me.chkNotzero20)
        XpGradientPanel1.Controls.Add(Me.ChkModify)
        XpGradientPanel1.Controls.Add(Me.gbSSFYear)
        XpGradientPanel1.Controls.Add(Me.chkNation)
        XpGradientPanel1.Controls.Add(Me.chkThai)
        XpGradientPanel1.Controls.Add(Me.chkTax)
        XpGradientPanel1.Controls.Add(Me.Button5)
        XpGradientPanel1.Controls.Add(Me.Chkdiff)
        XpGradientPanel1.Controls.Add(Me.GroupBox8)
        XpGradientPanel1.Controls.Add(Me.GBDetail)
        XpGradientPanel1.Controls.Add(Me.XtraProgressBar1)
        XpGradientPanel1.Controls.Add(Me.chkIdentity)
        XpGradientPanel1.Controls.Add(Me.chkOldReport)
        XpGradientPanel1.Controls.Add(Me.GroupBox9)
        XpGradientPanel1.Controls.Add(Me.Button4)
        XpGradientPanel1.Controls.Add(Me.GroupBox1)
        XpGradientPanel1.Controls.Add(Me.ccbSelect)
        XpGradientPanel1.Controls.Add(Me.cry1)
        XpGradientPanel1.Controls.Add(Me.gexLoanDetail)
        XpGradientPanel1.Controls.Add(Me.GroupBox6)
        XpGradientPanel1.Controls.Add(Me.txtReportName)
        XpGradientPanel1.Controls.Add(Me.GroupBox5)
        XpGradientPanel1.Controls.Add(Me.cknewp3)
        XpGradientPanel1.Controls.Add(Me.cknewp2)
        XpGradientPanel1.Controls.Add(Me.cknewp1)
        XpGradientPanel1.Controls.Add(Me.GroupBox4)
        XpGradientPanel1.Controls.Add(Me.ck_Detail)
        XpGradientPanel1.Controls.Add(Me.GroupBox2)
        XpGradientPanel1.Controls.Add(Me.GroupBox3)
        XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        XpGradientPanel1.Name = "XpGradientPanel1"
        XpGradientPanel1.Size = New System.Drawing.Size(580, 448)
        XpGradientPanel1.StartColor = System.Drawing.Color.White
        XpGradientPanel1.TabIndex = 0
        '
        'btnEmailConfig
        '
        Me.btnEmailConfig.Location = New System.Drawing.Point(216, 422)
        Me.btnEmailConfig.Name = "btnEmailConfig"
        Me.btnEmailConfig.Size = New System.Drawing.Size(74, 23)
        Me.btnEmailConfig.TabIndex = 489
        Me.btnEmailConfig.Text = "ตั้งค่า E-Mail"
        Me.btnEmailConfig.UseVisualStyleBackColor = True
        Me.btnEmailConfig.Visible = False
        '
        'GroupBox14
        '
        Me.GroupBox14.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox14.Controls.Add(Me.Button9)
        Me.GroupBox14.Controls.Add(Me.btnCancelProcess)
        Me.GroupBox14.Controls.Add(Me.Label31)
        Me.GroupBox14.Controls.Add(Me.btnStop)
        Me.GroupBox14.Controls.Add(Me.ListBox1)
        Me.GroupBox14.ForeColor = System.Drawing.Color.Black
        Me.GroupBox14.Location = New System.Drawing.Point(69, 158)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(443, 232)
        Me.GroupBox14.TabIndex = 488
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Visible = False
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(394, 15)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(66, 26)
        Me.Button9.TabIndex = 3
        Me.Button9.Text = "ส่งMailต่อ"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Visible = False
        '
        'btnCancelProcess
        '
        Me.btnCancelProcess.Enabled = False
        Me.btnCancelProcess.Location = New System.Drawing.Point(334, 15)
        Me.btnCancelProcess.Name = "btnCancelProcess"
        Me.btnCancelProcess.Size = New System.Drawing.Size(55, 26)
        Me.btnCancelProcess.TabIndex = 1
        Me.btnCancelProcess.Text = "Cancel"
        Me.btnCancelProcess.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("BrowalliaUPC", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label31.Location = New System.Drawing.Point(19, 193)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(0, 25)
        Me.Label31.TabIndex = 2
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(269, 15)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(60, 26)
        Me.btnStop.TabIndex = 0
        Me.btnStop.Text = "Pause"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(16, 49)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(405, 134)
        Me.ListBox1.TabIndex = 1
        '
        'chkshowzoro
        '
        Me.chkshowzoro.BackColor = System.Drawing.Color.Transparent
        Me.chkshowzoro.Location = New System.Drawing.Point(401, 362)
        Me.chkshowzoro.Name = "chkshowzoro"
        Me.chkshowzoro.Size = New System.Drawing.Size(178, 24)
        Me.chkshowzoro.TabIndex = 487
        Me.chkshowzoro.Text = "แสดงพนักงานที่ไม่มียอดรายได้"
        Me.chkshowzoro.UseVisualStyleBackColor = False
        Me.chkshowzoro.Visible = False
        '
        'btnSendMail
        '
        Me.btnSendMail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSendMail.Location = New System.Drawing.Point(296, 422)
        Me.btnSendMail.Name = "btnSendMail"
        Me.btnSendMail.Size = New System.Drawing.Size(88, 24)
        Me.btnSendMail.TabIndex = 474
        Me.btnSendMail.Text = "PDF"
        Me.btnSendMail.Visible = False
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(483, 417)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "ปิด"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(404, 364)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 24)
        Me.Button6.TabIndex = 468
        Me.Button6.Text = "เลือกลายเซ็น"
        Me.Button6.Visible = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(395, 417)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "ภาพก่อนพิมพ์"
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(458, 392)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(100, 20)
        Me.txtArea.TabIndex = 482
        Me.txtArea.Visible = False
        '
        'ChkResign
        '
        Me.ChkResign.BackColor = System.Drawing.Color.Transparent
        Me.ChkResign.Location = New System.Drawing.Point(450, 402)
        Me.ChkResign.Name = "ChkResign"
        Me.ChkResign.Size = New System.Drawing.Size(128, 19)
        Me.ChkResign.TabIndex = 484
        Me.ChkResign.Text = "เฉพาะพนักงานลาออก"
        Me.ChkResign.UseVisualStyleBackColor = False
        Me.ChkResign.Visible = False
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Location = New System.Drawing.Point(85, 382)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(72, 24)
        Me.Button8.TabIndex = 483
        Me.Button8.Text = "Update กท20"
        Me.Button8.Visible = False
        '
        'lblArea
        '
        Me.lblArea.AutoSize = True
        Me.lblArea.BackColor = System.Drawing.Color.Transparent
        Me.lblArea.Location = New System.Drawing.Point(391, 395)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(30, 13)
        Me.lblArea.TabIndex = 481
        Me.lblArea.Text = "พื้นที่"
        Me.lblArea.Visible = False
        '
        'btnDetail
        '
        Me.btnDetail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDetail.Location = New System.Drawing.Point(487, 364)
        Me.btnDetail.Name = "btnDetail"
        Me.btnDetail.Size = New System.Drawing.Size(80, 24)
        Me.btnDetail.TabIndex = 480
        Me.btnDetail.Text = "เพิ่มรายละเอียด"
        Me.btnDetail.Visible = False
        '
        'chkna
        '
        Me.chkna.BackColor = System.Drawing.Color.Transparent
        Me.chkna.Location = New System.Drawing.Point(13, 415)
        Me.chkna.Name = "chkna"
        Me.chkna.Size = New System.Drawing.Size(186, 24)
        Me.chkna.TabIndex = 474
        Me.chkna.Text = "สำหรับต่างชาติใช้เลขที่ผู้เสียภาษี"
        Me.chkna.UseVisualStyleBackColor = False
        Me.chkna.Visible = False
        '
        'Btn20A
        '
        Me.Btn20A.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn20A.Location = New System.Drawing.Point(7, 406)
        Me.Btn20A.Name = "Btn20A"
        Me.Btn20A.Size = New System.Drawing.Size(81, 40)
        Me.Btn20A.TabIndex = 473
        Me.Btn20A.Text = "เลือกพนักงานเพื่อออก กท20ก"
        Me.Btn20A.Visible = False
        '
        'ChkCurrent
        '
        Me.ChkCurrent.BackColor = System.Drawing.Color.Transparent
        Me.ChkCurrent.Location = New System.Drawing.Point(450, 385)
        Me.ChkCurrent.Name = "ChkCurrent"
        Me.ChkCurrent.Size = New System.Drawing.Size(128, 19)
        Me.ChkCurrent.TabIndex = 471
        Me.ChkCurrent.Text = "เฉพาะพนักงานปัจุบัน"
        Me.ChkCurrent.UseVisualStyleBackColor = False
        Me.ChkCurrent.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(285, 364)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(118, 23)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 467
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.calen1)
        Me.GroupBox7.Controls.Add(Me.GroupBox12)
        Me.GroupBox7.Controls.Add(Me.RDLetter)
        Me.GroupBox7.Controls.Add(Me.RDA4)
        Me.GroupBox7.Controls.Add(Me.GroupBox11)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.txtPosition)
        Me.GroupBox7.Controls.Add(Me.txtPayer)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.ccbPay)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Location = New System.Drawing.Point(347, 210)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(220, 152)
        Me.GroupBox7.TabIndex = 443
        Me.GroupBox7.TabStop = False
        '
        'calen1
        '
        Me.calen1.BindableValue = New Date(2005, 7, 6, 0, 0, 0, 0)
        Me.calen1.CustomFormat = "dd/MMM/yyyy"
        Me.calen1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'calen1.DropDownCalendar
        '
        Me.calen1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.calen1.DropDownCalendar.Name = ""
        Me.calen1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.calen1.DropDownCalendar.TabIndex = 0
        Me.calen1.Location = New System.Drawing.Point(80, 75)
        Me.calen1.Name = "calen1"
        Me.calen1.Nullable = True
        Me.calen1.ShowNullButton = True
        Me.calen1.Size = New System.Drawing.Size(134, 20)
        Me.calen1.TabIndex = 448
        Me.calen1.Value = New Date(2005, 7, 6, 0, 0, 0, 0)
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.rbPaper)
        Me.GroupBox12.Controls.Add(Me.rbForm)
        Me.GroupBox12.Location = New System.Drawing.Point(7, 90)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(207, 24)
        Me.GroupBox12.TabIndex = 454
        Me.GroupBox12.TabStop = False
        '
        'rbPaper
        '
        Me.rbPaper.Checked = True
        Me.rbPaper.Location = New System.Drawing.Point(9, 3)
        Me.rbPaper.Name = "rbPaper"
        Me.rbPaper.Size = New System.Drawing.Size(96, 24)
        Me.rbPaper.TabIndex = 451
        Me.rbPaper.TabStop = True
        Me.rbPaper.Text = "กระดาษเปล่า"
        '
        'rbForm
        '
        Me.rbForm.Location = New System.Drawing.Point(129, 3)
        Me.rbForm.Name = "rbForm"
        Me.rbForm.Size = New System.Drawing.Size(68, 24)
        Me.rbForm.TabIndex = 452
        Me.rbForm.Text = "ลงฟอร์ม"
        '
        'RDLetter
        '
        Me.RDLetter.Location = New System.Drawing.Point(63, 113)
        Me.RDLetter.Name = "RDLetter"
        Me.RDLetter.Size = New System.Drawing.Size(72, 16)
        Me.RDLetter.TabIndex = 2
        Me.RDLetter.Text = "Letter"
        '
        'RDA4
        '
        Me.RDA4.Checked = True
        Me.RDA4.Location = New System.Drawing.Point(21, 113)
        Me.RDA4.Name = "RDA4"
        Me.RDA4.Size = New System.Drawing.Size(72, 16)
        Me.RDA4.TabIndex = 2
        Me.RDA4.TabStop = True
        Me.RDA4.Text = "A4"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox11.Controls.Add(Me.rdoEng)
        Me.GroupBox11.Controls.Add(Me.rdoThai)
        Me.GroupBox11.Location = New System.Drawing.Point(7, 122)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(206, 26)
        Me.GroupBox11.TabIndex = 453
        Me.GroupBox11.TabStop = False
        '
        'rdoEng
        '
        Me.rdoEng.Location = New System.Drawing.Point(117, 8)
        Me.rdoEng.Name = "rdoEng"
        Me.rdoEng.Size = New System.Drawing.Size(72, 16)
        Me.rdoEng.TabIndex = 1
        Me.rdoEng.Text = "อังกฤษ"
        '
        'rdoThai
        '
        Me.rdoThai.Checked = True
        Me.rdoThai.Location = New System.Drawing.Point(13, 8)
        Me.rdoThai.Name = "rdoThai"
        Me.rdoThai.Size = New System.Drawing.Size(72, 16)
        Me.rdoThai.TabIndex = 0
        Me.rdoThai.TabStop = True
        Me.rdoThai.Text = "ไทย"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(8, 78)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 13)
        Me.Label11.TabIndex = 447
        Me.Label11.Text = "วันที่ยื่น"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(8, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 446
        Me.Label10.Text = "ตำแหน่ง"
        '
        'txtPosition
        '
        Me.txtPosition.Location = New System.Drawing.Point(80, 53)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(134, 20)
        Me.txtPosition.TabIndex = 445
        '
        'txtPayer
        '
        Me.txtPayer.Location = New System.Drawing.Point(80, 31)
        Me.txtPayer.Name = "txtPayer"
        Me.txtPayer.Size = New System.Drawing.Size(134, 20)
        Me.txtPayer.TabIndex = 444
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(8, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 443
        Me.Label3.Text = "ผู้จ่ายเงิน"
        '
        'ccbPay
        '
        Me.ccbPay.BindableValue = New Date(2005, 7, 6, 0, 0, 0, 0)
        Me.ccbPay.CustomFormat = "dd/MMM/yyyy"
        Me.ccbPay.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'ccbPay.DropDownCalendar
        '
        Me.ccbPay.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbPay.DropDownCalendar.Name = ""
        Me.ccbPay.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbPay.DropDownCalendar.TabIndex = 0
        Me.ccbPay.Location = New System.Drawing.Point(80, 10)
        Me.ccbPay.Name = "ccbPay"
        Me.ccbPay.Nullable = True
        Me.ccbPay.ShowNullButton = True
        Me.ccbPay.Size = New System.Drawing.Size(134, 20)
        Me.ccbPay.TabIndex = 450
        Me.ccbPay.Value = New Date(2005, 7, 6, 0, 0, 0, 0)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(8, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 13)
        Me.Label12.TabIndex = 449
        Me.Label12.Text = "วันที่จ่าย"
        '
        'chkNotzero20
        '
        Me.chkNotzero20.BackColor = System.Drawing.Color.Transparent
        Me.chkNotzero20.Location = New System.Drawing.Point(104, 432)
        Me.chkNotzero20.Name = "chkNotzero20"
        Me.chkNotzero20.Size = New System.Drawing.Size(144, 16)
        Me.chkNotzero20.TabIndex = 458
        Me.chkNotzero20.Text = "แสดงเฉพาะที่มียอดเงิน"
        Me.chkNotzero20.UseVisualStyleBackColor = False
        Me.chkNotzero20.Visible = False
        '
        'ChkModify
        '
        Me.ChkModify.BackColor = System.Drawing.Color.Transparent
        Me.ChkModify.Location = New System.Drawing.Point(395, 385)
        Me.ChkModify.Name = "ChkModify"
        Me.ChkModify.Size = New System.Drawing.Size(169, 24)
        Me.ChkModify.TabIndex = 457
        Me.ChkModify.Text = "Modify"
        Me.ChkModify.UseVisualStyleBackColor = False
        Me.ChkModify.Visible = False
        '
        'gbSSFYear
        '
        Me.gbSSFYear.BackColor = System.Drawing.Color.Transparent
        Me.gbSSFYear.Controls.Add(Me.chkTax1A)
        Me.gbSSFYear.Controls.Add(Me.txtComCode)
        Me.gbSSFYear.Controls.Add(Me.Label20)
        Me.gbSSFYear.Controls.Add(Me.chkYear)
        Me.gbSSFYear.Controls.Add(Me.txtRate)
        Me.gbSSFYear.Controls.Add(Me.TxtInc)
        Me.gbSSFYear.Controls.Add(Me.Label18)
        Me.gbSSFYear.Controls.Add(Me.Label19)
        Me.gbSSFYear.Controls.Add(Me.GroupBox10)
        Me.gbSSFYear.Location = New System.Drawing.Point(8, 165)
        Me.gbSSFYear.Name = "gbSSFYear"
        Me.gbSSFYear.Size = New System.Drawing.Size(560, 48)
        Me.gbSSFYear.TabIndex = 451
        Me.gbSSFYear.TabStop = False
        Me.gbSSFYear.Text = "รายงาน กท.20 ก."
        Me.gbSSFYear.Visible = False
        '
        'chkTax1A
        '
        Me.chkTax1A.Location = New System.Drawing.Point(446, 20)
        Me.chkTax1A.Name = "chkTax1A"
        Me.chkTax1A.Size = New System.Drawing.Size(114, 19)
        Me.chkTax1A.TabIndex = 7
        Me.chkTax1A.Text = "ไม่แสดงภงด. 1ก."
        '
        'txtComCode
        '
        Me.txtComCode.Location = New System.Drawing.Point(384, 16)
        Me.txtComCode.Name = "txtComCode"
        Me.txtComCode.Size = New System.Drawing.Size(56, 20)
        Me.txtComCode.TabIndex = 6
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(320, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(75, 16)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "รหัสกิจการ"
        '
        'chkYear
        '
        Me.chkYear.Location = New System.Drawing.Point(464, 24)
        Me.chkYear.Name = "chkYear"
        Me.chkYear.Size = New System.Drawing.Size(120, 16)
        Me.chkYear.TabIndex = 4
        Me.chkYear.Text = "กท.20 ทั้งปี"
        Me.chkYear.Visible = False
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(272, 16)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(40, 20)
        Me.txtRate.TabIndex = 3
        '
        'TxtInc
        '
        Me.TxtInc.Location = New System.Drawing.Point(104, 16)
        Me.TxtInc.Name = "TxtInc"
        Me.TxtInc.Size = New System.Drawing.Size(64, 20)
        Me.TxtInc.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(176, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 16)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "อัตราสมทบ ร้อยละ"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "จำนวนเงินได้ไม่เกิน "
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox10.Controls.Add(Me.CalendarCombo2)
        Me.GroupBox10.Controls.Add(Me.RadioButton3)
        Me.GroupBox10.Controls.Add(Me.RadioButton5)
        Me.GroupBox10.Controls.Add(Me.RadioButton4)
        Me.GroupBox10.Controls.Add(Me.CalendarCombo1)
        Me.GroupBox10.Controls.Add(Me.CheckBox19)
        Me.GroupBox10.Controls.Add(Me.Label22)
        Me.GroupBox10.Location = New System.Drawing.Point(283, 9)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(309, 61)
        Me.GroupBox10.TabIndex = 466
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "แสดงเฉพาะคนลาออกเท่านั้น"
        Me.GroupBox10.Visible = False
        '
        'CalendarCombo2
        '
        Me.CalendarCombo2.BindableValue = New Date(2004, 8, 19, 0, 0, 0, 0)
        '
        'CalendarCombo2.DropDownCalendar
        '
        Me.CalendarCombo2.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.CalendarCombo2.DropDownCalendar.Name = ""
        Me.CalendarCombo2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo2.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo2.Location = New System.Drawing.Point(82, 16)
        Me.CalendarCombo2.Name = "CalendarCombo2"
        Me.CalendarCombo2.Size = New System.Drawing.Size(101, 20)
        Me.CalendarCombo2.TabIndex = 459
        Me.CalendarCombo2.Value = New Date(2004, 8, 19, 0, 0, 0, 0)
        '
        'RadioButton3
        '
        Me.RadioButton3.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton3.Location = New System.Drawing.Point(191, 38)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(114, 24)
        Me.RadioButton3.TabIndex = 462
        Me.RadioButton3.Text = "ปรับปรุงข้อมูลแล้ว"
        Me.RadioButton3.UseVisualStyleBackColor = False
        '
        'RadioButton5
        '
        Me.RadioButton5.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton5.Checked = True
        Me.RadioButton5.Location = New System.Drawing.Point(11, 37)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(64, 24)
        Me.RadioButton5.TabIndex = 464
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "ทั้งหมด"
        Me.RadioButton5.UseVisualStyleBackColor = False
        '
        'RadioButton4
        '
        Me.RadioButton4.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton4.Location = New System.Drawing.Point(76, 38)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(128, 24)
        Me.RadioButton4.TabIndex = 463
        Me.RadioButton4.Text = "ยังไม่ปรับปรุงข้อมูล"
        Me.RadioButton4.UseVisualStyleBackColor = False
        '
        'CalendarCombo1
        '
        Me.CalendarCombo1.BindableValue = New Date(2004, 8, 19, 0, 0, 0, 0)
        '
        'CalendarCombo1.DropDownCalendar
        '
        Me.CalendarCombo1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.CalendarCombo1.DropDownCalendar.Name = ""
        Me.CalendarCombo1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo1.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo1.Location = New System.Drawing.Point(201, 16)
        Me.CalendarCombo1.Name = "CalendarCombo1"
        Me.CalendarCombo1.Size = New System.Drawing.Size(102, 20)
        Me.CalendarCombo1.TabIndex = 460
        Me.CalendarCombo1.Value = New Date(2004, 8, 19, 0, 0, 0, 0)
        '
        'CheckBox19
        '
        Me.CheckBox19.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox19.Location = New System.Drawing.Point(10, 13)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(77, 30)
        Me.CheckBox19.TabIndex = 461
        Me.CheckBox19.Text = "วันที่ลาออก"
        Me.CheckBox19.UseVisualStyleBackColor = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(183, 20)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(19, 13)
        Me.Label22.TabIndex = 465
        Me.Label22.Text = "ถึง"
        Me.Label22.Visible = False
        '
        'chkNation
        '
        Me.chkNation.BackColor = System.Drawing.Color.Transparent
        Me.chkNation.Location = New System.Drawing.Point(184, 365)
        Me.chkNation.Name = "chkNation"
        Me.chkNation.Size = New System.Drawing.Size(72, 16)
        Me.chkNation.TabIndex = 456
        Me.chkNation.Text = "ต่างชาติ"
        Me.chkNation.UseVisualStyleBackColor = False
        '
        'chkThai
        '
        Me.chkThai.BackColor = System.Drawing.Color.Transparent
        Me.chkThai.Location = New System.Drawing.Point(104, 365)
        Me.chkThai.Name = "chkThai"
        Me.chkThai.Size = New System.Drawing.Size(72, 16)
        Me.chkThai.TabIndex = 455
        Me.chkThai.Text = "คนไทย"
        Me.chkThai.UseVisualStyleBackColor = False
        '
        'chkTax
        '
        Me.chkTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTax.Location = New System.Drawing.Point(11, 356)
        Me.chkTax.Name = "chkTax"
        Me.chkTax.Size = New System.Drawing.Size(72, 24)
        Me.chkTax.TabIndex = 447
        Me.chkTax.Text = "Update Tax"
        '
        'Button5
        '
        Me.Button5.Enabled = False
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(304, 417)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 24)
        Me.Button5.TabIndex = 454
        Me.Button5.Text = "Export Excel"
        Me.Button5.Visible = False
        '
        'Chkdiff
        '
        Me.Chkdiff.BackColor = System.Drawing.Color.Transparent
        Me.Chkdiff.Location = New System.Drawing.Point(104, 384)
        Me.Chkdiff.Name = "Chkdiff"
        Me.Chkdiff.Size = New System.Drawing.Size(200, 16)
        Me.Chkdiff.TabIndex = 453
        Me.Chkdiff.Text = "เฉพาะรายการที่มีการจ่ายภาษีเพิ่มเติม/คืน"
        Me.Chkdiff.UseVisualStyleBackColor = False
        Me.Chkdiff.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.chkNo402)
        Me.GroupBox8.Controls.Add(Me.cmbBranchSSF)
        Me.GroupBox8.Controls.Add(Me.chkShowBranch)
        Me.GroupBox8.Controls.Add(Me.chkTaxAll)
        Me.GroupBox8.Controls.Add(Me.MultiColumnCombo1)
        Me.GroupBox8.Controls.Add(Me.mccTax)
        Me.GroupBox8.Controls.Add(Me.Label23)
        Me.GroupBox8.Controls.Add(Me.rdSSF)
        Me.GroupBox8.Controls.Add(Me.chkNoZeroTax)
        Me.GroupBox8.Controls.Add(Me.ChkNoZero)
        Me.GroupBox8.Controls.Add(Me.chkMaxMin)
        Me.GroupBox8.Controls.Add(Me.rb2)
        Me.GroupBox8.Controls.Add(Me.rb1)
        Me.GroupBox8.Controls.Add(Me.Label1)
        Me.GroupBox8.Controls.Add(Me.MccAllwSect)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 210)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(232, 144)
        Me.GroupBox8.TabIndex = 444
        Me.GroupBox8.TabStop = False
        '
        'chkNo402
        '
        Me.chkNo402.Location = New System.Drawing.Point(156, 99)
        Me.chkNo402.Name = "chkNo402"
        Me.chkNo402.Size = New System.Drawing.Size(71, 47)
        Me.chkNo402.TabIndex = 460
        Me.chkNo402.Text = "ไม่แสดงข้อมูล 40(2)"
        Me.chkNo402.UseVisualStyleBackColor = True
        Me.chkNo402.Visible = False
        '
        'cmbBranchSSF
        '
        Me.cmbBranchSSF.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchSSF.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.cmbBranchSSF.DesignTimeLayout = GridEXLayout2
        Me.cmbBranchSSF.DisplayMember = "BranchSSFID"
        Me.cmbBranchSSF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchSSF.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmbBranchSSF.Location = New System.Drawing.Point(8, 32)
        Me.cmbBranchSSF.Name = "cmbBranchSSF"
        Me.cmbBranchSSF.Size = New System.Drawing.Size(144, 20)
        Me.cmbBranchSSF.TabIndex = 448
        Me.cmbBranchSSF.ValueMember = "BranchSSFID"
        Me.cmbBranchSSF.Visible = False
        '
        'chkShowBranch
        '
        Me.chkShowBranch.BackColor = System.Drawing.Color.Transparent
        Me.chkShowBranch.Location = New System.Drawing.Point(144, 49)
        Me.chkShowBranch.Name = "chkShowBranch"
        Me.chkShowBranch.Size = New System.Drawing.Size(83, 31)
        Me.chkShowBranch.TabIndex = 459
        Me.chkShowBranch.Text = "แสดงยอดรวมทุกสาขา"
        Me.chkShowBranch.UseVisualStyleBackColor = False
        Me.chkShowBranch.Visible = False
        '
        'chkTaxAll
        '
        Me.chkTaxAll.Location = New System.Drawing.Point(158, 14)
        Me.chkTaxAll.Name = "chkTaxAll"
        Me.chkTaxAll.Size = New System.Drawing.Size(71, 47)
        Me.chkTaxAll.TabIndex = 454
        Me.chkTaxAll.Text = "เฉพาะมาตรา 40(2)"
        Me.chkTaxAll.UseVisualStyleBackColor = True
        '
        'MultiColumnCombo1
        '
        Me.MultiColumnCombo1.BackColor = System.Drawing.SystemColors.Window
        Me.MultiColumnCombo1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.MultiColumnCombo1.DesignTimeLayout = GridEXLayout3
        Me.MultiColumnCombo1.DisplayMember = "BranchTaxaddID"
        Me.MultiColumnCombo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MultiColumnCombo1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.MultiColumnCombo1.Location = New System.Drawing.Point(8, 87)
        Me.MultiColumnCombo1.Name = "MultiColumnCombo1"
        Me.MultiColumnCombo1.Size = New System.Drawing.Size(146, 20)
        Me.MultiColumnCombo1.TabIndex = 458
        Me.MultiColumnCombo1.ValueMember = "BranchTaxaddID"
        Me.MultiColumnCombo1.Visible = False
        '
        'mccTax
        '
        Me.mccTax.BackColor = System.Drawing.SystemColors.Window
        Me.mccTax.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.mccTax.DesignTimeLayout = GridEXLayout4
        Me.mccTax.DisplayMember = "BranchTaxID"
        Me.mccTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccTax.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mccTax.Location = New System.Drawing.Point(8, 87)
        Me.mccTax.Name = "mccTax"
        Me.mccTax.Size = New System.Drawing.Size(144, 20)
        Me.mccTax.TabIndex = 457
        Me.mccTax.ValueMember = "BranchTaxID"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Enabled = False
        Me.Label23.Location = New System.Drawing.Point(8, 72)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(112, 16)
        Me.Label23.TabIndex = 456
        Me.Label23.Text = "สาขาสรรพากร"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdSSF
        '
        Me.rdSSF.BackColor = System.Drawing.Color.Transparent
        Me.rdSSF.Location = New System.Drawing.Point(8, 75)
        Me.rdSSF.Name = "rdSSF"
        Me.rdSSF.Size = New System.Drawing.Size(160, 16)
        Me.rdSSF.TabIndex = 453
        Me.rdSSF.Text = "ใบสรุปรายการแสดงเงินสมทบ"
        Me.rdSSF.UseVisualStyleBackColor = False
        Me.rdSSF.Visible = False
        '
        'chkNoZeroTax
        '
        Me.chkNoZeroTax.Location = New System.Drawing.Point(24, 127)
        Me.chkNoZeroTax.Name = "chkNoZeroTax"
        Me.chkNoZeroTax.Size = New System.Drawing.Size(152, 16)
        Me.chkNoZeroTax.TabIndex = 452
        Me.chkNoZeroTax.Text = "แสดงเฉพาะที่มียอดภาษี"
        '
        'ChkNoZero
        '
        Me.ChkNoZero.Location = New System.Drawing.Point(24, 111)
        Me.ChkNoZero.Name = "ChkNoZero"
        Me.ChkNoZero.Size = New System.Drawing.Size(144, 16)
        Me.ChkNoZero.TabIndex = 447
        Me.ChkNoZero.Text = "แสดงเฉพาะที่มียอดเงิน"
        '
        'chkMaxMin
        '
        Me.chkMaxMin.Location = New System.Drawing.Point(24, 95)
        Me.chkMaxMin.Name = "chkMaxMin"
        Me.chkMaxMin.Size = New System.Drawing.Size(192, 16)
        Me.chkMaxMin.TabIndex = 446
        Me.chkMaxMin.Text = "แสดงยอดรายได้ตามสูงสุดต่ำสุด"
        Me.chkMaxMin.Visible = False
        '
        'rb2
        '
        Me.rb2.BackColor = System.Drawing.Color.Transparent
        Me.rb2.Checked = True
        Me.rb2.Location = New System.Drawing.Point(79, 57)
        Me.rb2.Name = "rb2"
        Me.rb2.Size = New System.Drawing.Size(96, 16)
        Me.rb2.TabIndex = 445
        Me.rb2.TabStop = True
        Me.rb2.Text = "ใบแนบ"
        Me.rb2.UseVisualStyleBackColor = False
        '
        'rb1
        '
        Me.rb1.BackColor = System.Drawing.Color.Transparent
        Me.rb1.Location = New System.Drawing.Point(8, 57)
        Me.rb1.Name = "rb1"
        Me.rb1.Size = New System.Drawing.Size(96, 16)
        Me.rb1.TabIndex = 444
        Me.rb1.Text = "ใบปะหน้า"
        Me.rb1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Enabled = False
        Me.Label1.Location = New System.Drawing.Point(8, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 443
        Me.Label1.Text = "มาตรา (สำหรับ ภงด.)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MccAllwSect
        '
        Me.MccAllwSect.BackColor = System.Drawing.SystemColors.Window
        Me.MccAllwSect.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.MccAllwSect.DesignTimeLayout = GridEXLayout5
        Me.MccAllwSect.DisplayMember = "ASName"
        Me.MccAllwSect.Enabled = False
        Me.MccAllwSect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccAllwSect.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.MccAllwSect.Location = New System.Drawing.Point(8, 33)
        Me.MccAllwSect.Name = "MccAllwSect"
        Me.MccAllwSect.Size = New System.Drawing.Size(144, 20)
        Me.MccAllwSect.TabIndex = 442
        Me.MccAllwSect.ValueMember = "IDAllwSect"
        '
        'GBDetail
        '
        Me.GBDetail.BackColor = System.Drawing.Color.Transparent
        Me.GBDetail.Controls.Add(Me.chkSSF)
        Me.GBDetail.Controls.Add(Me.Label17)
        Me.GBDetail.Controls.Add(Me.Label16)
        Me.GBDetail.Controls.Add(Me.Label15)
        Me.GBDetail.Controls.Add(Me.Label14)
        Me.GBDetail.Controls.Add(Me.txtDetail4)
        Me.GBDetail.Controls.Add(Me.txtDetail3)
        Me.GBDetail.Controls.Add(Me.txtDetail2)
        Me.GBDetail.Controls.Add(Me.txtDetail1)
        Me.GBDetail.Location = New System.Drawing.Point(239, 210)
        Me.GBDetail.Name = "GBDetail"
        Me.GBDetail.Size = New System.Drawing.Size(106, 152)
        Me.GBDetail.TabIndex = 451
        Me.GBDetail.TabStop = False
        Me.GBDetail.Text = "ชื่อรายการ"
        Me.GBDetail.Visible = False
        '
        'chkSSF
        '
        Me.chkSSF.Location = New System.Drawing.Point(12, 115)
        Me.chkSSF.Name = "chkSSF"
        Me.chkSSF.Size = New System.Drawing.Size(94, 41)
        Me.chkSSF.TabIndex = 460
        Me.chkSSF.Text = "เฉพาะที่มียอดประกันสังคม"
        Me.chkSSF.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 97)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 13)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "4."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(4, 73)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(16, 13)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "3."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(4, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "2."
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 26)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "1."
        '
        'txtDetail4
        '
        Me.txtDetail4.Location = New System.Drawing.Point(20, 94)
        Me.txtDetail4.Name = "txtDetail4"
        Me.txtDetail4.Size = New System.Drawing.Size(80, 20)
        Me.txtDetail4.TabIndex = 3
        '
        'txtDetail3
        '
        Me.txtDetail3.Location = New System.Drawing.Point(20, 70)
        Me.txtDetail3.Name = "txtDetail3"
        Me.txtDetail3.Size = New System.Drawing.Size(80, 20)
        Me.txtDetail3.TabIndex = 2
        '
        'txtDetail2
        '
        Me.txtDetail2.Location = New System.Drawing.Point(20, 46)
        Me.txtDetail2.Name = "txtDetail2"
        Me.txtDetail2.Size = New System.Drawing.Size(80, 20)
        Me.txtDetail2.TabIndex = 1
        '
        'txtDetail1
        '
        Me.txtDetail1.Location = New System.Drawing.Point(20, 22)
        Me.txtDetail1.Name = "txtDetail1"
        Me.txtDetail1.Size = New System.Drawing.Size(80, 20)
        Me.txtDetail1.TabIndex = 0
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.Location = New System.Drawing.Point(32, 112)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(496, 32)
        Me.XtraProgressBar1.TabIndex = 446
        Me.XtraProgressBar1.Visible = False
        '
        'chkIdentity
        '
        Me.chkIdentity.BackColor = System.Drawing.Color.Transparent
        Me.chkIdentity.Location = New System.Drawing.Point(104, 417)
        Me.chkIdentity.Name = "chkIdentity"
        Me.chkIdentity.Size = New System.Drawing.Size(200, 16)
        Me.chkIdentity.TabIndex = 452
        Me.chkIdentity.Text = "จัดกลุ่มข้อมูลตามเลขที่บัตรประชาชน"
        Me.chkIdentity.UseVisualStyleBackColor = False
        Me.chkIdentity.Visible = False
        '
        'chkOldReport
        '
        Me.chkOldReport.BackColor = System.Drawing.Color.Transparent
        Me.chkOldReport.Location = New System.Drawing.Point(104, 400)
        Me.chkOldReport.Name = "chkOldReport"
        Me.chkOldReport.Size = New System.Drawing.Size(168, 16)
        Me.chkOldReport.TabIndex = 450
        Me.chkOldReport.Text = "สำหรับภงด. แยกรายการได้"
        Me.chkOldReport.UseVisualStyleBackColor = False
        Me.chkOldReport.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.Controls.Add(Me.cmbOrd)
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(560, 48)
        Me.GroupBox9.TabIndex = 448
        Me.GroupBox9.TabStop = False
        '
        'cmbOrd
        '
        Me.cmbOrd.Location = New System.Drawing.Point(104, 16)
        Me.cmbOrd.Name = "cmbOrd"
        Me.cmbOrd.Size = New System.Drawing.Size(400, 21)
        Me.cmbOrd.TabIndex = 451
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 450
        Me.Label13.Text = "การเรียงลำดับ"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(11, 381)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(72, 24)
        Me.Button4.TabIndex = 445
        Me.Button4.Text = "Update SSF"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.rdbTaxA)
        Me.GroupBox1.Controls.Add(Me.rdbTaxX)
        Me.GroupBox1.Location = New System.Drawing.Point(136, 447)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 72)
        Me.GroupBox1.TabIndex = 437
        Me.GroupBox1.TabStop = False
        '
        'rdbTaxA
        '
        Me.rdbTaxA.Location = New System.Drawing.Point(16, 48)
        Me.rdbTaxA.Name = "rdbTaxA"
        Me.rdbTaxA.Size = New System.Drawing.Size(120, 16)
        Me.rdbTaxA.TabIndex = 1
        Me.rdbTaxA.Text = "ใบคำนวณภาษีเฉลี่ย"
        '
        'rdbTaxX
        '
        Me.rdbTaxX.Checked = True
        Me.rdbTaxX.Location = New System.Drawing.Point(16, 24)
        Me.rdbTaxX.Name = "rdbTaxX"
        Me.rdbTaxX.Size = New System.Drawing.Size(168, 16)
        Me.rdbTaxX.TabIndex = 0
        Me.rdbTaxX.TabStop = True
        Me.rdbTaxX.Text = "ใบคำนวณภาษีแบบหัก ณ ที่จ่าย"
        '
        'ccbSelect
        '
        Me.ccbSelect.BindableValue = New Date(2005, 2, 14, 0, 0, 0, 0)
        '
        'ccbSelect.DropDownCalendar
        '
        Me.ccbSelect.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbSelect.DropDownCalendar.Name = ""
        Me.ccbSelect.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbSelect.DropDownCalendar.TabIndex = 0
        Me.ccbSelect.Location = New System.Drawing.Point(112, 487)
        Me.ccbSelect.Name = "ccbSelect"
        Me.ccbSelect.Size = New System.Drawing.Size(136, 20)
        Me.ccbSelect.TabIndex = 422
        Me.ccbSelect.Value = New Date(2005, 2, 14, 0, 0, 0, 0)
        '
        'cry1
        '
        Me.cry1.Enabled = True
        Me.cry1.Location = New System.Drawing.Point(520, 192)
        Me.cry1.Name = "cry1"
        Me.cry1.OcxState = CType(resources.GetObject("cry1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.cry1.Size = New System.Drawing.Size(28, 28)
        Me.cry1.TabIndex = 421
        '
        'gexLoanDetail
        '
        Me.gexLoanDetail.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.gexLoanDetail.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.gexLoanDetail.BorderStyle = Janus.Windows.GridEX.BorderStyle.Sunken3D
        Me.gexLoanDetail.ColumnAutoResize = True
        Me.gexLoanDetail.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Office2007
        Me.gexLoanDetail.ControlStyle.ControlColor = System.Drawing.Color.SteelBlue
        Me.gexLoanDetail.ControlStyle.ControlTextColor = System.Drawing.Color.WhiteSmoke
        Me.gexLoanDetail.ControlStyle.HoverBaseColor = System.Drawing.Color.Yellow
        Me.gexLoanDetail.ControlStyle.ScrollBarColor = System.Drawing.Color.LightSteelBlue
        Me.gexLoanDetail.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.gexLoanDetail.DesignTimeLayout = GridEXLayout6
        Me.gexLoanDetail.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.gexLoanDetail.EmptyRows = True
        Me.gexLoanDetail.FlatBorderColor = System.Drawing.Color.Aqua
        Me.gexLoanDetail.FlatBorderInHeaders = False
        Me.gexLoanDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.gexLoanDetail.GridLineColor = System.Drawing.Color.Goldenrod
        Me.gexLoanDetail.GridLines = Janus.Windows.GridEX.GridLines.Horizontal
        Me.gexLoanDetail.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Dotted
        Me.gexLoanDetail.GroupByBoxVisible = False
        Me.gexLoanDetail.GroupRowFormatStyle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.gexLoanDetail.HasEditorsControlStyle = True
        Me.gexLoanDetail.HeaderFormatStyle.Appearance = Janus.Windows.GridEX.Appearance.Custom
        Me.gexLoanDetail.HeaderFormatStyle.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.gexLoanDetail.HeaderFormatStyle.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.gexLoanDetail.Location = New System.Drawing.Point(8, 64)
        Me.gexLoanDetail.Name = "gexLoanDetail"
        Me.gexLoanDetail.RowFormatStyle.BackColor = System.Drawing.Color.Azure
        Me.gexLoanDetail.RowFormatStyle.Blend = 0.7!
        Me.gexLoanDetail.RowWithErrorsFormatStyle.ForeColor = System.Drawing.Color.Azure
        Me.gexLoanDetail.SelectedFormatStyle.Blend = 0!
        Me.gexLoanDetail.Size = New System.Drawing.Size(560, 104)
        Me.gexLoanDetail.TabIndex = 420
        Me.gexLoanDetail.ThemedAreas = CType(0, Janus.Windows.GridEX.ThemedArea)
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.ccbYear)
        Me.GroupBox6.Location = New System.Drawing.Point(328, 495)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(304, 40)
        Me.GroupBox6.TabIndex = 37
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "เลือกช่วงวันที่"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "ปี"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccbYear
        '
        Me.ccbYear.BindableValue = New Date(2004, 12, 13, 0, 0, 0, 0)
        Me.ccbYear.CustomFormat = "yyyy"
        Me.ccbYear.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'ccbYear.DropDownCalendar
        '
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
        Me.ccbYear.Value = New Date(2004, 12, 13, 0, 0, 0, 0)
        '
        'txtReportName
        '
        Me.txtReportName.Location = New System.Drawing.Point(8, 447)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(536, 20)
        Me.txtReportName.TabIndex = 36
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.RadioButton2)
        Me.GroupBox5.Controls.Add(Me.rdoTorE)
        Me.GroupBox5.Location = New System.Drawing.Point(248, 447)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(208, 40)
        Me.GroupBox5.TabIndex = 35
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "รายงานภาษา"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(120, 16)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(72, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "อังกฤษ"
        '
        'rdoTorE
        '
        Me.rdoTorE.Checked = True
        Me.rdoTorE.Location = New System.Drawing.Point(32, 16)
        Me.rdoTorE.Name = "rdoTorE"
        Me.rdoTorE.Size = New System.Drawing.Size(72, 16)
        Me.rdoTorE.TabIndex = 0
        Me.rdoTorE.TabStop = True
        Me.rdoTorE.Text = "ไทย"
        '
        'cknewp3
        '
        Me.cknewp3.BackColor = System.Drawing.Color.Transparent
        Me.cknewp3.Location = New System.Drawing.Point(16, 479)
        Me.cknewp3.Name = "cknewp3"
        Me.cknewp3.Size = New System.Drawing.Size(120, 32)
        Me.cknewp3.TabIndex = 34
        Me.cknewp3.Text = "ขึ้นหน้าใหม่ กลุ่ม 3"
        Me.cknewp3.UseVisualStyleBackColor = False
        '
        'cknewp2
        '
        Me.cknewp2.BackColor = System.Drawing.Color.Transparent
        Me.cknewp2.Location = New System.Drawing.Point(16, 455)
        Me.cknewp2.Name = "cknewp2"
        Me.cknewp2.Size = New System.Drawing.Size(120, 32)
        Me.cknewp2.TabIndex = 33
        Me.cknewp2.Text = "ขึ้นหน้าใหม่ กลุ่ม 2"
        Me.cknewp2.UseVisualStyleBackColor = False
        '
        'cknewp1
        '
        Me.cknewp1.BackColor = System.Drawing.Color.Transparent
        Me.cknewp1.Location = New System.Drawing.Point(16, 447)
        Me.cknewp1.Name = "cknewp1"
        Me.cknewp1.Size = New System.Drawing.Size(120, 32)
        Me.cknewp1.TabIndex = 32
        Me.cknewp1.Text = "ขึ้นหน้าใหม่ กลุ่ม 1"
        Me.cknewp1.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.txtPeriod)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.mccMonth2)
        Me.GroupBox4.Controls.Add(Me.clcSend)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.ccmPeriod)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.mccMonth1)
        Me.GroupBox4.Controls.Add(Me.ccmYear1)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.ccmPeriod1)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.mccMonth)
        Me.GroupBox4.Controls.Add(Me.ccmYear)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(560, 48)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "เลือกเดือน / ปี"
        '
        'txtPeriod
        '
        Me.txtPeriod.Location = New System.Drawing.Point(472, 20)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.Size = New System.Drawing.Size(56, 20)
        Me.txtPeriod.TabIndex = 8
        Me.txtPeriod.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(441, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(25, 13)
        Me.Label24.TabIndex = 481
        Me.Label24.Text = "งวด"
        Me.Label24.Visible = False
        '
        'mccMonth2
        '
        Me.mccMonth2.BackColor = System.Drawing.SystemColors.Window
        Me.mccMonth2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.mccMonth2.DesignTimeLayout = GridEXLayout7
        Me.mccMonth2.DisplayMember = "M_Name"
        Me.mccMonth2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mccMonth2.Location = New System.Drawing.Point(305, 19)
        Me.mccMonth2.Name = "mccMonth2"
        Me.mccMonth2.Size = New System.Drawing.Size(126, 20)
        Me.mccMonth2.TabIndex = 480
        Me.mccMonth2.ValueMember = "ID"
        Me.mccMonth2.Visible = False
        '
        'clcSend
        '
        Me.clcSend.BindableValue = New Date(2005, 7, 6, 0, 0, 0, 0)
        Me.clcSend.CustomFormat = "MMM/yyyy"
        Me.clcSend.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'clcSend.DropDownCalendar
        '
        Me.clcSend.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcSend.DropDownCalendar.Name = ""
        Me.clcSend.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcSend.DropDownCalendar.TabIndex = 0
        Me.clcSend.Location = New System.Drawing.Point(428, 20)
        Me.clcSend.Name = "clcSend"
        Me.clcSend.Size = New System.Drawing.Size(124, 20)
        Me.clcSend.TabIndex = 452
        Me.clcSend.Value = New Date(2005, 7, 6, 0, 0, 0, 0)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(360, 24)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 13)
        Me.Label21.TabIndex = 451
        Me.Label21.Text = "เดือนที่ส่ง"
        '
        'ccmPeriod
        '
        Me.ccmPeriod.Items.AddRange(New Object() {"1", "2", "3", "4", "5", ""})
        Me.ccmPeriod.Location = New System.Drawing.Point(304, 19)
        Me.ccmPeriod.Name = "ccmPeriod"
        Me.ccmPeriod.Size = New System.Drawing.Size(48, 21)
        Me.ccmPeriod.TabIndex = 37
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(104, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "เดือน"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 80)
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
        Me.mccMonth1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.mccMonth1.DesignTimeLayout = GridEXLayout8
        Me.mccMonth1.DisplayMember = "M_Name"
        Me.mccMonth1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mccMonth1.Location = New System.Drawing.Point(104, 96)
        Me.mccMonth1.Name = "mccMonth1"
        Me.mccMonth1.Size = New System.Drawing.Size(112, 20)
        Me.mccMonth1.TabIndex = 39
        Me.mccMonth1.ValueMember = "ID"
        Me.mccMonth1.Visible = False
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
        Me.ccmYear1.Location = New System.Drawing.Point(32, 96)
        Me.ccmYear1.Name = "ccmYear1"
        Me.ccmYear1.ShowDropDown = False
        Me.ccmYear1.ShowUpDown = True
        Me.ccmYear1.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear1.TabIndex = 38
        Me.ccmYear1.Value = New Date(2004, 12, 13, 0, 0, 0, 0)
        Me.ccmYear1.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(216, 80)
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
        Me.ccmPeriod1.Location = New System.Drawing.Point(224, 96)
        Me.ccmPeriod1.Name = "ccmPeriod1"
        Me.ccmPeriod1.Size = New System.Drawing.Size(72, 21)
        Me.ccmPeriod1.TabIndex = 43
        Me.ccmPeriod1.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(104, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "เดือน"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "ปี"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mccMonth
        '
        Me.mccMonth.BackColor = System.Drawing.SystemColors.Window
        Me.mccMonth.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
        Me.mccMonth.DesignTimeLayout = GridEXLayout9
        Me.mccMonth.DisplayMember = "M_Name"
        Me.mccMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mccMonth.Location = New System.Drawing.Point(144, 20)
        Me.mccMonth.Name = "mccMonth"
        Me.mccMonth.Size = New System.Drawing.Size(112, 20)
        Me.mccMonth.TabIndex = 2
        Me.mccMonth.ValueMember = "ID"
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
        Me.ccmYear.Location = New System.Drawing.Point(36, 20)
        Me.ccmYear.Name = "ccmYear"
        Me.ccmYear.ShowDropDown = False
        Me.ccmYear.ShowUpDown = True
        Me.ccmYear.Size = New System.Drawing.Size(64, 20)
        Me.ccmYear.TabIndex = 1
        Me.ccmYear.Value = New Date(2004, 12, 13, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(261, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "งวด"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ck_Detail
        '
        Me.ck_Detail.BackColor = System.Drawing.Color.Transparent
        Me.ck_Detail.Location = New System.Drawing.Point(8, 447)
        Me.ck_Detail.Name = "ck_Detail"
        Me.ck_Detail.Size = New System.Drawing.Size(144, 16)
        Me.ck_Detail.TabIndex = 30
        Me.ck_Detail.Text = "แสดงลายละเอียด"
        Me.ck_Detail.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.ccb2)
        Me.GroupBox2.Controls.Add(Me.ccb1)
        Me.GroupBox2.Location = New System.Drawing.Point(320, 447)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 61)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "เลือกช่วงวันที่"
        '
        'ccb2
        '
        Me.ccb2.BindableValue = New Date(2004, 12, 2, 0, 0, 0, 0)
        '
        'ccb2.DropDownCalendar
        '
        Me.ccb2.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccb2.DropDownCalendar.Name = ""
        Me.ccb2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccb2.DropDownCalendar.TabIndex = 0
        Me.ccb2.Location = New System.Drawing.Point(160, 32)
        Me.ccb2.Name = "ccb2"
        Me.ccb2.Size = New System.Drawing.Size(128, 20)
        Me.ccb2.TabIndex = 1
        Me.ccb2.Value = New Date(2004, 12, 2, 0, 0, 0, 0)
        '
        'ccb1
        '
        Me.ccb1.BindableValue = New Date(2004, 12, 2, 0, 0, 0, 0)
        '
        'ccb1.DropDownCalendar
        '
        Me.ccb1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccb1.DropDownCalendar.Name = ""
        Me.ccb1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccb1.DropDownCalendar.TabIndex = 0
        Me.ccb1.Location = New System.Drawing.Point(16, 32)
        Me.ccb1.Name = "ccb1"
        Me.ccb1.Size = New System.Drawing.Size(128, 20)
        Me.ccb1.TabIndex = 0
        Me.ccb1.Value = New Date(2004, 12, 2, 0, 0, 0, 0)
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.mcc_GroupReport)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 447)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(536, 38)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "การจัดกลุ่มข้อมูล"
        '
        'mcc_GroupReport
        '
        Me.mcc_GroupReport.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_GroupReport.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout10.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
        Me.mcc_GroupReport.DesignTimeLayout = GridEXLayout10
        Me.mcc_GroupReport.DisplayMember = "P_Name"
        Me.mcc_GroupReport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_GroupReport.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mcc_GroupReport.Location = New System.Drawing.Point(8, 16)
        Me.mcc_GroupReport.Name = "mcc_GroupReport"
        Me.mcc_GroupReport.Size = New System.Drawing.Size(488, 20)
        Me.mcc_GroupReport.TabIndex = 28
        Me.mcc_GroupReport.ValueMember = "ID_GroupReport"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(504, 16)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 20)
        Me.Button3.TabIndex = 27
        Me.Button3.Text = "..."
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(310, 396)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(80, 24)
        Me.Button7.TabIndex = 479
        Me.Button7.Text = "เลือกตรายาง"
        Me.Button7.Visible = False
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'txtpassword
        '
        Me.txtpassword.Location = New System.Drawing.Point(291, 392)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.Size = New System.Drawing.Size(100, 20)
        Me.txtpassword.TabIndex = 483
        Me.txtpassword.Visible = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.BtnClose)
        Me.GroupBox13.Controls.Add(Me.btnSave)
        Me.GroupBox13.Controls.Add(Me.lblNum)
        Me.GroupBox13.Controls.Add(Me.btnDel)
        Me.GroupBox13.Controls.Add(Me.Label25)
        Me.GroupBox13.Location = New System.Drawing.Point(163, 194)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(255, 61)
        Me.GroupBox13.TabIndex = 486
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "เงื่อนไข Workplaze"
        Me.GroupBox13.Visible = False
        '
        'BtnClose
        '
        Me.BtnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnClose.BackColor = System.Drawing.Color.Transparent
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnClose.Location = New System.Drawing.Point(238, 3)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(12, 10)
        Me.BtnClose.TabIndex = 207
        Me.BtnClose.Text = "x"
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(113, 17)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(65, 30)
        Me.btnSave.TabIndex = 206
        Me.btnSave.Text = "ส่งเอกสาร"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'lblNum
        '
        Me.lblNum.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNum.ForeColor = System.Drawing.Color.Black
        Me.lblNum.Location = New System.Drawing.Point(59, 21)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(43, 22)
        Me.lblNum.TabIndex = 205
        Me.lblNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel.BackColor = System.Drawing.Color.Transparent
        Me.btnDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDel.Location = New System.Drawing.Point(186, 17)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(65, 30)
        Me.btnDel.TabIndex = 204
        Me.btnDel.Text = "ลบเอกสาร"
        Me.btnDel.UseVisualStyleBackColor = False
        Me.btnDel.Visible = False
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(15, 21)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 16)
        Me.Label25.TabIndex = 202
        Me.Label25.Text = "ครั้งที่"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(191, 396)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(118, 23)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 478
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'FrmReportTax
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(580, 448)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.txtpassword)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(XpGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmReportTax"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดเงือนไขรายงาน"
        XpGradientPanel1.ResumeLayout(False)
        XpGradientPanel1.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.gbSSFYear.ResumeLayout(False)
        Me.gbSSFYear.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GBDetail.ResumeLayout(False)
        Me.GBDetail.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gexLoanDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnEmailConfig As System.Windows.Forms.Button
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents btnCancelProcess As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents chkshowzoro As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents lblArea As System.Windows.Forms.Label
    Friend WithEvents btnDetail As System.Windows.Forms.Button
    Friend WithEvents Btn20A As System.Windows.Forms.Button
    Friend WithEvents ChkCurrent As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents rbPaper As System.Windows.Forms.RadioButton
    Friend WithEvents rbForm As System.Windows.Forms.RadioButton
    Friend WithEvents RDLetter As System.Windows.Forms.RadioButton
    Friend WithEvents RDA4 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoEng As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkNotzero20 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkModify As System.Windows.Forms.CheckBox
    Friend WithEvents gbSSFYear As System.Windows.Forms.GroupBox
    Friend WithEvents chkTax1A As System.Windows.Forms.CheckBox
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkYear As System.Windows.Forms.CheckBox
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents TxtInc As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkNation As System.Windows.Forms.CheckBox
    Friend WithEvents chkThai As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Chkdiff As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents rdSSF As System.Windows.Forms.RadioButton
    Friend WithEvents chkNoZeroTax As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNoZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaxMin As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GBDetail As System.Windows.Forms.GroupBox
    Friend WithEvents chkSSF As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkIdentity As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbTaxA As System.Windows.Forms.RadioButton
    Friend WithEvents rdbTaxX As System.Windows.Forms.RadioButton
    Friend WithEvents ccbSelect As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents ccbYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTorE As System.Windows.Forms.RadioButton
    Friend WithEvents cknewp3 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp2 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtPeriod As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents mccMonth2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ck_Detail As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label

    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
End Class
