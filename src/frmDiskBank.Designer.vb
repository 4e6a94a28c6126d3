<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout14 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiskBank))
        Dim GridEXLayout15 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout16 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout17 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout18 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout19 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout20 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout21 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout22 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout23 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout24 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout25 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout26 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.BtnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.lblNum = New System.Windows.Forms.Label
        Me.btnDel = New System.Windows.Forms.Button
        Me.Label37 = New System.Windows.Forms.Label
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.GbCiti = New System.Windows.Forms.GroupBox
        Me.rbTel = New System.Windows.Forms.RadioButton
        Me.rbIdentity = New System.Windows.Forms.RadioButton
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.RBSame = New System.Windows.Forms.RadioButton
        Me.RBNext = New System.Windows.Forms.RadioButton
        Me.ChkPP = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button10 = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.btnCancelProcess = New System.Windows.Forms.Button
        Me.Label31 = New System.Windows.Forms.Label
        Me.btnStop = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.banknameSouce = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.txtAccsouce = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX
        Me.btnSendMail = New System.Windows.Forms.Button
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GridEX4 = New Janus.Windows.GridEX.GridEX
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chktimeout = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkNT = New System.Windows.Forms.CheckBox
        Me.rbA = New System.Windows.Forms.RadioButton
        Me.rbS = New System.Windows.Forms.RadioButton
        Me.rbN = New System.Windows.Forms.RadioButton
        Me.Chnoresign = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtCnt = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chknumchou = New System.Windows.Forms.CheckBox
        Me.chkAccount2 = New System.Windows.Forms.CheckBox
        Me.cry1 = New AxCrystal.AxCrystalReport
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.MccConfigReport = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Acccom2 = New System.Windows.Forms.CheckBox
        Me.ChkCiti = New System.Windows.Forms.CheckBox
        Me.Acccom3 = New System.Windows.Forms.CheckBox
        Me.GBYMP2 = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmbPeriod2 = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.cmbMonth2 = New System.Windows.Forms.ComboBox
        Me.cmbYear2 = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.GbSCB = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.rbsms = New System.Windows.Forms.RadioButton
        Me.rbMail = New System.Windows.Forms.RadioButton
        Me.rbnon = New System.Windows.Forms.RadioButton
        Me.chkMedia = New System.Windows.Forms.CheckBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.GBHSBC = New System.Windows.Forms.GroupBox
        Me.txtAuthorization = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtHSBCnet = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtHexagon = New System.Windows.Forms.TextBox
        Me.txtAcccom = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.gbClientname = New System.Windows.Forms.GroupBox
        Me.txtClientname = New System.Windows.Forms.TextBox
        Me.cldSent = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.gbRenvenex = New System.Windows.Forms.GroupBox
        Me.GBBanksouce = New System.Windows.Forms.GroupBox
        Me.Label117 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.mccBankSouce = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.AccSouce = New System.Windows.Forms.TextBox
        Me.Label116 = New System.Windows.Forms.Label
        Me.cmbActiveMode = New System.Windows.Forms.ComboBox
        Me.cmbCharge = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbAdviceForm = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbOutputType = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbInputType = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtDrive = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtBranchCode = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtComCode = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblFtype = New System.Windows.Forms.Label
        Me.Cal = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.mccBankName = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.GridEX3 = New Janus.Windows.GridEX.GridEX
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbPerson1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbLimit2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbLimit1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.rdiPersonCode = New System.Windows.Forms.RadioButton
        Me.rdiGroup = New System.Windows.Forms.RadioButton
        Me.rdiAll = New System.Windows.Forms.RadioButton
        Me.cmbPerson2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbGroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbPeriod = New System.Windows.Forms.ComboBox
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.btnEmailConfig = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel
        Me.Button11 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GbCiti.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GBYMP2.SuspendLayout()
        Me.GbSCB.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GBHSBC.SuspendLayout()
        Me.gbClientname.SuspendLayout()
        Me.gbRenvenex.SuspendLayout()
        Me.GBBanksouce.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpGradientPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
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
        Me.TabPage1.Text = "รายงานนำส่งธนาคาร"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox12)
        Me.XpGradientPanel1.Controls.Add(Me.CheckBox4)
        Me.XpGradientPanel1.Controls.Add(Me.CheckBox3)
        Me.XpGradientPanel1.Controls.Add(Me.GbCiti)
        Me.XpGradientPanel1.Controls.Add(Me.Panel1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox10)
        Me.XpGradientPanel1.Controls.Add(Me.CheckBox2)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox6)
        Me.XpGradientPanel1.Controls.Add(Me.btnSendMail)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox9)
        Me.XpGradientPanel1.Controls.Add(Me.cmbYear)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox5)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox7)
        Me.XpGradientPanel1.Controls.Add(Me.Label8)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel1.Controls.Add(Me.Label7)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.Label9)
        Me.XpGradientPanel1.Controls.Add(Me.cmbPeriod)
        Me.XpGradientPanel1.Controls.Add(Me.cmbMonth)
        Me.XpGradientPanel1.Controls.Add(Me.btnEmailConfig)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(792, 485)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 2
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.BtnClose)
        Me.GroupBox12.Controls.Add(Me.btnSave)
        Me.GroupBox12.Controls.Add(Me.lblNum)
        Me.GroupBox12.Controls.Add(Me.btnDel)
        Me.GroupBox12.Controls.Add(Me.Label37)
        Me.GroupBox12.Location = New System.Drawing.Point(419, 112)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(255, 61)
        Me.GroupBox12.TabIndex = 487
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "เงื่อนไข Workplaze"
        Me.GroupBox12.Visible = False
        '
        'BtnClose
        '
        Me.BtnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnClose.BackColor = System.Drawing.Color.Transparent
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnClose.Location = New System.Drawing.Point(241, 1)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(12, 10)
        Me.BtnClose.TabIndex = 209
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
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(15, 21)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(37, 16)
        Me.Label37.TabIndex = 202
        Me.Label37.Text = "ครั้งที่"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox4.Location = New System.Drawing.Point(732, 7)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox4.TabIndex = 485
        Me.CheckBox4.Text = "UTF8-WithBom"
        Me.CheckBox4.UseVisualStyleBackColor = False
        Me.CheckBox4.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox3.Location = New System.Drawing.Point(611, 24)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox3.TabIndex = 483
        Me.CheckBox3.Text = "UTF8-WithBom"
        Me.CheckBox3.UseVisualStyleBackColor = False
        Me.CheckBox3.Visible = False
        '
        'GbCiti
        '
        Me.GbCiti.BackColor = System.Drawing.Color.Transparent
        Me.GbCiti.Controls.Add(Me.rbTel)
        Me.GbCiti.Controls.Add(Me.rbIdentity)
        Me.GbCiti.Controls.Add(Me.GroupBox13)
        Me.GbCiti.Controls.Add(Me.ChkPP)
        Me.GbCiti.Location = New System.Drawing.Point(589, 161)
        Me.GbCiti.Name = "GbCiti"
        Me.GbCiti.Size = New System.Drawing.Size(197, 70)
        Me.GbCiti.TabIndex = 484
        Me.GbCiti.TabStop = False
        Me.GbCiti.Text = "สำหรับ Citibank (PayLink Cheque)"
        Me.GbCiti.Visible = False
        '
        'rbTel
        '
        Me.rbTel.AutoSize = True
        Me.rbTel.Location = New System.Drawing.Point(150, 15)
        Me.rbTel.Name = "rbTel"
        Me.rbTel.Size = New System.Drawing.Size(40, 17)
        Me.rbTel.TabIndex = 456
        Me.rbTel.Text = "Tel"
        Me.rbTel.UseVisualStyleBackColor = True
        '
        'rbIdentity
        '
        Me.rbIdentity.AutoSize = True
        Me.rbIdentity.Checked = True
        Me.rbIdentity.Location = New System.Drawing.Point(89, 14)
        Me.rbIdentity.Name = "rbIdentity"
        Me.rbIdentity.Size = New System.Drawing.Size(59, 17)
        Me.rbIdentity.TabIndex = 455
        Me.rbIdentity.TabStop = True
        Me.rbIdentity.Text = "Identity"
        Me.rbIdentity.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.RBSame)
        Me.GroupBox13.Controls.Add(Me.RBNext)
        Me.GroupBox13.Location = New System.Drawing.Point(15, 31)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(157, 34)
        Me.GroupBox13.TabIndex = 454
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "การส่งข้อมูล"
        '
        'RBSame
        '
        Me.RBSame.AutoSize = True
        Me.RBSame.Location = New System.Drawing.Point(81, 16)
        Me.RBSame.Name = "RBSame"
        Me.RBSame.Size = New System.Drawing.Size(74, 17)
        Me.RBSame.TabIndex = 453
        Me.RBSame.Text = "Same Day"
        Me.RBSame.UseVisualStyleBackColor = True
        '
        'RBNext
        '
        Me.RBNext.AutoSize = True
        Me.RBNext.Checked = True
        Me.RBNext.Location = New System.Drawing.Point(11, 16)
        Me.RBNext.Name = "RBNext"
        Me.RBNext.Size = New System.Drawing.Size(69, 17)
        Me.RBNext.TabIndex = 451
        Me.RBNext.TabStop = True
        Me.RBNext.Text = "Next Day"
        Me.RBNext.UseVisualStyleBackColor = True
        '
        'ChkPP
        '
        Me.ChkPP.AutoSize = True
        Me.ChkPP.Location = New System.Drawing.Point(12, 14)
        Me.ChkPP.Name = "ChkPP"
        Me.ChkPP.Size = New System.Drawing.Size(76, 17)
        Me.ChkPP.TabIndex = 451
        Me.ChkPP.Text = "Promptpay"
        Me.ChkPP.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.XtraProgressBar1)
        Me.Panel1.Location = New System.Drawing.Point(-4, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(796, 479)
        Me.Panel1.TabIndex = 454
        Me.Panel1.Visible = False
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(546, 398)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(175, 31)
        Me.Button10.TabIndex = 5
        Me.Button10.Text = "Close"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(102, 102)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(608, 23)
        Me.ProgressBar1.TabIndex = 478
        Me.ProgressBar1.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Me.btnCancelProcess)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.btnStop)
        Me.GroupBox1.Controls.Add(Me.ListBox1)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(184, 171)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(443, 189)
        Me.GroupBox1.TabIndex = 479
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("BrowalliaUPC", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label25.Location = New System.Drawing.Point(19, 162)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(0, 25)
        Me.Label25.TabIndex = 4
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(362, 18)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(66, 26)
        Me.Button9.TabIndex = 3
        Me.Button9.Text = "ส่งเมลต่อ"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Visible = False
        '
        'btnCancelProcess
        '
        Me.btnCancelProcess.Enabled = False
        Me.btnCancelProcess.Location = New System.Drawing.Point(301, 18)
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
        Me.Label31.Location = New System.Drawing.Point(25, 152)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(0, 25)
        Me.Label31.TabIndex = 2
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(236, 18)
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
        Me.ListBox1.Location = New System.Drawing.Point(16, 56)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(405, 82)
        Me.ListBox1.TabIndex = 1
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.BackColor2 = System.Drawing.SystemColors.GrayText
        Me.XtraProgressBar1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.XtraProgressBar1.Location = New System.Drawing.Point(86, 93)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(635, 40)
        Me.XtraProgressBar1.TabIndex = 477
        Me.XtraProgressBar1.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.PeachPuff
        Me.GroupBox10.Controls.Add(Me.Label34)
        Me.GroupBox10.Controls.Add(Me.Label35)
        Me.GroupBox10.Controls.Add(Me.banknameSouce)
        Me.GroupBox10.Controls.Add(Me.txtAccsouce)
        Me.GroupBox10.Controls.Add(Me.Label36)
        Me.GroupBox10.Location = New System.Drawing.Point(621, 96)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(164, 62)
        Me.GroupBox10.TabIndex = 339
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "ธนาคารต้นทาง"
        Me.GroupBox10.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(3, 17)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(57, 13)
        Me.Label34.TabIndex = 340
        Me.Label34.Text = "ชื่อธนาคาร"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(176, 15)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(40, 16)
        Me.Label35.TabIndex = 255
        Me.Label35.Text = "บาท"
        '
        'banknameSouce
        '
        Me.banknameSouce.BackColor = System.Drawing.SystemColors.Window
        Me.banknameSouce.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout14.LayoutString = resources.GetString("GridEXLayout14.LayoutString")
        Me.banknameSouce.DesignTimeLayout = GridEXLayout14
        Me.banknameSouce.DisplayMember = "BankNameT"
        Me.banknameSouce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.banknameSouce.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.banknameSouce.Location = New System.Drawing.Point(61, 14)
        Me.banknameSouce.Name = "banknameSouce"
        Me.banknameSouce.Size = New System.Drawing.Size(96, 20)
        Me.banknameSouce.TabIndex = 339
        Me.banknameSouce.ValueMember = "BankNameID"
        '
        'txtAccsouce
        '
        Me.txtAccsouce.Location = New System.Drawing.Point(61, 37)
        Me.txtAccsouce.Name = "txtAccsouce"
        Me.txtAccsouce.Size = New System.Drawing.Size(97, 20)
        Me.txtAccsouce.TabIndex = 254
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(5, 38)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(58, 21)
        Me.Label36.TabIndex = 253
        Me.Label36.Text = "เลขที่บัญชี"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.Location = New System.Drawing.Point(611, 7)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(119, 17)
        Me.CheckBox2.TabIndex = 481
        Me.CheckBox2.Text = "เลือกธนาคารต้นทาง"
        Me.CheckBox2.UseVisualStyleBackColor = False
        Me.CheckBox2.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.GridEX2)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(574, 218)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(183, 156)
        Me.GroupBox6.TabIndex = 73
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "เลือกสาขาธนาคาร"
        '
        'GridEX2
        '
        Me.GridEX2.AlternatingColors = True
        Me.GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout15.LayoutString = resources.GetString("GridEXLayout15.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout15
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(10, 20)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.GridEX2.Size = New System.Drawing.Size(167, 125)
        Me.GridEX2.TabIndex = 0
        '
        'btnSendMail
        '
        Me.btnSendMail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSendMail.Location = New System.Drawing.Point(649, 461)
        Me.btnSendMail.Name = "btnSendMail"
        Me.btnSendMail.Size = New System.Drawing.Size(72, 24)
        Me.btnSendMail.TabIndex = 475
        Me.btnSendMail.Text = "ส่งเมล"
        Me.btnSendMail.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.Controls.Add(Me.GridEX4)
        Me.GroupBox9.ForeColor = System.Drawing.Color.Black
        Me.GroupBox9.Location = New System.Drawing.Point(409, 213)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(162, 161)
        Me.GroupBox9.TabIndex = 449
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "ประเภทพนักงาน"
        '
        'GridEX4
        '
        Me.GridEX4.AlternatingColors = True
        Me.GridEX4.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX4.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout16.LayoutString = resources.GetString("GridEXLayout16.LayoutString")
        Me.GridEX4.DesignTimeLayout = GridEXLayout16
        Me.GridEX4.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX4.GroupByBoxVisible = False
        Me.GridEX4.Location = New System.Drawing.Point(10, 20)
        Me.GridEX4.Name = "GridEX4"
        Me.GridEX4.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.GridEX4.Size = New System.Drawing.Size(139, 130)
        Me.GridEX4.TabIndex = 0
        '
        'cmbYear
        '
        Me.cmbYear.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear.Location = New System.Drawing.Point(213, 12)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(72, 21)
        Me.cmbYear.TabIndex = 55
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.chktimeout)
        Me.GroupBox5.Controls.Add(Me.GroupBox8)
        Me.GroupBox5.Controls.Add(Me.Chnoresign)
        Me.GroupBox5.Controls.Add(Me.CheckBox1)
        Me.GroupBox5.Controls.Add(Me.Button8)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.txtCnt)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.txtAmount)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.btnOK)
        Me.GroupBox5.Controls.Add(Me.btnCancel)
        Me.GroupBox5.Location = New System.Drawing.Point(21, 379)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(754, 80)
        Me.GroupBox5.TabIndex = 448
        Me.GroupBox5.TabStop = False
        '
        'chktimeout
        '
        Me.chktimeout.AutoSize = True
        Me.chktimeout.Location = New System.Drawing.Point(521, 12)
        Me.chktimeout.Name = "chktimeout"
        Me.chktimeout.Size = New System.Drawing.Size(115, 17)
        Me.chktimeout.TabIndex = 451
        Me.chktimeout.Text = "แก้ปัญหา Time Out"
        Me.chktimeout.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkNT)
        Me.GroupBox8.Controls.Add(Me.rbA)
        Me.GroupBox8.Controls.Add(Me.rbS)
        Me.GroupBox8.Controls.Add(Me.rbN)
        Me.GroupBox8.Location = New System.Drawing.Point(227, 9)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(277, 56)
        Me.GroupBox8.TabIndex = 449
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "กรณีแสดงชื่อในรูปแบบ"
        '
        'chkNT
        '
        Me.chkNT.AutoSize = True
        Me.chkNT.Location = New System.Drawing.Point(127, 16)
        Me.chkNT.Name = "chkNT"
        Me.chkNT.Size = New System.Drawing.Size(110, 17)
        Me.chkNT.TabIndex = 450
        Me.chkNT.Text = "แสดงคำนำหน้าชื่อ"
        Me.chkNT.UseVisualStyleBackColor = True
        Me.chkNT.Visible = False
        '
        'rbA
        '
        Me.rbA.AutoSize = True
        Me.rbA.Location = New System.Drawing.Point(127, 35)
        Me.rbA.Name = "rbA"
        Me.rbA.Size = New System.Drawing.Size(134, 17)
        Me.rbA.TabIndex = 2
        Me.rbA.Text = "แสดงเลขที่บัญชีแทนชื่อ"
        Me.rbA.UseVisualStyleBackColor = True
        '
        'rbS
        '
        Me.rbS.AutoSize = True
        Me.rbS.Location = New System.Drawing.Point(7, 35)
        Me.rbS.Name = "rbS"
        Me.rbS.Size = New System.Drawing.Size(121, 17)
        Me.rbS.TabIndex = 1
        Me.rbS.Text = "แสดงช่องว่างแทนชื่อ"
        Me.rbS.UseVisualStyleBackColor = True
        '
        'rbN
        '
        Me.rbN.AutoSize = True
        Me.rbN.Checked = True
        Me.rbN.Location = New System.Drawing.Point(7, 17)
        Me.rbN.Name = "rbN"
        Me.rbN.Size = New System.Drawing.Size(104, 17)
        Me.rbN.TabIndex = 0
        Me.rbN.TabStop = True
        Me.rbN.Text = "แสดงชื่อตามปกติ"
        Me.rbN.UseVisualStyleBackColor = True
        '
        'Chnoresign
        '
        Me.Chnoresign.AutoSize = True
        Me.Chnoresign.Location = New System.Drawing.Point(157, 62)
        Me.Chnoresign.Name = "Chnoresign"
        Me.Chnoresign.Size = New System.Drawing.Size(121, 17)
        Me.Chnoresign.TabIndex = 477
        Me.Chnoresign.Text = "ไม่ส่งพนักงานลาออก"
        Me.Chnoresign.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(11, 62)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(140, 17)
        Me.CheckBox1.TabIndex = 451
        Me.CheckBox1.Text = "แจ้งเตือนเมื่อมียอด <= 0"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Enabled = False
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Location = New System.Drawing.Point(519, 29)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(76, 32)
        Me.Button8.TabIndex = 448
        Me.Button8.Text = "รายงาน"
        Me.Button8.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(4, 39)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(58, 13)
        Me.Label20.TabIndex = 446
        Me.Label20.Text = "จำนวนเงิน"
        '
        'txtCnt
        '
        Me.txtCnt.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtCnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCnt.Enabled = False
        Me.txtCnt.Location = New System.Drawing.Point(85, 14)
        Me.txtCnt.Name = "txtCnt"
        Me.txtCnt.Size = New System.Drawing.Size(94, 20)
        Me.txtCnt.TabIndex = 442
        Me.txtCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(181, 41)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(26, 13)
        Me.Label21.TabIndex = 447
        Me.Label21.Text = "บาท"
        '
        'txtAmount
        '
        Me.txtAmount.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmount.Enabled = False
        Me.txtAmount.Location = New System.Drawing.Point(85, 37)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(94, 20)
        Me.txtAmount.TabIndex = 443
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 17)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 13)
        Me.Label18.TabIndex = 444
        Me.Label18.Text = "จำนวนคน"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(181, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(22, 13)
        Me.Label19.TabIndex = 445
        Me.Label19.Text = "คน"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(598, 29)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 32)
        Me.btnOK.TabIndex = 29
        Me.btnOK.Text = "ตกลง"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(675, 29)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 32)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "ปิด"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.chknumchou)
        Me.GroupBox7.Controls.Add(Me.chkAccount2)
        Me.GroupBox7.Controls.Add(Me.cry1)
        Me.GroupBox7.Controls.Add(Me.Button3)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.MccConfigReport)
        Me.GroupBox7.Controls.Add(Me.Button2)
        Me.GroupBox7.Location = New System.Drawing.Point(21, 319)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(384, 59)
        Me.GroupBox7.TabIndex = 441
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "รูปแบบ (กรณีเลือกรายการส่ง ไม่ใช้รายได้สุทธิ)"
        '
        'chknumchou
        '
        Me.chknumchou.AutoSize = True
        Me.chknumchou.Location = New System.Drawing.Point(141, 38)
        Me.chknumchou.Name = "chknumchou"
        Me.chknumchou.Size = New System.Drawing.Size(96, 17)
        Me.chknumchou.TabIndex = 452
        Me.chknumchou.Text = "เงินได้สุทธิ-Oth"
        Me.chknumchou.UseVisualStyleBackColor = True
        Me.chknumchou.Visible = False
        '
        'chkAccount2
        '
        Me.chkAccount2.AutoSize = True
        Me.chkAccount2.Location = New System.Drawing.Point(53, 38)
        Me.chkAccount2.Name = "chkAccount2"
        Me.chkAccount2.Size = New System.Drawing.Size(82, 17)
        Me.chkAccount2.TabIndex = 451
        Me.chkAccount2.Text = "เลขบัญชีที่ 2"
        Me.chkAccount2.UseVisualStyleBackColor = True
        Me.chkAccount2.Visible = False
        '
        'cry1
        '
        Me.cry1.Enabled = True
        Me.cry1.Location = New System.Drawing.Point(350, 12)
        Me.cry1.Name = "cry1"
        Me.cry1.OcxState = CType(resources.GetObject("cry1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.cry1.Size = New System.Drawing.Size(28, 28)
        Me.cry1.TabIndex = 449
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(253, 10)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(96, 28)
        Me.Button3.TabIndex = 442
        Me.Button3.Text = "รายงานส่งธนาคาร"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(5, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(42, 13)
        Me.Label17.TabIndex = 441
        Me.Label17.Text = "รูปแบบ"
        '
        'MccConfigReport
        '
        Me.MccConfigReport.BackColor = System.Drawing.SystemColors.Window
        Me.MccConfigReport.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout17.LayoutString = resources.GetString("GridEXLayout17.LayoutString")
        Me.MccConfigReport.DesignTimeLayout = GridEXLayout17
        Me.MccConfigReport.DisplayMember = "ReportNameT"
        Me.MccConfigReport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccConfigReport.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.MccConfigReport.Location = New System.Drawing.Point(53, 16)
        Me.MccConfigReport.Name = "MccConfigReport"
        Me.MccConfigReport.Size = New System.Drawing.Size(156, 20)
        Me.MccConfigReport.TabIndex = 440
        Me.MccConfigReport.ValueMember = "ReportID"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(214, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 24)
        Me.Button2.TabIndex = 60
        Me.Button2.Text = "..."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(508, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "งวด"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Acccom2)
        Me.GroupBox3.Controls.Add(Me.ChkCiti)
        Me.GroupBox3.Controls.Add(Me.Acccom3)
        Me.GroupBox3.Controls.Add(Me.GBYMP2)
        Me.GroupBox3.Controls.Add(Me.GbSCB)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.GBHSBC)
        Me.GroupBox3.Controls.Add(Me.txtAcccom)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.gbClientname)
        Me.GroupBox3.Controls.Add(Me.cldSent)
        Me.GroupBox3.Controls.Add(Me.gbRenvenex)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.txtDrive)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtFileName)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtBranchCode)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtComCode)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.lblFtype)
        Me.GroupBox3.Controls.Add(Me.Cal)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.mccBankName)
        Me.GroupBox3.Controls.Add(Me.GridEX3)
        Me.GroupBox3.Location = New System.Drawing.Point(21, 38)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(754, 162)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        '
        'Acccom2
        '
        Me.Acccom2.AutoSize = True
        Me.Acccom2.Location = New System.Drawing.Point(231, 40)
        Me.Acccom2.Name = "Acccom2"
        Me.Acccom2.Size = New System.Drawing.Size(82, 17)
        Me.Acccom2.TabIndex = 480
        Me.Acccom2.Text = "เลขบัญชีที่ 2"
        Me.Acccom2.UseVisualStyleBackColor = True
        Me.Acccom2.Visible = False
        '
        'ChkCiti
        '
        Me.ChkCiti.AutoSize = True
        Me.ChkCiti.Location = New System.Drawing.Point(189, 40)
        Me.ChkCiti.Name = "ChkCiti"
        Me.ChkCiti.Size = New System.Drawing.Size(47, 17)
        Me.ChkCiti.TabIndex = 482
        Me.ChkCiti.Text = "OPL"
        Me.ChkCiti.UseVisualStyleBackColor = True
        Me.ChkCiti.Visible = False
        '
        'Acccom3
        '
        Me.Acccom3.AutoSize = True
        Me.Acccom3.Location = New System.Drawing.Point(313, 40)
        Me.Acccom3.Name = "Acccom3"
        Me.Acccom3.Size = New System.Drawing.Size(82, 17)
        Me.Acccom3.TabIndex = 481
        Me.Acccom3.Text = "เลขบัญชีที่ 3"
        Me.Acccom3.UseVisualStyleBackColor = True
        Me.Acccom3.Visible = False
        '
        'GBYMP2
        '
        Me.GBYMP2.BackColor = System.Drawing.Color.Transparent
        Me.GBYMP2.Controls.Add(Me.Label33)
        Me.GBYMP2.Controls.Add(Me.cmbPeriod2)
        Me.GBYMP2.Controls.Add(Me.Label32)
        Me.GBYMP2.Controls.Add(Me.cmbMonth2)
        Me.GBYMP2.Controls.Add(Me.cmbYear2)
        Me.GBYMP2.Controls.Add(Me.Label30)
        Me.GBYMP2.Location = New System.Drawing.Point(604, 33)
        Me.GBYMP2.Name = "GBYMP2"
        Me.GBYMP2.Size = New System.Drawing.Size(142, 98)
        Me.GBYMP2.TabIndex = 479
        Me.GBYMP2.TabStop = False
        Me.GBYMP2.Text = "ปี/เดือน/งวด"
        Me.GBYMP2.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(10, 73)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(25, 13)
        Me.Label33.TabIndex = 60
        Me.Label33.Text = "งวด"
        '
        'cmbPeriod2
        '
        Me.cmbPeriod2.ItemHeight = 13
        Me.cmbPeriod2.Location = New System.Drawing.Point(41, 69)
        Me.cmbPeriod2.Name = "cmbPeriod2"
        Me.cmbPeriod2.Size = New System.Drawing.Size(56, 21)
        Me.cmbPeriod2.TabIndex = 61
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Location = New System.Drawing.Point(8, 48)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(33, 13)
        Me.Label32.TabIndex = 58
        Me.Label32.Text = "เดือน"
        '
        'cmbMonth2
        '
        Me.cmbMonth2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth2.Items.AddRange(New Object() {"มกราคม", "กุมภาพันธ์", "มีนาคม", "เมษายน", "พฤษภาคม", "มิถุนายน", "กรกฏาคม", "สิงหาคม", "กันยายน", "ตุลาคม", "พฤศจิกายน", "ธันวาคม"})
        Me.cmbMonth2.Location = New System.Drawing.Point(41, 44)
        Me.cmbMonth2.Name = "cmbMonth2"
        Me.cmbMonth2.Size = New System.Drawing.Size(93, 21)
        Me.cmbMonth2.TabIndex = 59
        '
        'cmbYear2
        '
        Me.cmbYear2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear2.Location = New System.Drawing.Point(41, 19)
        Me.cmbYear2.Name = "cmbYear2"
        Me.cmbYear2.Size = New System.Drawing.Size(93, 21)
        Me.cmbYear2.TabIndex = 57
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(10, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(14, 13)
        Me.Label30.TabIndex = 56
        Me.Label30.Text = "ปี"
        '
        'GbSCB
        '
        Me.GbSCB.Controls.Add(Me.GroupBox11)
        Me.GbSCB.Controls.Add(Me.chkMedia)
        Me.GbSCB.Location = New System.Drawing.Point(410, 46)
        Me.GbSCB.Name = "GbSCB"
        Me.GbSCB.Size = New System.Drawing.Size(177, 102)
        Me.GbSCB.TabIndex = 459
        Me.GbSCB.TabStop = False
        Me.GbSCB.Text = "สำหรับ ไทยพาณิชย์ (BCM)"
        Me.GbSCB.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.rbsms)
        Me.GroupBox11.Controls.Add(Me.rbMail)
        Me.GroupBox11.Controls.Add(Me.rbnon)
        Me.GroupBox11.Location = New System.Drawing.Point(10, 37)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(157, 56)
        Me.GroupBox11.TabIndex = 454
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "ประเภทการแจ้งเตือนข้อมูล"
        '
        'rbsms
        '
        Me.rbsms.AutoSize = True
        Me.rbsms.Location = New System.Drawing.Point(18, 35)
        Me.rbsms.Name = "rbsms"
        Me.rbsms.Size = New System.Drawing.Size(48, 17)
        Me.rbsms.TabIndex = 452
        Me.rbsms.Text = "SMS"
        Me.rbsms.UseVisualStyleBackColor = True
        '
        'rbMail
        '
        Me.rbMail.AutoSize = True
        Me.rbMail.Location = New System.Drawing.Point(81, 24)
        Me.rbMail.Name = "rbMail"
        Me.rbMail.Size = New System.Drawing.Size(54, 17)
        Me.rbMail.TabIndex = 453
        Me.rbMail.Text = "E-Mail"
        Me.rbMail.UseVisualStyleBackColor = True
        '
        'rbnon
        '
        Me.rbnon.AutoSize = True
        Me.rbnon.Checked = True
        Me.rbnon.Location = New System.Drawing.Point(19, 16)
        Me.rbnon.Name = "rbnon"
        Me.rbnon.Size = New System.Drawing.Size(49, 17)
        Me.rbnon.TabIndex = 451
        Me.rbnon.TabStop = True
        Me.rbnon.Text = "none"
        Me.rbnon.UseVisualStyleBackColor = True
        '
        'chkMedia
        '
        Me.chkMedia.AutoSize = True
        Me.chkMedia.Location = New System.Drawing.Point(12, 19)
        Me.chkMedia.Name = "chkMedia"
        Me.chkMedia.Size = New System.Drawing.Size(96, 17)
        Me.chkMedia.TabIndex = 451
        Me.chkMedia.Text = "Media Clearing"
        Me.chkMedia.UseVisualStyleBackColor = True
        Me.chkMedia.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox1.Items.AddRange(New Object() {"CA (Current Account)", "SA (Saving Account)"})
        Me.ComboBox1.Location = New System.Drawing.Point(270, 60)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(114, 21)
        Me.ComboBox1.TabIndex = 452
        Me.ComboBox1.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(208, 64)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(59, 13)
        Me.Label29.TabIndex = 456
        Me.Label29.Text = "Depending"
        Me.Label29.Visible = False
        '
        'GBHSBC
        '
        Me.GBHSBC.Controls.Add(Me.txtAuthorization)
        Me.GBHSBC.Controls.Add(Me.Label28)
        Me.GBHSBC.Controls.Add(Me.txtHSBCnet)
        Me.GBHSBC.Controls.Add(Me.Label27)
        Me.GBHSBC.Controls.Add(Me.Label26)
        Me.GBHSBC.Controls.Add(Me.txtHexagon)
        Me.GBHSBC.Location = New System.Drawing.Point(390, 36)
        Me.GBHSBC.Name = "GBHSBC"
        Me.GBHSBC.Size = New System.Drawing.Size(210, 100)
        Me.GBHSBC.TabIndex = 455
        Me.GBHSBC.TabStop = False
        Me.GBHSBC.Text = "สำหรับ HSBC iFile"
        Me.GBHSBC.Visible = False
        '
        'txtAuthorization
        '
        Me.txtAuthorization.Location = New System.Drawing.Point(73, 68)
        Me.txtAuthorization.Name = "txtAuthorization"
        Me.txtAuthorization.Size = New System.Drawing.Size(131, 20)
        Me.txtAuthorization.TabIndex = 456
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(5, 72)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(68, 13)
        Me.Label28.TabIndex = 458
        Me.Label28.Text = "Authorization"
        '
        'txtHSBCnet
        '
        Me.txtHSBCnet.Location = New System.Drawing.Point(73, 44)
        Me.txtHSBCnet.Name = "txtHSBCnet"
        Me.txtHSBCnet.Size = New System.Drawing.Size(131, 20)
        Me.txtHSBCnet.TabIndex = 455
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(5, 47)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(62, 13)
        Me.Label27.TabIndex = 457
        Me.Label27.Text = "HSBCnetID"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(5, 22)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(50, 13)
        Me.Label26.TabIndex = 456
        Me.Label26.Text = "Hexagon"
        '
        'txtHexagon
        '
        Me.txtHexagon.Location = New System.Drawing.Point(73, 19)
        Me.txtHexagon.Name = "txtHexagon"
        Me.txtHexagon.Size = New System.Drawing.Size(131, 20)
        Me.txtHexagon.TabIndex = 454
        '
        'txtAcccom
        '
        Me.txtAcccom.Location = New System.Drawing.Point(89, 62)
        Me.txtAcccom.Name = "txtAcccom"
        Me.txtAcccom.Size = New System.Drawing.Size(112, 20)
        Me.txtAcccom.TabIndex = 453
        Me.txtAcccom.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 63)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(82, 13)
        Me.Label24.TabIndex = 452
        Me.Label24.Text = "เลขที่บัญชีบริษัท"
        Me.Label24.Visible = False
        '
        'gbClientname
        '
        Me.gbClientname.Controls.Add(Me.txtClientname)
        Me.gbClientname.Location = New System.Drawing.Point(390, 86)
        Me.gbClientname.Name = "gbClientname"
        Me.gbClientname.Size = New System.Drawing.Size(212, 56)
        Me.gbClientname.TabIndex = 451
        Me.gbClientname.TabStop = False
        Me.gbClientname.Text = "Client name"
        Me.gbClientname.Visible = False
        '
        'txtClientname
        '
        Me.txtClientname.Location = New System.Drawing.Point(5, 24)
        Me.txtClientname.Name = "txtClientname"
        Me.txtClientname.Size = New System.Drawing.Size(199, 20)
        Me.txtClientname.TabIndex = 451
        '
        'cldSent
        '
        Me.cldSent.BindableValue = New Date(2005, 3, 22, 0, 0, 0, 0)
        Me.cldSent.CustomFormat = "dd/MMM/yyyy"
        Me.cldSent.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.cldSent.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.cldSent.DropDownCalendar.Name = ""
        Me.cldSent.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.cldSent.DropDownCalendar.TabIndex = 0
        Me.cldSent.Location = New System.Drawing.Point(89, 135)
        Me.cldSent.Name = "cldSent"
        Me.cldSent.Size = New System.Drawing.Size(112, 20)
        Me.cldSent.TabIndex = 69
        Me.cldSent.Value = New Date(2005, 3, 22, 0, 0, 0, 0)
        '
        'gbRenvenex
        '
        Me.gbRenvenex.BackColor = System.Drawing.Color.Transparent
        Me.gbRenvenex.Controls.Add(Me.GBBanksouce)
        Me.gbRenvenex.Controls.Add(Me.cmbActiveMode)
        Me.gbRenvenex.Controls.Add(Me.cmbCharge)
        Me.gbRenvenex.Controls.Add(Me.Label23)
        Me.gbRenvenex.Controls.Add(Me.Label22)
        Me.gbRenvenex.Location = New System.Drawing.Point(392, 41)
        Me.gbRenvenex.Name = "gbRenvenex"
        Me.gbRenvenex.Size = New System.Drawing.Size(210, 104)
        Me.gbRenvenex.TabIndex = 81
        Me.gbRenvenex.TabStop = False
        Me.gbRenvenex.Text = "สำหรับ ธนาคารทิสโก้"
        Me.gbRenvenex.Visible = False
        '
        'GBBanksouce
        '
        Me.GBBanksouce.BackColor = System.Drawing.Color.PeachPuff
        Me.GBBanksouce.Controls.Add(Me.Label117)
        Me.GBBanksouce.Controls.Add(Me.Label86)
        Me.GBBanksouce.Controls.Add(Me.mccBankSouce)
        Me.GBBanksouce.Controls.Add(Me.AccSouce)
        Me.GBBanksouce.Controls.Add(Me.Label116)
        Me.GBBanksouce.Location = New System.Drawing.Point(212, 16)
        Me.GBBanksouce.Name = "GBBanksouce"
        Me.GBBanksouce.Size = New System.Drawing.Size(164, 62)
        Me.GBBanksouce.TabIndex = 481
        Me.GBBanksouce.TabStop = False
        Me.GBBanksouce.Text = "ธนาคารต้นทาง"
        Me.GBBanksouce.Visible = False
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(3, 17)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(57, 13)
        Me.Label117.TabIndex = 340
        Me.Label117.Text = "ชื่อธนาคาร"
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(176, 15)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(40, 16)
        Me.Label86.TabIndex = 255
        Me.Label86.Text = "บาท"
        '
        'mccBankSouce
        '
        Me.mccBankSouce.BackColor = System.Drawing.SystemColors.Window
        Me.mccBankSouce.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout18.LayoutString = resources.GetString("GridEXLayout18.LayoutString")
        Me.mccBankSouce.DesignTimeLayout = GridEXLayout18
        Me.mccBankSouce.DisplayMember = "BankNameT"
        Me.mccBankSouce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccBankSouce.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccBankSouce.Location = New System.Drawing.Point(61, 14)
        Me.mccBankSouce.Name = "mccBankSouce"
        Me.mccBankSouce.Size = New System.Drawing.Size(96, 20)
        Me.mccBankSouce.TabIndex = 339
        Me.mccBankSouce.ValueMember = "BankNameID"
        '
        'AccSouce
        '
        Me.AccSouce.Location = New System.Drawing.Point(61, 37)
        Me.AccSouce.Name = "AccSouce"
        Me.AccSouce.Size = New System.Drawing.Size(97, 20)
        Me.AccSouce.TabIndex = 254
        '
        'Label116
        '
        Me.Label116.Location = New System.Drawing.Point(5, 38)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(58, 21)
        Me.Label116.TabIndex = 253
        Me.Label116.Text = "เลขที่บัญชี"
        '
        'cmbActiveMode
        '
        Me.cmbActiveMode.Items.AddRange(New Object() {"F  - Fax", "E  - Email", "' ' - Blank"})
        Me.cmbActiveMode.Location = New System.Drawing.Point(16, 80)
        Me.cmbActiveMode.Name = "cmbActiveMode"
        Me.cmbActiveMode.Size = New System.Drawing.Size(152, 21)
        Me.cmbActiveMode.TabIndex = 3
        '
        'cmbCharge
        '
        Me.cmbCharge.Items.AddRange(New Object() {"Y - Charges the beneficiary", "N - Charges the Client"})
        Me.cmbCharge.Location = New System.Drawing.Point(16, 40)
        Me.cmbCharge.Name = "cmbCharge"
        Me.cmbCharge.Size = New System.Drawing.Size(152, 21)
        Me.cmbCharge.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(120, 24)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "Charges for A/C of"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 64)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 24)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Active Mode"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbAdviceForm)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.cmbOutputType)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.cmbInputType)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(392, 40)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(208, 104)
        Me.GroupBox4.TabIndex = 80
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "สำหรับธนาคารกรุงเทพ (Media Clearing)"
        Me.GroupBox4.Visible = False
        '
        'cmbAdviceForm
        '
        Me.cmbAdviceForm.Items.AddRange(New Object() {"Y", "N"})
        Me.cmbAdviceForm.Location = New System.Drawing.Point(8, 72)
        Me.cmbAdviceForm.Name = "cmbAdviceForm"
        Me.cmbAdviceForm.Size = New System.Drawing.Size(168, 21)
        Me.cmbAdviceForm.TabIndex = 80
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(8, 56)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(150, 13)
        Me.Label16.TabIndex = 79
        Me.Label16.Text = "ต้องการพิมพ์ใบใบแจ้งเข้าบัญชี"
        '
        'cmbOutputType
        '
        Me.cmbOutputType.Items.AddRange(New Object() {" - No Need", "D-Download", "T-Tape"})
        Me.cmbOutputType.Location = New System.Drawing.Point(96, 32)
        Me.cmbOutputType.Name = "cmbOutputType"
        Me.cmbOutputType.Size = New System.Drawing.Size(80, 21)
        Me.cmbOutputType.TabIndex = 78
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(96, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 13)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "Output Type"
        '
        'cmbInputType
        '
        Me.cmbInputType.Items.AddRange(New Object() {"D-Disk", "U-Upload"})
        Me.cmbInputType.Location = New System.Drawing.Point(8, 32)
        Me.cmbInputType.Name = "cmbInputType"
        Me.cmbInputType.Size = New System.Drawing.Size(72, 21)
        Me.cmbInputType.TabIndex = 73
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(8, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 72
        Me.Label12.Text = "Input Type"
        '
        'txtDrive
        '
        Me.txtDrive.Location = New System.Drawing.Point(272, 87)
        Me.txtDrive.Name = "txtDrive"
        Me.txtDrive.Size = New System.Drawing.Size(112, 20)
        Me.txtDrive.TabIndex = 75
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(208, 91)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 74
        Me.Label14.Text = "Drive : "
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(89, 87)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(112, 20)
        Me.txtFileName.TabIndex = 73
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(8, 90)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 13)
        Me.Label13.TabIndex = 72
        Me.Label13.Text = "ชื่อแฟ้มข้อมูล :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 139)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "วันที่นำส่ง"
        '
        'txtBranchCode
        '
        Me.txtBranchCode.Location = New System.Drawing.Point(272, 111)
        Me.txtBranchCode.Name = "txtBranchCode"
        Me.txtBranchCode.Size = New System.Drawing.Size(112, 20)
        Me.txtBranchCode.TabIndex = 67
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(208, 115)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "รหัสสาขา"
        '
        'txtComCode
        '
        Me.txtComCode.Location = New System.Drawing.Point(89, 111)
        Me.txtComCode.Name = "txtComCode"
        Me.txtComCode.Size = New System.Drawing.Size(112, 20)
        Me.txtComCode.TabIndex = 65
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "รหัสบริษัท"
        '
        'lblFtype
        '
        Me.lblFtype.Location = New System.Drawing.Point(61, 41)
        Me.lblFtype.Name = "lblFtype"
        Me.lblFtype.Size = New System.Drawing.Size(288, 16)
        Me.lblFtype.TabIndex = 63
        Me.lblFtype.Text = "รูปแบบ :"
        '
        'Cal
        '
        Me.Cal.BindableValue = New Date(2005, 3, 9, 0, 0, 0, 0)
        Me.Cal.CustomFormat = "dd/MMM/yyyy"
        Me.Cal.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.Cal.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.Cal.DropDownCalendar.Name = ""
        Me.Cal.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.Cal.DropDownCalendar.TabIndex = 0
        Me.Cal.Location = New System.Drawing.Point(272, 135)
        Me.Cal.Name = "Cal"
        Me.Cal.Size = New System.Drawing.Size(112, 20)
        Me.Cal.TabIndex = 62
        Me.Cal.Value = New Date(2005, 3, 9, 0, 0, 0, 0)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(208, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "วันที่จ่ายเงิน"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "ธนาคาร"
        '
        'mccBankName
        '
        Me.mccBankName.BackColor = System.Drawing.SystemColors.Window
        Me.mccBankName.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout19.LayoutString = resources.GetString("GridEXLayout19.LayoutString")
        Me.mccBankName.DesignTimeLayout = GridEXLayout19
        Me.mccBankName.DisplayMember = "BankNameT"
        Me.mccBankName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccBankName.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccBankName.Location = New System.Drawing.Point(65, 16)
        Me.mccBankName.Name = "mccBankName"
        Me.mccBankName.Size = New System.Drawing.Size(528, 20)
        Me.mccBankName.TabIndex = 59
        Me.mccBankName.ValueMember = "FormatBankID"
        '
        'GridEX3
        '
        Me.GridEX3.AlternatingColors = True
        Me.GridEX3.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX3.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout20.LayoutString = resources.GetString("GridEXLayout20.LayoutString")
        Me.GridEX3.DesignTimeLayout = GridEXLayout20
        Me.GridEX3.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX3.GroupByBoxVisible = False
        Me.GridEX3.Location = New System.Drawing.Point(608, 16)
        Me.GridEX3.Name = "GridEX3"
        Me.GridEX3.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.GridEX3.Size = New System.Drawing.Size(112, 133)
        Me.GridEX3.TabIndex = 450
        Me.GridEX3.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(309, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "เดือน"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.cmbPerson1)
        Me.GroupBox2.Controls.Add(Me.cmbLimit2)
        Me.GroupBox2.Controls.Add(Me.cmbLimit1)
        Me.GroupBox2.Controls.Add(Me.rdiPersonCode)
        Me.GroupBox2.Controls.Add(Me.rdiGroup)
        Me.GroupBox2.Controls.Add(Me.rdiAll)
        Me.GroupBox2.Controls.Add(Me.cmbPerson2)
        Me.GroupBox2.Controls.Add(Me.cmbGroup)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.Location = New System.Drawing.Point(21, 203)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(384, 111)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        '
        'cmbPerson1
        '
        Me.cmbPerson1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout21.LayoutString = resources.GetString("GridEXLayout21.LayoutString")
        Me.cmbPerson1.DesignTimeLayout = GridEXLayout21
        Me.cmbPerson1.DisplayMember = "FNameT"
        Me.cmbPerson1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPerson1.Location = New System.Drawing.Point(89, 82)
        Me.cmbPerson1.Name = "cmbPerson1"
        Me.cmbPerson1.Size = New System.Drawing.Size(124, 20)
        Me.cmbPerson1.TabIndex = 38
        Me.cmbPerson1.ValueMember = "PersonCode"
        '
        'cmbLimit2
        '
        Me.cmbLimit2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout22.LayoutString = resources.GetString("GridEXLayout22.LayoutString")
        Me.cmbLimit2.DesignTimeLayout = GridEXLayout22
        Me.cmbLimit2.DisplayMember = ""
        Me.cmbLimit2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbLimit2.Location = New System.Drawing.Point(235, 58)
        Me.cmbLimit2.Name = "cmbLimit2"
        Me.cmbLimit2.Size = New System.Drawing.Size(141, 20)
        Me.cmbLimit2.TabIndex = 47
        Me.cmbLimit2.ValueMember = ""
        '
        'cmbLimit1
        '
        Me.cmbLimit1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout23.LayoutString = resources.GetString("GridEXLayout23.LayoutString")
        Me.cmbLimit1.DesignTimeLayout = GridEXLayout23
        Me.cmbLimit1.DisplayMember = ""
        Me.cmbLimit1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbLimit1.Location = New System.Drawing.Point(89, 58)
        Me.cmbLimit1.Name = "cmbLimit1"
        Me.cmbLimit1.Size = New System.Drawing.Size(124, 20)
        Me.cmbLimit1.TabIndex = 46
        Me.cmbLimit1.ValueMember = ""
        '
        'rdiPersonCode
        '
        Me.rdiPersonCode.Location = New System.Drawing.Point(8, 82)
        Me.rdiPersonCode.Name = "rdiPersonCode"
        Me.rdiPersonCode.Size = New System.Drawing.Size(80, 16)
        Me.rdiPersonCode.TabIndex = 43
        Me.rdiPersonCode.Text = "รหัสพนักงาน"
        '
        'rdiGroup
        '
        Me.rdiGroup.Location = New System.Drawing.Point(8, 34)
        Me.rdiGroup.Name = "rdiGroup"
        Me.rdiGroup.Size = New System.Drawing.Size(72, 24)
        Me.rdiGroup.TabIndex = 42
        Me.rdiGroup.Text = "กลุ่มข้อมูล"
        '
        'rdiAll
        '
        Me.rdiAll.Checked = True
        Me.rdiAll.Location = New System.Drawing.Point(8, 10)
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
        GridEXLayout24.LayoutString = resources.GetString("GridEXLayout24.LayoutString")
        Me.cmbPerson2.DesignTimeLayout = GridEXLayout24
        Me.cmbPerson2.DisplayMember = "FNameT"
        Me.cmbPerson2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPerson2.Location = New System.Drawing.Point(235, 82)
        Me.cmbPerson2.Name = "cmbPerson2"
        Me.cmbPerson2.Size = New System.Drawing.Size(141, 20)
        Me.cmbPerson2.TabIndex = 40
        Me.cmbPerson2.ValueMember = "PersonCode"
        '
        'cmbGroup
        '
        Me.cmbGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout25.LayoutString = resources.GetString("GridEXLayout25.LayoutString")
        Me.cmbGroup.DesignTimeLayout = GridEXLayout25
        Me.cmbGroup.DisplayMember = "tblLabelT"
        Me.cmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbGroup.Location = New System.Drawing.Point(89, 34)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(287, 20)
        Me.cmbGroup.TabIndex = 39
        Me.cmbGroup.ValueMember = "ID"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(214, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 16)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "ถึง"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(214, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 16)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "ถึง"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(32, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "ขอบเขต"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(187, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 52
        Me.Label9.Text = "ปี"
        '
        'cmbPeriod
        '
        Me.cmbPeriod.ItemHeight = 13
        Me.cmbPeriod.Location = New System.Drawing.Point(541, 12)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(56, 21)
        Me.cmbPeriod.TabIndex = 53
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth.Items.AddRange(New Object() {"มกราคม (January)", "กุมภาพันธ์ (February)", "มีนาคม (March)", "เมษายน (April)", "พฤษภาคม (May)", "มิถุนายน (June)", "กรกฏาคม (July)", "สิงหาคม (August)", "กันยายน (September)", "ตุลาคม (October)", "พฤศจิกายน (November)", "ธันวาคม (December)"})
        Me.cmbMonth.Location = New System.Drawing.Point(357, 12)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(120, 21)
        Me.cmbMonth.TabIndex = 54
        '
        'btnEmailConfig
        '
        Me.btnEmailConfig.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEmailConfig.Location = New System.Drawing.Point(575, 461)
        Me.btnEmailConfig.Name = "btnEmailConfig"
        Me.btnEmailConfig.Size = New System.Drawing.Size(74, 24)
        Me.btnEmailConfig.TabIndex = 476
        Me.btnEmailConfig.Text = "ตั้งค่าอีเมล์"
        Me.btnEmailConfig.UseVisualStyleBackColor = True
        Me.btnEmailConfig.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage2.Controls.Add(Me.Button7)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.GridEX1)
        Me.TabPage2.Controls.Add(Me.XpGradientPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(792, 485)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "รูปแบบรายงาน"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(608, 447)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(80, 24)
        Me.Button7.TabIndex = 40
        Me.Button7.Text = "แก้ไข"
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(200, 447)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(128, 24)
        Me.Button6.TabIndex = 39
        Me.Button6.Text = "Add FormatBankDetail"
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(104, 447)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(88, 24)
        Me.Button5.TabIndex = 38
        Me.Button5.Text = "Add FormatBank"
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(8, 447)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(88, 24)
        Me.Button4.TabIndex = 37
        Me.Button4.Text = "AddBankName"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(696, 447)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "บันทึก"
        '
        'GridEX1
        '
        Me.GridEX1.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout26.LayoutString = resources.GetString("GridEXLayout26.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout26
        Me.GridEX1.Enabled = False
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(8, 12)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(776, 427)
        Me.GridEX1.TabIndex = 2
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.Button11)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(792, 485)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 41
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button11.Location = New System.Drawing.Point(501, 447)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(101, 24)
        Me.Button11.TabIndex = 37
        Me.Button11.Text = "CheckFormatBank"
        Me.Button11.Visible = False
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'frmDiskBank
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(800, 511)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDiskBank"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ส่งธนาคาร"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GbCiti.ResumeLayout(False)
        Me.GbCiti.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.cry1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GBYMP2.ResumeLayout(False)
        Me.GBYMP2.PerformLayout()
        Me.GbSCB.ResumeLayout(False)
        Me.GbSCB.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GBHSBC.ResumeLayout(False)
        Me.GBHSBC.PerformLayout()
        Me.gbClientname.ResumeLayout(False)
        Me.gbClientname.PerformLayout()
        Me.gbRenvenex.ResumeLayout(False)
        Me.GBBanksouce.ResumeLayout(False)
        Me.GBBanksouce.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents GbCiti As System.Windows.Forms.GroupBox
    Friend WithEvents rbTel As System.Windows.Forms.RadioButton
    Friend WithEvents rbIdentity As System.Windows.Forms.RadioButton
    Friend WithEvents RBSame As System.Windows.Forms.RadioButton
    Friend WithEvents RBNext As System.Windows.Forms.RadioButton
    Friend WithEvents ChkPP As System.Windows.Forms.CheckBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents btnCancelProcess As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents chktimeout As System.Windows.Forms.CheckBox
    Friend WithEvents chkNT As System.Windows.Forms.CheckBox
    Friend WithEvents rbA As System.Windows.Forms.RadioButton
    Friend WithEvents rbS As System.Windows.Forms.RadioButton
    Friend WithEvents rbN As System.Windows.Forms.RadioButton
    Friend WithEvents Chnoresign As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chknumchou As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Acccom2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkCiti As System.Windows.Forms.CheckBox
    Friend WithEvents Acccom3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GbSCB As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents rbsms As System.Windows.Forms.RadioButton
    Friend WithEvents rbMail As System.Windows.Forms.RadioButton
    Friend WithEvents rbnon As System.Windows.Forms.RadioButton
    Friend WithEvents chkMedia As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GBHSBC As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents gbClientname As System.Windows.Forms.GroupBox
    Friend WithEvents txtClientname As System.Windows.Forms.TextBox
    Friend WithEvents gbRenvenex As System.Windows.Forms.GroupBox
    Friend WithEvents GBBanksouce As System.Windows.Forms.GroupBox
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents mccBankSouce As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents AccSouce As System.Windows.Forms.TextBox
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents cmbActiveMode As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCharge As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmbAdviceForm As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbOutputType As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbInputType As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblFtype As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rdiAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnEmailConfig As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
End Class
