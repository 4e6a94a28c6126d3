<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigProvidentF
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigProvidentF))
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout10 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout11 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout12 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.calen1 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.chkcutPeriod = New System.Windows.Forms.CheckBox()
        Me.gbCopy = New System.Windows.Forms.GroupBox()
        Me.GridEX4 = New Janus.Windows.GridEX.GridEX()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.mcc_Company = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rdiMuch = New System.Windows.Forms.RadioButton()
        Me.rdiSmall = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel3 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.TC_M8 = New System.Windows.Forms.TextBox()
        Me.TC_M9 = New System.Windows.Forms.TextBox()
        Me.TC_M6 = New System.Windows.Forms.TextBox()
        Me.TC_M7 = New System.Windows.Forms.TextBox()
        Me.TC_M3 = New System.Windows.Forms.TextBox()
        Me.TC_M2 = New System.Windows.Forms.TextBox()
        Me.TC_M4 = New System.Windows.Forms.TextBox()
        Me.TC_M5 = New System.Windows.Forms.TextBox()
        Me.TC_M1 = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtPFT8 = New System.Windows.Forms.TextBox()
        Me.txtPFT9 = New System.Windows.Forms.TextBox()
        Me.txtPFF8 = New System.Windows.Forms.TextBox()
        Me.txtPFF9 = New System.Windows.Forms.TextBox()
        Me.txtPAge8 = New System.Windows.Forms.TextBox()
        Me.txtPAge9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.txtPFT6 = New System.Windows.Forms.TextBox()
        Me.txtPFT7 = New System.Windows.Forms.TextBox()
        Me.txtPFT3 = New System.Windows.Forms.TextBox()
        Me.txtPFT2 = New System.Windows.Forms.TextBox()
        Me.txtPFT4 = New System.Windows.Forms.TextBox()
        Me.txtPFT5 = New System.Windows.Forms.TextBox()
        Me.txtPFT1 = New System.Windows.Forms.TextBox()
        Me.txtPFF6 = New System.Windows.Forms.TextBox()
        Me.txtPFF7 = New System.Windows.Forms.TextBox()
        Me.txtPFF3 = New System.Windows.Forms.TextBox()
        Me.txtPFF2 = New System.Windows.Forms.TextBox()
        Me.txtPFF4 = New System.Windows.Forms.TextBox()
        Me.txtPFF5 = New System.Windows.Forms.TextBox()
        Me.txtPFF1 = New System.Windows.Forms.TextBox()
        Me.txtPAge6 = New System.Windows.Forms.TextBox()
        Me.txtPAge7 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.txtPAge3 = New System.Windows.Forms.TextBox()
        Me.txtPAge2 = New System.Windows.Forms.TextBox()
        Me.txtPAge4 = New System.Windows.Forms.TextBox()
        Me.txtPAge5 = New System.Windows.Forms.TextBox()
        Me.txtPAge1 = New System.Windows.Forms.TextBox()
        Me.txtIDN2 = New System.Windows.Forms.TextBox()
        Me.txtIDN3 = New System.Windows.Forms.TextBox()
        Me.txtIDN4 = New System.Windows.Forms.TextBox()
        Me.txtIDN5 = New System.Windows.Forms.TextBox()
        Me.txtIDN1 = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel4 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.grpLevel = New Janus.Windows.GridEX.GridEX()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.grpSetPF = New Janus.Windows.GridEX.GridEX()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.rdiAge = New System.Windows.Forms.RadioButton()
        Me.rdiStart = New System.Windows.Forms.RadioButton()
        Me.rdiProb = New System.Windows.Forms.RadioButton()
        Me.rdiProvident = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.tlbMenubar = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton18 = New System.Windows.Forms.ToolBarButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbType3 = New System.Windows.Forms.ComboBox()
        Me.cmbType2 = New System.Windows.Forms.ComboBox()
        Me.txtCond3 = New System.Windows.Forms.TextBox()
        Me.txtM32 = New System.Windows.Forms.TextBox()
        Me.txtM3 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtcond2 = New System.Windows.Forms.TextBox()
        Me.txtM22 = New System.Windows.Forms.TextBox()
        Me.txtM2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbType1 = New System.Windows.Forms.ComboBox()
        Me.txtcond1 = New System.Windows.Forms.TextBox()
        Me.txtM12 = New System.Windows.Forms.TextBox()
        Me.txtM1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cmbTypeC3 = New System.Windows.Forms.ComboBox()
        Me.cmbTypeC2 = New System.Windows.Forms.ComboBox()
        Me.txtCondC3 = New System.Windows.Forms.TextBox()
        Me.txtMC32 = New System.Windows.Forms.TextBox()
        Me.txtMC3 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCondC2 = New System.Windows.Forms.TextBox()
        Me.txtMC22 = New System.Windows.Forms.TextBox()
        Me.txtMC2 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbTypeC1 = New System.Windows.Forms.ComboBox()
        Me.txtCondC1 = New System.Windows.Forms.TextBox()
        Me.txtMC12 = New System.Windows.Forms.TextBox()
        Me.txtMc1 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.P1 = New System.Windows.Forms.Panel()
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar()
        Me.P2 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkNoPay = New System.Windows.Forms.CheckBox()
        Me.chkTax = New System.Windows.Forms.CheckBox()
        Me.cmbLimit2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbLimit1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.rdiType = New System.Windows.Forms.RadioButton()
        Me.rdiPersonCode = New System.Windows.Forms.RadioButton()
        Me.rdiGroup = New System.Windows.Forms.RadioButton()
        Me.rdiAll = New System.Windows.Forms.RadioButton()
        Me.cmbPerson2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbGroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbPerson1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.MultiColumnCombo1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.TextBox56 = New System.Windows.Forms.TextBox()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.TextBox58 = New System.Windows.Forms.TextBox()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.TextBox60 = New System.Windows.Forms.TextBox()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.TextBox72 = New System.Windows.Forms.TextBox()
        Me.TextBox73 = New System.Windows.Forms.TextBox()
        Me.TextBox74 = New System.Windows.Forms.TextBox()
        Me.TextBox75 = New System.Windows.Forms.TextBox()
        Me.TextBox76 = New System.Windows.Forms.TextBox()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.gbCopy.SuspendLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.XpGradientPanel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.XpGradientPanel4.SuspendLayout()
        CType(Me.grpLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.grpSetPF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.XpGradientPanel2.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.P1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 518)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(805, 24)
        Me.StatusBar1.TabIndex = 2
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
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.calen1)
        Me.GroupBox2.Controls.Add(Me.chkcutPeriod)
        Me.GroupBox2.Controls.Add(Me.gbCopy)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.rdiMuch)
        Me.GroupBox2.Controls.Add(Me.rdiSmall)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TabControl2)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(750, 383)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ตั้งค่ากองทุนสำรองเลี้ยงชีพ"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(582, 80)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(96, 21)
        Me.Button7.TabIndex = 458
        Me.Button7.Text = "ตั้งค่ากองทุนกลุ่ม 2"
        Me.Button7.UseVisualStyleBackColor = False
        Me.Button7.Visible = False
        '
        'calen1
        '
        Me.calen1.BindableValue = New Date(2020, 3, 31, 0, 0, 0, 0)
        Me.calen1.CustomFormat = "dd/MMM"
        Me.calen1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.calen1.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.calen1.DropDownCalendar.Name = ""
        Me.calen1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.calen1.DropDownCalendar.TabIndex = 0
        Me.calen1.Location = New System.Drawing.Point(348, 50)
        Me.calen1.Name = "calen1"
        Me.calen1.Nullable = True
        Me.calen1.ShowNullButton = True
        Me.calen1.Size = New System.Drawing.Size(80, 20)
        Me.calen1.TabIndex = 449
        Me.calen1.Value = New Date(2020, 3, 31, 0, 0, 0, 0)
        Me.calen1.Visible = False
        '
        'chkcutPeriod
        '
        Me.chkcutPeriod.BackColor = System.Drawing.Color.Transparent
        Me.chkcutPeriod.Location = New System.Drawing.Point(326, 53)
        Me.chkcutPeriod.Name = "chkcutPeriod"
        Me.chkcutPeriod.Size = New System.Drawing.Size(27, 14)
        Me.chkcutPeriod.TabIndex = 457
        Me.chkcutPeriod.UseVisualStyleBackColor = False
        Me.chkcutPeriod.Visible = False
        '
        'gbCopy
        '
        Me.gbCopy.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.gbCopy.BackColor = System.Drawing.Color.Transparent
        Me.gbCopy.Controls.Add(Me.GridEX4)
        Me.gbCopy.Controls.Add(Me.Button3)
        Me.gbCopy.Controls.Add(Me.Button4)
        Me.gbCopy.Controls.Add(Me.Label52)
        Me.gbCopy.Controls.Add(Me.Button5)
        Me.gbCopy.Controls.Add(Me.mcc_Company)
        Me.gbCopy.Location = New System.Drawing.Point(188, 10)
        Me.gbCopy.Name = "gbCopy"
        Me.gbCopy.Size = New System.Drawing.Size(146, 366)
        Me.gbCopy.TabIndex = 209
        Me.gbCopy.TabStop = False
        Me.gbCopy.Visible = False
        '
        'GridEX4
        '
        Me.GridEX4.AlternatingColors = True
        Me.GridEX4.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX4.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX4.DesignTimeLayout = GridEXLayout1
        Me.GridEX4.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GridEX4.GroupByBoxVisible = False
        Me.GridEX4.Location = New System.Drawing.Point(8, 16)
        Me.GridEX4.Name = "GridEX4"
        Me.GridEX4.Size = New System.Drawing.Size(368, 306)
        Me.GridEX4.TabIndex = 27
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(120, 328)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 24)
        Me.Button3.TabIndex = 26
        Me.Button3.Text = "ลบทั้งหมด"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(296, 328)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 24)
        Me.Button4.TabIndex = 25
        Me.Button4.Text = "ปิด"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label52.Location = New System.Drawing.Point(8, 32)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(35, 13)
        Me.Label52.TabIndex = 24
        Me.Label52.Text = "บริษัท"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(208, 328)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 24)
        Me.Button5.TabIndex = 23
        Me.Button5.Text = "ตกลง"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'mcc_Company
        '
        Me.mcc_Company.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_Company.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.mcc_Company.DesignTimeLayout = GridEXLayout2
        Me.mcc_Company.DisplayMember = "Company_NameT"
        Me.mcc_Company.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_Company.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mcc_Company.Location = New System.Drawing.Point(48, 24)
        Me.mcc_Company.Name = "mcc_Company"
        Me.mcc_Company.Size = New System.Drawing.Size(240, 20)
        Me.mcc_Company.TabIndex = 22
        Me.mcc_Company.ValueMember = "ID_Company"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(30, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(648, 24)
        Me.Label6.TabIndex = 208
        Me.Label6.Text = " วิธีการจ่ายเงินสะสม-เงินสมทบเข้ากองทุนสำรองเลี้ยงชีพ"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(462, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 18)
        Me.Label4.TabIndex = 207
        Me.Label4.Text = "บริษัท (%)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(582, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 18)
        Me.Label3.TabIndex = 206
        Me.Label3.Text = "พนักงาน (%)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(462, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 19)
        Me.Label2.TabIndex = 205
        Me.Label2.Text = "อัตราร้อยละเงินกองทุนจากเงินเดือน"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdiMuch
        '
        Me.rdiMuch.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.rdiMuch.BackColor = System.Drawing.Color.White
        Me.rdiMuch.Enabled = False
        Me.rdiMuch.Location = New System.Drawing.Point(46, 61)
        Me.rdiMuch.Name = "rdiMuch"
        Me.rdiMuch.Size = New System.Drawing.Size(248, 16)
        Me.rdiMuch.TabIndex = 204
        Me.rdiMuch.Text = "อายุงาน น้อยกว่าเท่ากับ (<=) (ปี)"
        Me.rdiMuch.UseVisualStyleBackColor = False
        '
        'rdiSmall
        '
        Me.rdiSmall.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.rdiSmall.BackColor = System.Drawing.Color.White
        Me.rdiSmall.Enabled = False
        Me.rdiSmall.Location = New System.Drawing.Point(46, 45)
        Me.rdiSmall.Name = "rdiSmall"
        Me.rdiSmall.Size = New System.Drawing.Size(248, 16)
        Me.rdiSmall.TabIndex = 203
        Me.rdiSmall.Text = "อายุงาน น้อยกว่า (<) (ปี)"
        Me.rdiSmall.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(30, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 37)
        Me.Label1.TabIndex = 202
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Location = New System.Drawing.Point(11, 81)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(733, 275)
        Me.TabControl2.TabIndex = 209
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.XpGradientPanel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(725, 249)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "ตั้งค่ากองทุนสำรองเลี้ยงชีพ"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'XpGradientPanel3
        '
        Me.XpGradientPanel3.Controls.Add(Me.TC_M8)
        Me.XpGradientPanel3.Controls.Add(Me.TC_M9)
        Me.XpGradientPanel3.Controls.Add(Me.TC_M6)
        Me.XpGradientPanel3.Controls.Add(Me.TC_M7)
        Me.XpGradientPanel3.Controls.Add(Me.TC_M3)
        Me.XpGradientPanel3.Controls.Add(Me.TC_M2)
        Me.XpGradientPanel3.Controls.Add(Me.TC_M4)
        Me.XpGradientPanel3.Controls.Add(Me.TC_M5)
        Me.XpGradientPanel3.Controls.Add(Me.TC_M1)
        Me.XpGradientPanel3.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel3.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel3.Location = New System.Drawing.Point(3, 3)
        Me.XpGradientPanel3.Name = "XpGradientPanel3"
        Me.XpGradientPanel3.Size = New System.Drawing.Size(719, 243)
        Me.XpGradientPanel3.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel3.TabIndex = 211
        '
        'TC_M8
        '
        Me.TC_M8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TC_M8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC_M8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TC_M8.Location = New System.Drawing.Point(664, 181)
        Me.TC_M8.Name = "TC_M8"
        Me.TC_M8.Size = New System.Drawing.Size(37, 22)
        Me.TC_M8.TabIndex = 195
        Me.TC_M8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TC_M8.Visible = False
        '
        'TC_M9
        '
        Me.TC_M9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TC_M9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC_M9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TC_M9.Location = New System.Drawing.Point(664, 205)
        Me.TC_M9.Name = "TC_M9"
        Me.TC_M9.Size = New System.Drawing.Size(37, 22)
        Me.TC_M9.TabIndex = 194
        Me.TC_M9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TC_M9.Visible = False
        '
        'TC_M6
        '
        Me.TC_M6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TC_M6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC_M6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TC_M6.Location = New System.Drawing.Point(664, 133)
        Me.TC_M6.Name = "TC_M6"
        Me.TC_M6.Size = New System.Drawing.Size(37, 22)
        Me.TC_M6.TabIndex = 193
        Me.TC_M6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TC_M6.Visible = False
        '
        'TC_M7
        '
        Me.TC_M7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TC_M7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC_M7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TC_M7.Location = New System.Drawing.Point(664, 157)
        Me.TC_M7.Name = "TC_M7"
        Me.TC_M7.Size = New System.Drawing.Size(37, 22)
        Me.TC_M7.TabIndex = 192
        Me.TC_M7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TC_M7.Visible = False
        '
        'TC_M3
        '
        Me.TC_M3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TC_M3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC_M3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TC_M3.Location = New System.Drawing.Point(664, 61)
        Me.TC_M3.Name = "TC_M3"
        Me.TC_M3.Size = New System.Drawing.Size(37, 22)
        Me.TC_M3.TabIndex = 191
        Me.TC_M3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TC_M3.Visible = False
        '
        'TC_M2
        '
        Me.TC_M2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TC_M2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC_M2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TC_M2.Location = New System.Drawing.Point(664, 37)
        Me.TC_M2.Name = "TC_M2"
        Me.TC_M2.Size = New System.Drawing.Size(37, 22)
        Me.TC_M2.TabIndex = 190
        Me.TC_M2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TC_M2.Visible = False
        '
        'TC_M4
        '
        Me.TC_M4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TC_M4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC_M4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TC_M4.Location = New System.Drawing.Point(664, 85)
        Me.TC_M4.Name = "TC_M4"
        Me.TC_M4.Size = New System.Drawing.Size(37, 22)
        Me.TC_M4.TabIndex = 189
        Me.TC_M4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TC_M4.Visible = False
        '
        'TC_M5
        '
        Me.TC_M5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TC_M5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC_M5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TC_M5.Location = New System.Drawing.Point(664, 109)
        Me.TC_M5.Name = "TC_M5"
        Me.TC_M5.Size = New System.Drawing.Size(37, 22)
        Me.TC_M5.TabIndex = 188
        Me.TC_M5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TC_M5.Visible = False
        '
        'TC_M1
        '
        Me.TC_M1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TC_M1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC_M1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TC_M1.Location = New System.Drawing.Point(664, 13)
        Me.TC_M1.Name = "TC_M1"
        Me.TC_M1.Size = New System.Drawing.Size(37, 22)
        Me.TC_M1.TabIndex = 187
        Me.TC_M1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TC_M1.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.txtPFT8)
        Me.GroupBox3.Controls.Add(Me.txtPFT9)
        Me.GroupBox3.Controls.Add(Me.txtPFF8)
        Me.GroupBox3.Controls.Add(Me.txtPFF9)
        Me.GroupBox3.Controls.Add(Me.txtPAge8)
        Me.GroupBox3.Controls.Add(Me.txtPAge9)
        Me.GroupBox3.Controls.Add(Me.TextBox10)
        Me.GroupBox3.Controls.Add(Me.TextBox11)
        Me.GroupBox3.Controls.Add(Me.txtPFT6)
        Me.GroupBox3.Controls.Add(Me.txtPFT7)
        Me.GroupBox3.Controls.Add(Me.txtPFT3)
        Me.GroupBox3.Controls.Add(Me.txtPFT2)
        Me.GroupBox3.Controls.Add(Me.txtPFT4)
        Me.GroupBox3.Controls.Add(Me.txtPFT5)
        Me.GroupBox3.Controls.Add(Me.txtPFT1)
        Me.GroupBox3.Controls.Add(Me.txtPFF6)
        Me.GroupBox3.Controls.Add(Me.txtPFF7)
        Me.GroupBox3.Controls.Add(Me.txtPFF3)
        Me.GroupBox3.Controls.Add(Me.txtPFF2)
        Me.GroupBox3.Controls.Add(Me.txtPFF4)
        Me.GroupBox3.Controls.Add(Me.txtPFF5)
        Me.GroupBox3.Controls.Add(Me.txtPFF1)
        Me.GroupBox3.Controls.Add(Me.txtPAge6)
        Me.GroupBox3.Controls.Add(Me.txtPAge7)
        Me.GroupBox3.Controls.Add(Me.TextBox25)
        Me.GroupBox3.Controls.Add(Me.TextBox26)
        Me.GroupBox3.Controls.Add(Me.txtPAge3)
        Me.GroupBox3.Controls.Add(Me.txtPAge2)
        Me.GroupBox3.Controls.Add(Me.txtPAge4)
        Me.GroupBox3.Controls.Add(Me.txtPAge5)
        Me.GroupBox3.Controls.Add(Me.txtPAge1)
        Me.GroupBox3.Controls.Add(Me.txtIDN2)
        Me.GroupBox3.Controls.Add(Me.txtIDN3)
        Me.GroupBox3.Controls.Add(Me.txtIDN4)
        Me.GroupBox3.Controls.Add(Me.txtIDN5)
        Me.GroupBox3.Controls.Add(Me.txtIDN1)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(697, 232)
        Me.GroupBox3.TabIndex = 25
        Me.GroupBox3.TabStop = False
        '
        'txtPFT8
        '
        Me.txtPFT8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFT8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFT8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFT8.Location = New System.Drawing.Point(551, 180)
        Me.txtPFT8.Name = "txtPFT8"
        Me.txtPFT8.Size = New System.Drawing.Size(96, 22)
        Me.txtPFT8.TabIndex = 186
        Me.txtPFT8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFT9
        '
        Me.txtPFT9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFT9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFT9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFT9.Location = New System.Drawing.Point(551, 204)
        Me.txtPFT9.Name = "txtPFT9"
        Me.txtPFT9.Size = New System.Drawing.Size(96, 22)
        Me.txtPFT9.TabIndex = 185
        Me.txtPFT9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFF8
        '
        Me.txtPFF8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFF8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFF8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFF8.Location = New System.Drawing.Point(431, 180)
        Me.txtPFF8.Name = "txtPFF8"
        Me.txtPFF8.Size = New System.Drawing.Size(96, 22)
        Me.txtPFF8.TabIndex = 184
        Me.txtPFF8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFF9
        '
        Me.txtPFF9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFF9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFF9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFF9.Location = New System.Drawing.Point(431, 204)
        Me.txtPFF9.Name = "txtPFF9"
        Me.txtPFF9.Size = New System.Drawing.Size(96, 22)
        Me.txtPFF9.TabIndex = 183
        Me.txtPFF9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPAge8
        '
        Me.txtPAge8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAge8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPAge8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAge8.Location = New System.Drawing.Point(143, 180)
        Me.txtPAge8.Name = "txtPAge8"
        Me.txtPAge8.Size = New System.Drawing.Size(128, 22)
        Me.txtPAge8.TabIndex = 182
        Me.txtPAge8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPAge9
        '
        Me.txtPAge9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAge9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPAge9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAge9.Location = New System.Drawing.Point(143, 204)
        Me.txtPAge9.Name = "txtPAge9"
        Me.txtPAge9.Size = New System.Drawing.Size(128, 22)
        Me.txtPAge9.TabIndex = 181
        Me.txtPAge9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox10
        '
        Me.TextBox10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(47, 180)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(48, 22)
        Me.TextBox10.TabIndex = 180
        Me.TextBox10.Text = "8"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox11
        '
        Me.TextBox11.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(47, 204)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(48, 22)
        Me.TextBox11.TabIndex = 179
        Me.TextBox11.Text = "9"
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFT6
        '
        Me.txtPFT6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFT6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFT6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFT6.Location = New System.Drawing.Point(551, 132)
        Me.txtPFT6.Name = "txtPFT6"
        Me.txtPFT6.Size = New System.Drawing.Size(96, 22)
        Me.txtPFT6.TabIndex = 178
        Me.txtPFT6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFT7
        '
        Me.txtPFT7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFT7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFT7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFT7.Location = New System.Drawing.Point(551, 156)
        Me.txtPFT7.Name = "txtPFT7"
        Me.txtPFT7.Size = New System.Drawing.Size(96, 22)
        Me.txtPFT7.TabIndex = 177
        Me.txtPFT7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFT3
        '
        Me.txtPFT3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFT3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFT3.Location = New System.Drawing.Point(551, 60)
        Me.txtPFT3.Name = "txtPFT3"
        Me.txtPFT3.Size = New System.Drawing.Size(96, 22)
        Me.txtPFT3.TabIndex = 176
        Me.txtPFT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFT2
        '
        Me.txtPFT2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFT2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFT2.Location = New System.Drawing.Point(551, 36)
        Me.txtPFT2.Name = "txtPFT2"
        Me.txtPFT2.Size = New System.Drawing.Size(96, 22)
        Me.txtPFT2.TabIndex = 175
        Me.txtPFT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFT4
        '
        Me.txtPFT4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFT4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFT4.Location = New System.Drawing.Point(551, 84)
        Me.txtPFT4.Name = "txtPFT4"
        Me.txtPFT4.Size = New System.Drawing.Size(96, 22)
        Me.txtPFT4.TabIndex = 174
        Me.txtPFT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFT5
        '
        Me.txtPFT5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFT5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFT5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFT5.Location = New System.Drawing.Point(551, 108)
        Me.txtPFT5.Name = "txtPFT5"
        Me.txtPFT5.Size = New System.Drawing.Size(96, 22)
        Me.txtPFT5.TabIndex = 173
        Me.txtPFT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFT1
        '
        Me.txtPFT1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFT1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFT1.Location = New System.Drawing.Point(551, 12)
        Me.txtPFT1.Name = "txtPFT1"
        Me.txtPFT1.Size = New System.Drawing.Size(96, 22)
        Me.txtPFT1.TabIndex = 172
        Me.txtPFT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFF6
        '
        Me.txtPFF6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFF6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFF6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFF6.Location = New System.Drawing.Point(431, 132)
        Me.txtPFF6.Name = "txtPFF6"
        Me.txtPFF6.Size = New System.Drawing.Size(96, 22)
        Me.txtPFF6.TabIndex = 171
        Me.txtPFF6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFF7
        '
        Me.txtPFF7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFF7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFF7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFF7.Location = New System.Drawing.Point(431, 156)
        Me.txtPFF7.Name = "txtPFF7"
        Me.txtPFF7.Size = New System.Drawing.Size(96, 22)
        Me.txtPFF7.TabIndex = 170
        Me.txtPFF7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFF3
        '
        Me.txtPFF3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFF3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFF3.Location = New System.Drawing.Point(431, 60)
        Me.txtPFF3.Name = "txtPFF3"
        Me.txtPFF3.Size = New System.Drawing.Size(96, 22)
        Me.txtPFF3.TabIndex = 169
        Me.txtPFF3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFF2
        '
        Me.txtPFF2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFF2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFF2.Location = New System.Drawing.Point(431, 36)
        Me.txtPFF2.Name = "txtPFF2"
        Me.txtPFF2.Size = New System.Drawing.Size(96, 22)
        Me.txtPFF2.TabIndex = 168
        Me.txtPFF2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFF4
        '
        Me.txtPFF4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFF4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFF4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFF4.Location = New System.Drawing.Point(431, 84)
        Me.txtPFF4.Name = "txtPFF4"
        Me.txtPFF4.Size = New System.Drawing.Size(96, 22)
        Me.txtPFF4.TabIndex = 167
        Me.txtPFF4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFF5
        '
        Me.txtPFF5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFF5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFF5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFF5.Location = New System.Drawing.Point(431, 108)
        Me.txtPFF5.Name = "txtPFF5"
        Me.txtPFF5.Size = New System.Drawing.Size(96, 22)
        Me.txtPFF5.TabIndex = 166
        Me.txtPFF5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPFF1
        '
        Me.txtPFF1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPFF1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFF1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPFF1.Location = New System.Drawing.Point(431, 12)
        Me.txtPFF1.Name = "txtPFF1"
        Me.txtPFF1.Size = New System.Drawing.Size(96, 22)
        Me.txtPFF1.TabIndex = 165
        Me.txtPFF1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPAge6
        '
        Me.txtPAge6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAge6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPAge6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAge6.Location = New System.Drawing.Point(143, 132)
        Me.txtPAge6.Name = "txtPAge6"
        Me.txtPAge6.Size = New System.Drawing.Size(128, 22)
        Me.txtPAge6.TabIndex = 160
        Me.txtPAge6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPAge7
        '
        Me.txtPAge7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAge7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPAge7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAge7.Location = New System.Drawing.Point(143, 156)
        Me.txtPAge7.Name = "txtPAge7"
        Me.txtPAge7.Size = New System.Drawing.Size(128, 22)
        Me.txtPAge7.TabIndex = 159
        Me.txtPAge7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox25
        '
        Me.TextBox25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox25.Location = New System.Drawing.Point(47, 132)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(48, 22)
        Me.TextBox25.TabIndex = 158
        Me.TextBox25.Text = "6"
        Me.TextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox26
        '
        Me.TextBox26.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox26.Location = New System.Drawing.Point(47, 156)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(48, 22)
        Me.TextBox26.TabIndex = 157
        Me.TextBox26.Text = "7"
        Me.TextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPAge3
        '
        Me.txtPAge3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAge3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPAge3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAge3.Location = New System.Drawing.Point(143, 60)
        Me.txtPAge3.Name = "txtPAge3"
        Me.txtPAge3.Size = New System.Drawing.Size(128, 22)
        Me.txtPAge3.TabIndex = 145
        Me.txtPAge3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPAge2
        '
        Me.txtPAge2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAge2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPAge2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAge2.Location = New System.Drawing.Point(143, 36)
        Me.txtPAge2.Name = "txtPAge2"
        Me.txtPAge2.Size = New System.Drawing.Size(128, 22)
        Me.txtPAge2.TabIndex = 144
        Me.txtPAge2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPAge4
        '
        Me.txtPAge4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAge4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPAge4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAge4.Location = New System.Drawing.Point(143, 84)
        Me.txtPAge4.Name = "txtPAge4"
        Me.txtPAge4.Size = New System.Drawing.Size(128, 22)
        Me.txtPAge4.TabIndex = 143
        Me.txtPAge4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPAge5
        '
        Me.txtPAge5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAge5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPAge5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAge5.Location = New System.Drawing.Point(143, 108)
        Me.txtPAge5.Name = "txtPAge5"
        Me.txtPAge5.Size = New System.Drawing.Size(128, 22)
        Me.txtPAge5.TabIndex = 142
        Me.txtPAge5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPAge1
        '
        Me.txtPAge1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPAge1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPAge1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPAge1.Location = New System.Drawing.Point(143, 12)
        Me.txtPAge1.Name = "txtPAge1"
        Me.txtPAge1.Size = New System.Drawing.Size(128, 22)
        Me.txtPAge1.TabIndex = 141
        Me.txtPAge1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtIDN2
        '
        Me.txtIDN2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtIDN2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtIDN2.Location = New System.Drawing.Point(47, 36)
        Me.txtIDN2.Name = "txtIDN2"
        Me.txtIDN2.Size = New System.Drawing.Size(48, 22)
        Me.txtIDN2.TabIndex = 140
        Me.txtIDN2.Text = "2"
        Me.txtIDN2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtIDN3
        '
        Me.txtIDN3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtIDN3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDN3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtIDN3.Location = New System.Drawing.Point(47, 60)
        Me.txtIDN3.Name = "txtIDN3"
        Me.txtIDN3.Size = New System.Drawing.Size(48, 22)
        Me.txtIDN3.TabIndex = 139
        Me.txtIDN3.Text = "3"
        Me.txtIDN3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtIDN4
        '
        Me.txtIDN4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtIDN4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDN4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtIDN4.Location = New System.Drawing.Point(47, 84)
        Me.txtIDN4.Name = "txtIDN4"
        Me.txtIDN4.Size = New System.Drawing.Size(48, 22)
        Me.txtIDN4.TabIndex = 138
        Me.txtIDN4.Text = "4"
        Me.txtIDN4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtIDN5
        '
        Me.txtIDN5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtIDN5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDN5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtIDN5.Location = New System.Drawing.Point(47, 108)
        Me.txtIDN5.Name = "txtIDN5"
        Me.txtIDN5.Size = New System.Drawing.Size(48, 22)
        Me.txtIDN5.TabIndex = 137
        Me.txtIDN5.Text = "5"
        Me.txtIDN5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtIDN1
        '
        Me.txtIDN1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtIDN1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtIDN1.Location = New System.Drawing.Point(47, 12)
        Me.txtIDN1.Name = "txtIDN1"
        Me.txtIDN1.Size = New System.Drawing.Size(48, 22)
        Me.txtIDN1.TabIndex = 135
        Me.txtIDN1.Text = "1"
        Me.txtIDN1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.XpGradientPanel4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(725, 249)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "ตั้งค่ากองทุนสำรองเลี้ยงชีพ(พิเศษ)"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'XpGradientPanel4
        '
        Me.XpGradientPanel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel4.Controls.Add(Me.grpLevel)
        Me.XpGradientPanel4.Controls.Add(Me.GroupBox9)
        Me.XpGradientPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel4.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel4.Location = New System.Drawing.Point(3, 3)
        Me.XpGradientPanel4.Name = "XpGradientPanel4"
        Me.XpGradientPanel4.Size = New System.Drawing.Size(719, 243)
        Me.XpGradientPanel4.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel4.TabIndex = 344
        '
        'grpLevel
        '
        Me.grpLevel.AlternatingColors = True
        Me.grpLevel.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.grpLevel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpLevel.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.grpLevel.DesignTimeLayout = GridEXLayout3
        Me.grpLevel.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.grpLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpLevel.GroupByBoxVisible = False
        Me.grpLevel.Location = New System.Drawing.Point(13, 8)
        Me.grpLevel.Name = "grpLevel"
        Me.grpLevel.Size = New System.Drawing.Size(209, 225)
        Me.grpLevel.TabIndex = 7
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.Controls.Add(Me.BtnDelete)
        Me.GroupBox9.Controls.Add(Me.grpSetPF)
        Me.GroupBox9.Location = New System.Drawing.Point(228, -1)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(477, 239)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "อัตราร้อยละเงินกองทุนจากเงินเดือน"
        '
        'BtnDelete
        '
        Me.BtnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnDelete.Location = New System.Drawing.Point(68, 216)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(350, 23)
        Me.BtnDelete.TabIndex = 70
        Me.BtnDelete.Text = "ลบการตั้งค่าที่เลือก"
        Me.BtnDelete.UseVisualStyleBackColor = True
        '
        'grpSetPF
        '
        Me.grpSetPF.AlternatingColors = True
        Me.grpSetPF.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.grpSetPF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpSetPF.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.grpSetPF.DesignTimeLayout = GridEXLayout4
        Me.grpSetPF.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.grpSetPF.Enabled = False
        Me.grpSetPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpSetPF.GroupByBoxVisible = False
        Me.grpSetPF.Location = New System.Drawing.Point(13, 15)
        Me.grpSetPF.Name = "grpSetPF"
        Me.grpSetPF.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.grpSetPF.Size = New System.Drawing.Size(454, 199)
        Me.grpSetPF.TabIndex = 7
        '
        'RadioButton1
        '
        Me.RadioButton1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RadioButton1.BackColor = System.Drawing.Color.White
        Me.RadioButton1.Location = New System.Drawing.Point(570, 15)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(129, 24)
        Me.RadioButton1.TabIndex = 194
        Me.RadioButton1.Text = "วันเริ่มนับอายุกองทุน"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'rdiAge
        '
        Me.rdiAge.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.rdiAge.BackColor = System.Drawing.Color.White
        Me.rdiAge.Location = New System.Drawing.Point(406, 15)
        Me.rdiAge.Name = "rdiAge"
        Me.rdiAge.Size = New System.Drawing.Size(140, 24)
        Me.rdiAge.TabIndex = 193
        Me.rdiAge.Text = "วันเกิด (อายุ พนักงาน)"
        Me.rdiAge.UseVisualStyleBackColor = False
        '
        'rdiStart
        '
        Me.rdiStart.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.rdiStart.BackColor = System.Drawing.Color.White
        Me.rdiStart.Location = New System.Drawing.Point(48, 15)
        Me.rdiStart.Name = "rdiStart"
        Me.rdiStart.Size = New System.Drawing.Size(99, 24)
        Me.rdiStart.TabIndex = 190
        Me.rdiStart.Text = "วันเริ่มงาน"
        Me.rdiStart.UseVisualStyleBackColor = False
        '
        'rdiProb
        '
        Me.rdiProb.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.rdiProb.BackColor = System.Drawing.Color.White
        Me.rdiProb.Location = New System.Drawing.Point(153, 15)
        Me.rdiProb.Name = "rdiProb"
        Me.rdiProb.Size = New System.Drawing.Size(102, 24)
        Me.rdiProb.TabIndex = 192
        Me.rdiProb.Text = "วันบรรจุ"
        Me.rdiProb.UseVisualStyleBackColor = False
        '
        'rdiProvident
        '
        Me.rdiProvident.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.rdiProvident.BackColor = System.Drawing.Color.White
        Me.rdiProvident.Location = New System.Drawing.Point(261, 15)
        Me.rdiProvident.Name = "rdiProvident"
        Me.rdiProvident.Size = New System.Drawing.Size(117, 24)
        Me.rdiProvident.TabIndex = 191
        Me.rdiProvident.Text = "วันเริ่มเข้ากองทุน"
        Me.rdiProvident.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(26, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(690, 32)
        Me.Label5.TabIndex = 187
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
        Me.ImageList4.Images.SetKeyName(11, "")
        '
        'tlbMenubar
        '
        Me.tlbMenubar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMenubar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13, Me.ToolBarButton14, Me.ToolBarButton15, Me.ToolBarButton16, Me.ToolBarButton18})
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.ImageList = Me.ImageList4
        Me.tlbMenubar.Location = New System.Drawing.Point(0, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(805, 58)
        Me.tlbMenubar.TabIndex = 14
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
        'ToolBarButton14
        '
        Me.ToolBarButton14.Enabled = False
        Me.ToolBarButton14.Name = "ToolBarButton14"
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Enabled = False
        Me.ToolBarButton15.Name = "ToolBarButton15"
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.Enabled = False
        Me.ToolBarButton16.Name = "ToolBarButton16"
        '
        'ToolBarButton18
        '
        Me.ToolBarButton18.Enabled = False
        Me.ToolBarButton18.ImageIndex = 11
        Me.ToolBarButton18.Name = "ToolBarButton18"
        Me.ToolBarButton18.Text = "Copy"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 56)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 456)
        Me.TabControl1.TabIndex = 15
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage1.Controls.Add(Me.XpGradientPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(776, 430)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "วิธีการจ่ายเงินเข้ากองทุนสำรองเลี้ยงชีพ"
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox10)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(776, 430)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 8
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label32.Location = New System.Drawing.Point(506, 61)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 18)
        Me.Label32.TabIndex = 211
        Me.Label32.Text = "บริษัท (%)"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label32.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox10.Controls.Add(Me.RadioButton1)
        Me.GroupBox10.Controls.Add(Me.rdiProb)
        Me.GroupBox10.Controls.Add(Me.rdiStart)
        Me.GroupBox10.Controls.Add(Me.rdiProvident)
        Me.GroupBox10.Controls.Add(Me.rdiAge)
        Me.GroupBox10.Controls.Add(Me.Label5)
        Me.GroupBox10.Location = New System.Drawing.Point(10, 383)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(750, 44)
        Me.GroupBox10.TabIndex = 210
        Me.GroupBox10.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.XpGradientPanel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(776, 430)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "กำหนดเงื่อนไขกองทุนสำรองเลี้ยงชีพ"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.Location = New System.Drawing.Point(8, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(752, 24)
        Me.Label21.TabIndex = 209
        Me.Label21.Text = "กำหนดเงื่อนไขการจ่ายเงินกองทุนสำรองเลี้ยงชีพ"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox4)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(776, 430)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 210
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmbType3)
        Me.GroupBox1.Controls.Add(Me.cmbType2)
        Me.GroupBox1.Controls.Add(Me.txtCond3)
        Me.GroupBox1.Controls.Add(Me.txtM32)
        Me.GroupBox1.Controls.Add(Me.txtM3)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtcond2)
        Me.GroupBox1.Controls.Add(Me.txtM22)
        Me.GroupBox1.Controls.Add(Me.txtM2)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cmbType1)
        Me.GroupBox1.Controls.Add(Me.txtcond1)
        Me.GroupBox1.Controls.Add(Me.txtM12)
        Me.GroupBox1.Controls.Add(Me.txtM1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(744, 168)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "เงื่อนไขเงินสะสมพนักงาน"
        '
        'cmbType3
        '
        Me.cmbType3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbType3.Items.AddRange(New Object() {"ปกติ", "เงื่อนไข"})
        Me.cmbType3.Location = New System.Drawing.Point(392, 96)
        Me.cmbType3.Name = "cmbType3"
        Me.cmbType3.Size = New System.Drawing.Size(136, 21)
        Me.cmbType3.TabIndex = 19
        '
        'cmbType2
        '
        Me.cmbType2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbType2.Items.AddRange(New Object() {"ปกติ", "เงื่อนไข"})
        Me.cmbType2.Location = New System.Drawing.Point(392, 72)
        Me.cmbType2.Name = "cmbType2"
        Me.cmbType2.Size = New System.Drawing.Size(136, 21)
        Me.cmbType2.TabIndex = 18
        '
        'txtCond3
        '
        Me.txtCond3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtCond3.Location = New System.Drawing.Point(568, 96)
        Me.txtCond3.Name = "txtCond3"
        Me.txtCond3.Size = New System.Drawing.Size(96, 20)
        Me.txtCond3.TabIndex = 17
        '
        'txtM32
        '
        Me.txtM32.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtM32.Location = New System.Drawing.Point(264, 96)
        Me.txtM32.Name = "txtM32"
        Me.txtM32.Size = New System.Drawing.Size(96, 20)
        Me.txtM32.TabIndex = 16
        '
        'txtM3
        '
        Me.txtM3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtM3.Location = New System.Drawing.Point(120, 96)
        Me.txtM3.Name = "txtM3"
        Me.txtM3.Size = New System.Drawing.Size(96, 20)
        Me.txtM3.TabIndex = 15
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label13.Location = New System.Drawing.Point(56, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 16)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "3"
        '
        'txtcond2
        '
        Me.txtcond2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtcond2.Location = New System.Drawing.Point(568, 72)
        Me.txtcond2.Name = "txtcond2"
        Me.txtcond2.Size = New System.Drawing.Size(96, 20)
        Me.txtcond2.TabIndex = 12
        '
        'txtM22
        '
        Me.txtM22.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtM22.Location = New System.Drawing.Point(264, 72)
        Me.txtM22.Name = "txtM22"
        Me.txtM22.Size = New System.Drawing.Size(96, 20)
        Me.txtM22.TabIndex = 11
        '
        'txtM2
        '
        Me.txtM2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtM2.Location = New System.Drawing.Point(120, 72)
        Me.txtM2.Name = "txtM2"
        Me.txtM2.Size = New System.Drawing.Size(96, 20)
        Me.txtM2.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label12.Location = New System.Drawing.Point(56, 76)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "2"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(568, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "เงื่อนไข (%)"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(392, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "ประเภท"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(272, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "ถึง"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(120, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "เริ่ม"
        '
        'cmbType1
        '
        Me.cmbType1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbType1.Items.AddRange(New Object() {"ปกติ", "เงื่อนไข"})
        Me.cmbType1.Location = New System.Drawing.Point(392, 47)
        Me.cmbType1.Name = "cmbType1"
        Me.cmbType1.Size = New System.Drawing.Size(136, 21)
        Me.cmbType1.TabIndex = 4
        '
        'txtcond1
        '
        Me.txtcond1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtcond1.Location = New System.Drawing.Point(568, 48)
        Me.txtcond1.Name = "txtcond1"
        Me.txtcond1.Size = New System.Drawing.Size(96, 20)
        Me.txtcond1.TabIndex = 3
        '
        'txtM12
        '
        Me.txtM12.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtM12.Location = New System.Drawing.Point(264, 48)
        Me.txtM12.Name = "txtM12"
        Me.txtM12.Size = New System.Drawing.Size(96, 20)
        Me.txtM12.TabIndex = 2
        '
        'txtM1
        '
        Me.txtM1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtM1.Location = New System.Drawing.Point(120, 48)
        Me.txtM1.Name = "txtM1"
        Me.txtM1.Size = New System.Drawing.Size(96, 20)
        Me.txtM1.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label7.Location = New System.Drawing.Point(56, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "1"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.cmbTypeC3)
        Me.GroupBox4.Controls.Add(Me.cmbTypeC2)
        Me.GroupBox4.Controls.Add(Me.txtCondC3)
        Me.GroupBox4.Controls.Add(Me.txtMC32)
        Me.GroupBox4.Controls.Add(Me.txtMC3)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtCondC2)
        Me.GroupBox4.Controls.Add(Me.txtMC22)
        Me.GroupBox4.Controls.Add(Me.txtMC2)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.cmbTypeC1)
        Me.GroupBox4.Controls.Add(Me.txtCondC1)
        Me.GroupBox4.Controls.Add(Me.txtMC12)
        Me.GroupBox4.Controls.Add(Me.txtMc1)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 223)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(744, 168)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "เงื่อนไขเงินสมทบบริษัท"
        '
        'cmbTypeC3
        '
        Me.cmbTypeC3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbTypeC3.Items.AddRange(New Object() {"ปกติ", "เงื่อนไข"})
        Me.cmbTypeC3.Location = New System.Drawing.Point(392, 100)
        Me.cmbTypeC3.Name = "cmbTypeC3"
        Me.cmbTypeC3.Size = New System.Drawing.Size(136, 21)
        Me.cmbTypeC3.TabIndex = 19
        '
        'cmbTypeC2
        '
        Me.cmbTypeC2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbTypeC2.Items.AddRange(New Object() {"ปกติ", "เงื่อนไข"})
        Me.cmbTypeC2.Location = New System.Drawing.Point(392, 76)
        Me.cmbTypeC2.Name = "cmbTypeC2"
        Me.cmbTypeC2.Size = New System.Drawing.Size(136, 21)
        Me.cmbTypeC2.TabIndex = 18
        '
        'txtCondC3
        '
        Me.txtCondC3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtCondC3.Location = New System.Drawing.Point(568, 100)
        Me.txtCondC3.Name = "txtCondC3"
        Me.txtCondC3.Size = New System.Drawing.Size(96, 20)
        Me.txtCondC3.TabIndex = 17
        '
        'txtMC32
        '
        Me.txtMC32.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtMC32.Location = New System.Drawing.Point(264, 100)
        Me.txtMC32.Name = "txtMC32"
        Me.txtMC32.Size = New System.Drawing.Size(96, 20)
        Me.txtMC32.TabIndex = 16
        '
        'txtMC3
        '
        Me.txtMC3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtMC3.Location = New System.Drawing.Point(120, 100)
        Me.txtMC3.Name = "txtMC3"
        Me.txtMC3.Size = New System.Drawing.Size(96, 20)
        Me.txtMC3.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.Location = New System.Drawing.Point(56, 104)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "3"
        '
        'txtCondC2
        '
        Me.txtCondC2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtCondC2.Location = New System.Drawing.Point(568, 76)
        Me.txtCondC2.Name = "txtCondC2"
        Me.txtCondC2.Size = New System.Drawing.Size(96, 20)
        Me.txtCondC2.TabIndex = 12
        '
        'txtMC22
        '
        Me.txtMC22.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtMC22.Location = New System.Drawing.Point(264, 76)
        Me.txtMC22.Name = "txtMC22"
        Me.txtMC22.Size = New System.Drawing.Size(96, 20)
        Me.txtMC22.TabIndex = 11
        '
        'txtMC2
        '
        Me.txtMC2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtMC2.Location = New System.Drawing.Point(120, 76)
        Me.txtMC2.Name = "txtMC2"
        Me.txtMC2.Size = New System.Drawing.Size(96, 20)
        Me.txtMC2.TabIndex = 10
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label15.Location = New System.Drawing.Point(56, 80)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "2"
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(568, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "เงื่อนไข (%)"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(392, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 13)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "ประเภท"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(272, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(19, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "ถึง"
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(120, 28)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(25, 13)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "เริ่ม"
        '
        'cmbTypeC1
        '
        Me.cmbTypeC1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbTypeC1.Items.AddRange(New Object() {"ปกติ", "เงื่อนไข"})
        Me.cmbTypeC1.Location = New System.Drawing.Point(392, 51)
        Me.cmbTypeC1.Name = "cmbTypeC1"
        Me.cmbTypeC1.Size = New System.Drawing.Size(136, 21)
        Me.cmbTypeC1.TabIndex = 4
        '
        'txtCondC1
        '
        Me.txtCondC1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtCondC1.Location = New System.Drawing.Point(568, 52)
        Me.txtCondC1.Name = "txtCondC1"
        Me.txtCondC1.Size = New System.Drawing.Size(96, 20)
        Me.txtCondC1.TabIndex = 3
        '
        'txtMC12
        '
        Me.txtMC12.AcceptsReturn = True
        Me.txtMC12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtMC12.Location = New System.Drawing.Point(264, 52)
        Me.txtMC12.Name = "txtMC12"
        Me.txtMC12.Size = New System.Drawing.Size(96, 20)
        Me.txtMC12.TabIndex = 2
        '
        'txtMc1
        '
        Me.txtMc1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtMc1.Location = New System.Drawing.Point(120, 52)
        Me.txtMc1.Name = "txtMc1"
        Me.txtMc1.Size = New System.Drawing.Size(96, 20)
        Me.txtMc1.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.Location = New System.Drawing.Point(56, 56)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "1"
        '
        'P1
        '
        Me.P1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.P1.Controls.Add(Me.XtraProgressBar1)
        Me.P1.Location = New System.Drawing.Point(26, 61)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(398, 72)
        Me.P1.TabIndex = 2
        Me.P1.Visible = False
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.BackColor2 = System.Drawing.Color.Red
        Me.XtraProgressBar1.Location = New System.Drawing.Point(7, 20)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(376, 32)
        Me.XtraProgressBar1.TabIndex = 34
        '
        'P2
        '
        Me.P2.BackColor = System.Drawing.Color.Black
        Me.P2.Location = New System.Drawing.Point(40, 77)
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(395, 72)
        Me.P2.TabIndex = 3
        Me.P2.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.chkNoPay)
        Me.GroupBox5.Controls.Add(Me.chkTax)
        Me.GroupBox5.Controls.Add(Me.cmbLimit2)
        Me.GroupBox5.Controls.Add(Me.cmbLimit1)
        Me.GroupBox5.Controls.Add(Me.cmbType)
        Me.GroupBox5.Controls.Add(Me.btnCancel)
        Me.GroupBox5.Controls.Add(Me.btnOK)
        Me.GroupBox5.Controls.Add(Me.rdiType)
        Me.GroupBox5.Controls.Add(Me.rdiPersonCode)
        Me.GroupBox5.Controls.Add(Me.rdiGroup)
        Me.GroupBox5.Controls.Add(Me.rdiAll)
        Me.GroupBox5.Controls.Add(Me.cmbPerson2)
        Me.GroupBox5.Controls.Add(Me.cmbGroup)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.cmbPerson1)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Location = New System.Drawing.Point(4, 9)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(441, 264)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'chkNoPay
        '
        Me.chkNoPay.Location = New System.Drawing.Point(240, 184)
        Me.chkNoPay.Name = "chkNoPay"
        Me.chkNoPay.Size = New System.Drawing.Size(152, 16)
        Me.chkNoPay.TabIndex = 36
        Me.chkNoPay.Text = "ไม่รวมพนักงานระงับจ่าย"
        Me.chkNoPay.Visible = False
        '
        'chkTax
        '
        Me.chkTax.Location = New System.Drawing.Point(136, 184)
        Me.chkTax.Name = "chkTax"
        Me.chkTax.Size = New System.Drawing.Size(104, 16)
        Me.chkTax.TabIndex = 35
        Me.chkTax.Text = "ไม่คำนวณภาษี"
        '
        'cmbLimit2
        '
        Me.cmbLimit2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.cmbLimit2.DesignTimeLayout = GridEXLayout5
        Me.cmbLimit2.DisplayMember = ""
        Me.cmbLimit2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbLimit2.Location = New System.Drawing.Point(296, 120)
        Me.cmbLimit2.Name = "cmbLimit2"
        Me.cmbLimit2.Size = New System.Drawing.Size(120, 20)
        Me.cmbLimit2.TabIndex = 33
        Me.cmbLimit2.ValueMember = ""
        '
        'cmbLimit1
        '
        Me.cmbLimit1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.cmbLimit1.DesignTimeLayout = GridEXLayout6
        Me.cmbLimit1.DisplayMember = ""
        Me.cmbLimit1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbLimit1.Location = New System.Drawing.Point(136, 120)
        Me.cmbLimit1.Name = "cmbLimit1"
        Me.cmbLimit1.Size = New System.Drawing.Size(120, 20)
        Me.cmbLimit1.TabIndex = 32
        Me.cmbLimit1.ValueMember = ""
        '
        'cmbType
        '
        Me.cmbType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.cmbType.DesignTimeLayout = GridEXLayout7
        Me.cmbType.DisplayMember = "EmpTypeNameT"
        Me.cmbType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbType.Location = New System.Drawing.Point(136, 56)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(280, 20)
        Me.cmbType.TabIndex = 31
        Me.cmbType.ValueMember = "EmpTypeID"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(256, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "ปิด"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(152, 216)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 32)
        Me.btnOK.TabIndex = 23
        Me.btnOK.Text = "ประมวล"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'rdiType
        '
        Me.rdiType.Location = New System.Drawing.Point(32, 56)
        Me.rdiType.Name = "rdiType"
        Me.rdiType.Size = New System.Drawing.Size(112, 24)
        Me.rdiType.TabIndex = 28
        Me.rdiType.Text = "ประเภทพนักงาน"
        '
        'rdiPersonCode
        '
        Me.rdiPersonCode.Location = New System.Drawing.Point(32, 152)
        Me.rdiPersonCode.Name = "rdiPersonCode"
        Me.rdiPersonCode.Size = New System.Drawing.Size(80, 16)
        Me.rdiPersonCode.TabIndex = 27
        Me.rdiPersonCode.Text = "รหัสพนักงาน"
        '
        'rdiGroup
        '
        Me.rdiGroup.Location = New System.Drawing.Point(32, 88)
        Me.rdiGroup.Name = "rdiGroup"
        Me.rdiGroup.Size = New System.Drawing.Size(72, 24)
        Me.rdiGroup.TabIndex = 26
        Me.rdiGroup.Text = "กลุ่มข้อมูล"
        '
        'rdiAll
        '
        Me.rdiAll.Location = New System.Drawing.Point(32, 24)
        Me.rdiAll.Name = "rdiAll"
        Me.rdiAll.Size = New System.Drawing.Size(104, 24)
        Me.rdiAll.TabIndex = 25
        Me.rdiAll.Text = "ทั้งหมด"
        '
        'cmbPerson2
        '
        Me.cmbPerson2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
        Me.cmbPerson2.DesignTimeLayout = GridEXLayout8
        Me.cmbPerson2.DisplayMember = "PersonCode"
        Me.cmbPerson2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbPerson2.Location = New System.Drawing.Point(296, 152)
        Me.cmbPerson2.Name = "cmbPerson2"
        Me.cmbPerson2.Size = New System.Drawing.Size(120, 20)
        Me.cmbPerson2.TabIndex = 22
        Me.cmbPerson2.ValueMember = "PersonCode"
        '
        'cmbGroup
        '
        Me.cmbGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
        Me.cmbGroup.DesignTimeLayout = GridEXLayout9
        Me.cmbGroup.DisplayMember = "tblLabelT"
        Me.cmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbGroup.Location = New System.Drawing.Point(136, 88)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(280, 20)
        Me.cmbGroup.TabIndex = 23
        Me.cmbGroup.ValueMember = "ID"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(264, 156)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 16)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "ถึง"
        '
        'cmbPerson1
        '
        Me.cmbPerson1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout10.LayoutString = resources.GetString("GridEXLayout10.LayoutString")
        Me.cmbPerson1.DesignTimeLayout = GridEXLayout10
        Me.cmbPerson1.DisplayMember = "PersonCode"
        Me.cmbPerson1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbPerson1.Location = New System.Drawing.Point(136, 152)
        Me.cmbPerson1.Name = "cmbPerson1"
        Me.cmbPerson1.Size = New System.Drawing.Size(120, 20)
        Me.cmbPerson1.TabIndex = 21
        Me.cmbPerson1.ValueMember = "PersonCode"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(264, 120)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(26, 20)
        Me.Label23.TabIndex = 17
        Me.Label23.Text = "ถึง"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(72, 120)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(40, 16)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "ขอบเขต"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.GridEX1)
        Me.GroupBox7.Controls.Add(Me.Button1)
        Me.GroupBox7.Controls.Add(Me.Button2)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.Button6)
        Me.GroupBox7.Controls.Add(Me.MultiColumnCombo1)
        Me.GroupBox7.Location = New System.Drawing.Point(179, 52)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(392, 330)
        Me.GroupBox7.TabIndex = 209
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Visible = False
        '
        'GridEX1
        '
        Me.GridEX1.AlternatingColors = True
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout11.LayoutString = resources.GetString("GridEXLayout11.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout11
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(8, 16)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(368, 334)
        Me.GridEX1.TabIndex = 27
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(120, 328)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "ลบทั้งหมด"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(296, 328)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = "ปิด"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label25.Location = New System.Drawing.Point(8, 32)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(35, 13)
        Me.Label25.TabIndex = 24
        Me.Label25.Text = "บริษัท"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(208, 328)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 24)
        Me.Button6.TabIndex = 23
        Me.Button6.Text = "ตกลง"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'MultiColumnCombo1
        '
        Me.MultiColumnCombo1.BackColor = System.Drawing.SystemColors.Window
        Me.MultiColumnCombo1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout12.LayoutString = resources.GetString("GridEXLayout12.LayoutString")
        Me.MultiColumnCombo1.DesignTimeLayout = GridEXLayout12
        Me.MultiColumnCombo1.DisplayMember = "Company_NameT"
        Me.MultiColumnCombo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MultiColumnCombo1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.MultiColumnCombo1.Location = New System.Drawing.Point(48, 24)
        Me.MultiColumnCombo1.Name = "MultiColumnCombo1"
        Me.MultiColumnCombo1.Size = New System.Drawing.Size(240, 20)
        Me.MultiColumnCombo1.TabIndex = 22
        Me.MultiColumnCombo1.ValueMember = "ID_Company"
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label26.Location = New System.Drawing.Point(30, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(648, 24)
        Me.Label26.TabIndex = 208
        Me.Label26.Text = " วิธีการจ่ายเงินสะสม-เงินสมทบเข้ากองทุนสำรองเลี้ยงชีพ"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label27.Location = New System.Drawing.Point(462, 80)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 24)
        Me.Label27.TabIndex = 207
        Me.Label27.Text = "บริษัท (%)"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label28.Location = New System.Drawing.Point(582, 80)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 24)
        Me.Label28.TabIndex = 206
        Me.Label28.Text = "พนักงาน (%)"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label29.BackColor = System.Drawing.Color.White
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label29.Location = New System.Drawing.Point(462, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(216, 24)
        Me.Label29.TabIndex = 205
        Me.Label29.Text = "อัตราร้อยละเงินกองทุนจากเงินเดือน"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton2
        '
        Me.RadioButton2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RadioButton2.BackColor = System.Drawing.Color.White
        Me.RadioButton2.Enabled = False
        Me.RadioButton2.Location = New System.Drawing.Point(46, 72)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(248, 16)
        Me.RadioButton2.TabIndex = 204
        Me.RadioButton2.Text = "อายุงาน น้อยกว่าเท่ากับ (<=) (ปี)"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'RadioButton3
        '
        Me.RadioButton3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RadioButton3.BackColor = System.Drawing.Color.White
        Me.RadioButton3.Enabled = False
        Me.RadioButton3.Location = New System.Drawing.Point(46, 56)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(248, 16)
        Me.RadioButton3.TabIndex = 203
        Me.RadioButton3.Text = "อายุงาน น้อยกว่า (<) (ปี)"
        Me.RadioButton3.UseVisualStyleBackColor = False
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label30.Location = New System.Drawing.Point(30, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(272, 48)
        Me.Label30.TabIndex = 202
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.RadioButton4)
        Me.GroupBox8.Controls.Add(Me.RadioButton5)
        Me.GroupBox8.Controls.Add(Me.RadioButton6)
        Me.GroupBox8.Controls.Add(Me.RadioButton7)
        Me.GroupBox8.Controls.Add(Me.RadioButton8)
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Controls.Add(Me.TextBox1)
        Me.GroupBox8.Controls.Add(Me.TextBox2)
        Me.GroupBox8.Controls.Add(Me.TextBox3)
        Me.GroupBox8.Controls.Add(Me.TextBox4)
        Me.GroupBox8.Controls.Add(Me.TextBox5)
        Me.GroupBox8.Controls.Add(Me.TextBox6)
        Me.GroupBox8.Controls.Add(Me.TextBox7)
        Me.GroupBox8.Controls.Add(Me.TextBox8)
        Me.GroupBox8.Controls.Add(Me.TextBox9)
        Me.GroupBox8.Controls.Add(Me.TextBox12)
        Me.GroupBox8.Controls.Add(Me.TextBox13)
        Me.GroupBox8.Controls.Add(Me.TextBox14)
        Me.GroupBox8.Controls.Add(Me.TextBox15)
        Me.GroupBox8.Controls.Add(Me.TextBox16)
        Me.GroupBox8.Controls.Add(Me.TextBox17)
        Me.GroupBox8.Controls.Add(Me.TextBox18)
        Me.GroupBox8.Controls.Add(Me.TextBox19)
        Me.GroupBox8.Controls.Add(Me.TextBox20)
        Me.GroupBox8.Controls.Add(Me.TextBox21)
        Me.GroupBox8.Controls.Add(Me.TextBox22)
        Me.GroupBox8.Controls.Add(Me.TextBox23)
        Me.GroupBox8.Controls.Add(Me.TextBox24)
        Me.GroupBox8.Controls.Add(Me.TextBox27)
        Me.GroupBox8.Controls.Add(Me.TextBox28)
        Me.GroupBox8.Controls.Add(Me.TextBox29)
        Me.GroupBox8.Controls.Add(Me.TextBox30)
        Me.GroupBox8.Controls.Add(Me.TextBox31)
        Me.GroupBox8.Controls.Add(Me.TextBox32)
        Me.GroupBox8.Controls.Add(Me.TextBox33)
        Me.GroupBox8.Controls.Add(Me.TextBox34)
        Me.GroupBox8.Controls.Add(Me.TextBox35)
        Me.GroupBox8.Controls.Add(Me.TextBox36)
        Me.GroupBox8.Controls.Add(Me.TextBox37)
        Me.GroupBox8.Controls.Add(Me.TextBox38)
        Me.GroupBox8.Controls.Add(Me.TextBox39)
        Me.GroupBox8.Controls.Add(Me.TextBox40)
        Me.GroupBox8.Location = New System.Drawing.Point(16, 104)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(715, 284)
        Me.GroupBox8.TabIndex = 25
        Me.GroupBox8.TabStop = False
        '
        'RadioButton4
        '
        Me.RadioButton4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RadioButton4.BackColor = System.Drawing.Color.White
        Me.RadioButton4.Location = New System.Drawing.Point(550, 244)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(129, 24)
        Me.RadioButton4.TabIndex = 194
        Me.RadioButton4.Text = "วันเริ่มนับอายุกองทุน"
        Me.RadioButton4.UseVisualStyleBackColor = False
        '
        'RadioButton5
        '
        Me.RadioButton5.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RadioButton5.BackColor = System.Drawing.Color.White
        Me.RadioButton5.Location = New System.Drawing.Point(386, 244)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(140, 24)
        Me.RadioButton5.TabIndex = 193
        Me.RadioButton5.Text = "วันเกิด (อายุ พนักงาน)"
        Me.RadioButton5.UseVisualStyleBackColor = False
        '
        'RadioButton6
        '
        Me.RadioButton6.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RadioButton6.BackColor = System.Drawing.Color.White
        Me.RadioButton6.Location = New System.Drawing.Point(133, 244)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(102, 24)
        Me.RadioButton6.TabIndex = 192
        Me.RadioButton6.Text = "วันบรรจุ"
        Me.RadioButton6.UseVisualStyleBackColor = False
        '
        'RadioButton7
        '
        Me.RadioButton7.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RadioButton7.BackColor = System.Drawing.Color.White
        Me.RadioButton7.Location = New System.Drawing.Point(241, 244)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(117, 24)
        Me.RadioButton7.TabIndex = 191
        Me.RadioButton7.Text = "วันเริ่มเข้ากองทุน"
        Me.RadioButton7.UseVisualStyleBackColor = False
        '
        'RadioButton8
        '
        Me.RadioButton8.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RadioButton8.BackColor = System.Drawing.Color.White
        Me.RadioButton8.Location = New System.Drawing.Point(28, 244)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(99, 24)
        Me.RadioButton8.TabIndex = 190
        Me.RadioButton8.Text = "วันเริ่มงาน"
        Me.RadioButton8.UseVisualStyleBackColor = False
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Location = New System.Drawing.Point(23, 240)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(664, 40)
        Me.Label31.TabIndex = 187
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(565, 189)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(96, 22)
        Me.TextBox1.TabIndex = 186
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(565, 213)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(96, 22)
        Me.TextBox2.TabIndex = 185
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(445, 189)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(96, 22)
        Me.TextBox3.TabIndex = 184
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(445, 213)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(96, 22)
        Me.TextBox4.TabIndex = 183
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(157, 189)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(128, 22)
        Me.TextBox5.TabIndex = 182
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(157, 213)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(128, 22)
        Me.TextBox6.TabIndex = 181
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(61, 189)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(48, 22)
        Me.TextBox7.TabIndex = 180
        Me.TextBox7.Text = "8"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8
        '
        Me.TextBox8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(61, 213)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(48, 22)
        Me.TextBox8.TabIndex = 179
        Me.TextBox8.Text = "9"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox9
        '
        Me.TextBox9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(565, 141)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(96, 22)
        Me.TextBox9.TabIndex = 178
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox12
        '
        Me.TextBox12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(565, 165)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(96, 22)
        Me.TextBox12.TabIndex = 177
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox13
        '
        Me.TextBox13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(565, 69)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(96, 22)
        Me.TextBox13.TabIndex = 176
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox14
        '
        Me.TextBox14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox14.Location = New System.Drawing.Point(565, 45)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(96, 22)
        Me.TextBox14.TabIndex = 175
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox15
        '
        Me.TextBox15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox15.Location = New System.Drawing.Point(565, 93)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(96, 22)
        Me.TextBox15.TabIndex = 174
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox16
        '
        Me.TextBox16.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox16.Location = New System.Drawing.Point(565, 117)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(96, 22)
        Me.TextBox16.TabIndex = 173
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox17
        '
        Me.TextBox17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(565, 21)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(96, 22)
        Me.TextBox17.TabIndex = 172
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox18
        '
        Me.TextBox18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox18.Location = New System.Drawing.Point(445, 141)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(96, 22)
        Me.TextBox18.TabIndex = 171
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox19
        '
        Me.TextBox19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox19.Location = New System.Drawing.Point(445, 165)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(96, 22)
        Me.TextBox19.TabIndex = 170
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox20
        '
        Me.TextBox20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox20.Location = New System.Drawing.Point(445, 69)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(96, 22)
        Me.TextBox20.TabIndex = 169
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox21
        '
        Me.TextBox21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox21.Location = New System.Drawing.Point(445, 45)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(96, 22)
        Me.TextBox21.TabIndex = 168
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox22
        '
        Me.TextBox22.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox22.Location = New System.Drawing.Point(445, 93)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(96, 22)
        Me.TextBox22.TabIndex = 167
        Me.TextBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox23
        '
        Me.TextBox23.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox23.Location = New System.Drawing.Point(445, 117)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(96, 22)
        Me.TextBox23.TabIndex = 166
        Me.TextBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox24
        '
        Me.TextBox24.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox24.Location = New System.Drawing.Point(445, 21)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(96, 22)
        Me.TextBox24.TabIndex = 165
        Me.TextBox24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox27
        '
        Me.TextBox27.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox27.Location = New System.Drawing.Point(157, 141)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(128, 22)
        Me.TextBox27.TabIndex = 160
        Me.TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28
        '
        Me.TextBox28.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox28.Location = New System.Drawing.Point(157, 165)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(128, 22)
        Me.TextBox28.TabIndex = 159
        Me.TextBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox29
        '
        Me.TextBox29.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox29.Location = New System.Drawing.Point(61, 141)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(48, 22)
        Me.TextBox29.TabIndex = 158
        Me.TextBox29.Text = "6"
        Me.TextBox29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox30
        '
        Me.TextBox30.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox30.Location = New System.Drawing.Point(61, 165)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(48, 22)
        Me.TextBox30.TabIndex = 157
        Me.TextBox30.Text = "7"
        Me.TextBox30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox31
        '
        Me.TextBox31.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox31.Location = New System.Drawing.Point(157, 69)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(128, 22)
        Me.TextBox31.TabIndex = 145
        Me.TextBox31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox32
        '
        Me.TextBox32.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox32.Location = New System.Drawing.Point(157, 45)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(128, 22)
        Me.TextBox32.TabIndex = 144
        Me.TextBox32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox33
        '
        Me.TextBox33.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox33.Location = New System.Drawing.Point(157, 93)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(128, 22)
        Me.TextBox33.TabIndex = 143
        Me.TextBox33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox34
        '
        Me.TextBox34.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox34.Location = New System.Drawing.Point(157, 117)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(128, 22)
        Me.TextBox34.TabIndex = 142
        Me.TextBox34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox35
        '
        Me.TextBox35.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox35.Location = New System.Drawing.Point(157, 21)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(128, 22)
        Me.TextBox35.TabIndex = 141
        Me.TextBox35.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox36
        '
        Me.TextBox36.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox36.Location = New System.Drawing.Point(61, 45)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(48, 22)
        Me.TextBox36.TabIndex = 140
        Me.TextBox36.Text = "2"
        Me.TextBox36.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox37
        '
        Me.TextBox37.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox37.Location = New System.Drawing.Point(61, 69)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(48, 22)
        Me.TextBox37.TabIndex = 139
        Me.TextBox37.Text = "3"
        Me.TextBox37.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox38
        '
        Me.TextBox38.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox38.Location = New System.Drawing.Point(61, 93)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(48, 22)
        Me.TextBox38.TabIndex = 138
        Me.TextBox38.Text = "4"
        Me.TextBox38.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox39
        '
        Me.TextBox39.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox39.Location = New System.Drawing.Point(61, 117)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(48, 22)
        Me.TextBox39.TabIndex = 137
        Me.TextBox39.Text = "5"
        Me.TextBox39.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox40
        '
        Me.TextBox40.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox40.Location = New System.Drawing.Point(61, 21)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(48, 22)
        Me.TextBox40.TabIndex = 135
        Me.TextBox40.Text = "1"
        Me.TextBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.TextBox41)
        Me.GroupBox6.Controls.Add(Me.TextBox42)
        Me.GroupBox6.Controls.Add(Me.TextBox43)
        Me.GroupBox6.Controls.Add(Me.TextBox44)
        Me.GroupBox6.Controls.Add(Me.TextBox45)
        Me.GroupBox6.Controls.Add(Me.TextBox46)
        Me.GroupBox6.Controls.Add(Me.TextBox47)
        Me.GroupBox6.Controls.Add(Me.TextBox48)
        Me.GroupBox6.Controls.Add(Me.TextBox49)
        Me.GroupBox6.Controls.Add(Me.TextBox50)
        Me.GroupBox6.Controls.Add(Me.TextBox51)
        Me.GroupBox6.Controls.Add(Me.TextBox52)
        Me.GroupBox6.Controls.Add(Me.TextBox53)
        Me.GroupBox6.Controls.Add(Me.TextBox54)
        Me.GroupBox6.Controls.Add(Me.TextBox55)
        Me.GroupBox6.Controls.Add(Me.TextBox56)
        Me.GroupBox6.Controls.Add(Me.TextBox57)
        Me.GroupBox6.Controls.Add(Me.TextBox58)
        Me.GroupBox6.Controls.Add(Me.TextBox59)
        Me.GroupBox6.Controls.Add(Me.TextBox60)
        Me.GroupBox6.Controls.Add(Me.TextBox61)
        Me.GroupBox6.Controls.Add(Me.TextBox62)
        Me.GroupBox6.Controls.Add(Me.TextBox63)
        Me.GroupBox6.Controls.Add(Me.TextBox64)
        Me.GroupBox6.Controls.Add(Me.TextBox65)
        Me.GroupBox6.Controls.Add(Me.TextBox66)
        Me.GroupBox6.Controls.Add(Me.TextBox67)
        Me.GroupBox6.Controls.Add(Me.TextBox68)
        Me.GroupBox6.Controls.Add(Me.TextBox69)
        Me.GroupBox6.Controls.Add(Me.TextBox70)
        Me.GroupBox6.Controls.Add(Me.TextBox71)
        Me.GroupBox6.Controls.Add(Me.TextBox72)
        Me.GroupBox6.Controls.Add(Me.TextBox73)
        Me.GroupBox6.Controls.Add(Me.TextBox74)
        Me.GroupBox6.Controls.Add(Me.TextBox75)
        Me.GroupBox6.Controls.Add(Me.TextBox76)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(710, 237)
        Me.GroupBox6.TabIndex = 25
        Me.GroupBox6.TabStop = False
        '
        'TextBox41
        '
        Me.TextBox41.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox41.Location = New System.Drawing.Point(558, 187)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(96, 22)
        Me.TextBox41.TabIndex = 186
        Me.TextBox41.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox42
        '
        Me.TextBox42.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox42.Location = New System.Drawing.Point(558, 211)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(96, 22)
        Me.TextBox42.TabIndex = 185
        Me.TextBox42.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox43
        '
        Me.TextBox43.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox43.Location = New System.Drawing.Point(438, 187)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(96, 22)
        Me.TextBox43.TabIndex = 184
        Me.TextBox43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox44
        '
        Me.TextBox44.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox44.Location = New System.Drawing.Point(438, 211)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(96, 22)
        Me.TextBox44.TabIndex = 183
        Me.TextBox44.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox45
        '
        Me.TextBox45.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox45.Location = New System.Drawing.Point(150, 187)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(128, 22)
        Me.TextBox45.TabIndex = 182
        Me.TextBox45.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox46
        '
        Me.TextBox46.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox46.Location = New System.Drawing.Point(150, 211)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(128, 22)
        Me.TextBox46.TabIndex = 181
        Me.TextBox46.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox47
        '
        Me.TextBox47.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox47.Location = New System.Drawing.Point(54, 187)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(48, 22)
        Me.TextBox47.TabIndex = 180
        Me.TextBox47.Text = "8"
        Me.TextBox47.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox48
        '
        Me.TextBox48.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox48.Location = New System.Drawing.Point(54, 211)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(48, 22)
        Me.TextBox48.TabIndex = 179
        Me.TextBox48.Text = "9"
        Me.TextBox48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox49
        '
        Me.TextBox49.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox49.Location = New System.Drawing.Point(558, 139)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(96, 22)
        Me.TextBox49.TabIndex = 178
        Me.TextBox49.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox50
        '
        Me.TextBox50.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox50.Location = New System.Drawing.Point(558, 163)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(96, 22)
        Me.TextBox50.TabIndex = 177
        Me.TextBox50.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox51
        '
        Me.TextBox51.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox51.Location = New System.Drawing.Point(558, 67)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(96, 22)
        Me.TextBox51.TabIndex = 176
        Me.TextBox51.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox52
        '
        Me.TextBox52.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox52.Location = New System.Drawing.Point(558, 43)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(96, 22)
        Me.TextBox52.TabIndex = 175
        Me.TextBox52.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox53
        '
        Me.TextBox53.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox53.Location = New System.Drawing.Point(558, 91)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(96, 22)
        Me.TextBox53.TabIndex = 174
        Me.TextBox53.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox54
        '
        Me.TextBox54.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox54.Location = New System.Drawing.Point(558, 115)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(96, 22)
        Me.TextBox54.TabIndex = 173
        Me.TextBox54.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox55
        '
        Me.TextBox55.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox55.Location = New System.Drawing.Point(558, 19)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(96, 22)
        Me.TextBox55.TabIndex = 172
        Me.TextBox55.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox56
        '
        Me.TextBox56.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox56.Location = New System.Drawing.Point(438, 139)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(96, 22)
        Me.TextBox56.TabIndex = 171
        Me.TextBox56.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox57
        '
        Me.TextBox57.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox57.Location = New System.Drawing.Point(438, 163)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(96, 22)
        Me.TextBox57.TabIndex = 170
        Me.TextBox57.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox58
        '
        Me.TextBox58.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox58.Location = New System.Drawing.Point(438, 67)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(96, 22)
        Me.TextBox58.TabIndex = 169
        Me.TextBox58.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox59
        '
        Me.TextBox59.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox59.Location = New System.Drawing.Point(438, 43)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(96, 22)
        Me.TextBox59.TabIndex = 168
        Me.TextBox59.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox60
        '
        Me.TextBox60.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox60.Location = New System.Drawing.Point(438, 91)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(96, 22)
        Me.TextBox60.TabIndex = 167
        Me.TextBox60.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox61
        '
        Me.TextBox61.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox61.Location = New System.Drawing.Point(438, 115)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(96, 22)
        Me.TextBox61.TabIndex = 166
        Me.TextBox61.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox62
        '
        Me.TextBox62.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox62.Location = New System.Drawing.Point(438, 19)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(96, 22)
        Me.TextBox62.TabIndex = 165
        Me.TextBox62.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox63
        '
        Me.TextBox63.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox63.Location = New System.Drawing.Point(150, 139)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(128, 22)
        Me.TextBox63.TabIndex = 160
        Me.TextBox63.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox64
        '
        Me.TextBox64.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox64.Location = New System.Drawing.Point(150, 163)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(128, 22)
        Me.TextBox64.TabIndex = 159
        Me.TextBox64.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox65
        '
        Me.TextBox65.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox65.Location = New System.Drawing.Point(54, 139)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(48, 22)
        Me.TextBox65.TabIndex = 158
        Me.TextBox65.Text = "6"
        Me.TextBox65.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox66
        '
        Me.TextBox66.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox66.Location = New System.Drawing.Point(54, 163)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(48, 22)
        Me.TextBox66.TabIndex = 157
        Me.TextBox66.Text = "7"
        Me.TextBox66.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox67
        '
        Me.TextBox67.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox67.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox67.Location = New System.Drawing.Point(150, 67)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(128, 22)
        Me.TextBox67.TabIndex = 145
        Me.TextBox67.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox68
        '
        Me.TextBox68.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox68.Location = New System.Drawing.Point(150, 43)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(128, 22)
        Me.TextBox68.TabIndex = 144
        Me.TextBox68.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox69
        '
        Me.TextBox69.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox69.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox69.Location = New System.Drawing.Point(150, 91)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(128, 22)
        Me.TextBox69.TabIndex = 143
        Me.TextBox69.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox70
        '
        Me.TextBox70.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox70.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox70.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox70.Location = New System.Drawing.Point(150, 115)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(128, 22)
        Me.TextBox70.TabIndex = 142
        Me.TextBox70.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox71
        '
        Me.TextBox71.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox71.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox71.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox71.Location = New System.Drawing.Point(150, 19)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(128, 22)
        Me.TextBox71.TabIndex = 141
        Me.TextBox71.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox72
        '
        Me.TextBox72.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox72.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox72.Location = New System.Drawing.Point(54, 43)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(48, 22)
        Me.TextBox72.TabIndex = 140
        Me.TextBox72.Text = "2"
        Me.TextBox72.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox73
        '
        Me.TextBox73.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox73.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox73.Location = New System.Drawing.Point(54, 67)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(48, 22)
        Me.TextBox73.TabIndex = 139
        Me.TextBox73.Text = "3"
        Me.TextBox73.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox74
        '
        Me.TextBox74.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox74.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox74.Location = New System.Drawing.Point(54, 91)
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.Size = New System.Drawing.Size(48, 22)
        Me.TextBox74.TabIndex = 138
        Me.TextBox74.Text = "4"
        Me.TextBox74.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox75
        '
        Me.TextBox75.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox75.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox75.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox75.Location = New System.Drawing.Point(54, 115)
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.Size = New System.Drawing.Size(48, 22)
        Me.TextBox75.TabIndex = 137
        Me.TextBox75.Text = "5"
        Me.TextBox75.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox76
        '
        Me.TextBox76.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox76.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox76.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox76.Location = New System.Drawing.Point(54, 19)
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.Size = New System.Drawing.Size(48, 22)
        Me.TextBox76.TabIndex = 135
        Me.TextBox76.Text = "1"
        Me.TextBox76.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmConfigProvidentF
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(805, 542)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.tlbMenubar)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmConfigProvidentF"
        Me.Text = "20,20"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.gbCopy.ResumeLayout(False)
        Me.gbCopy.PerformLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.XpGradientPanel3.ResumeLayout(False)
        Me.XpGradientPanel3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.XpGradientPanel4.ResumeLayout(False)
        CType(Me.grpLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.grpSetPF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.P1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
