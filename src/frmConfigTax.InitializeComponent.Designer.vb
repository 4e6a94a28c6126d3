<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigTax
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigTax))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label41 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.txtIDN1 = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label136 = New System.Windows.Forms.Label
        Me.txtTaxStep6 = New System.Windows.Forms.TextBox
        Me.txtTaxStep7 = New System.Windows.Forms.TextBox
        Me.txtTaxStep3 = New System.Windows.Forms.TextBox
        Me.txtTaxStep2 = New System.Windows.Forms.TextBox
        Me.txtTaxStep4 = New System.Windows.Forms.TextBox
        Me.txtTaxStep5 = New System.Windows.Forms.TextBox
        Me.txtTaxStep1 = New System.Windows.Forms.TextBox
        Me.txtTax6 = New System.Windows.Forms.TextBox
        Me.txtTax7 = New System.Windows.Forms.TextBox
        Me.txtTax3 = New System.Windows.Forms.TextBox
        Me.txtTax2 = New System.Windows.Forms.TextBox
        Me.txtTax4 = New System.Windows.Forms.TextBox
        Me.txtTax5 = New System.Windows.Forms.TextBox
        Me.txtTax1 = New System.Windows.Forms.TextBox
        Me.txtPN6 = New System.Windows.Forms.TextBox
        Me.txtPN7 = New System.Windows.Forms.TextBox
        Me.txtTN6 = New System.Windows.Forms.TextBox
        Me.txtTN7 = New System.Windows.Forms.TextBox
        Me.txtFN6 = New System.Windows.Forms.TextBox
        Me.txtFN7 = New System.Windows.Forms.TextBox
        Me.txtPN3 = New System.Windows.Forms.TextBox
        Me.txtPN2 = New System.Windows.Forms.TextBox
        Me.txtPN4 = New System.Windows.Forms.TextBox
        Me.txtPN5 = New System.Windows.Forms.TextBox
        Me.txtPN1 = New System.Windows.Forms.TextBox
        Me.txtTN3 = New System.Windows.Forms.TextBox
        Me.txtTN2 = New System.Windows.Forms.TextBox
        Me.txtTN4 = New System.Windows.Forms.TextBox
        Me.txtTN5 = New System.Windows.Forms.TextBox
        Me.txtTN1 = New System.Windows.Forms.TextBox
        Me.txtFN3 = New System.Windows.Forms.TextBox
        Me.txtFN2 = New System.Windows.Forms.TextBox
        Me.txtFN4 = New System.Windows.Forms.TextBox
        Me.txtFN5 = New System.Windows.Forms.TextBox
        Me.txtFN1 = New System.Windows.Forms.TextBox
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.txtTaxStep10 = New System.Windows.Forms.TextBox
        Me.txtTax10 = New System.Windows.Forms.TextBox
        Me.txtPN10 = New System.Windows.Forms.TextBox
        Me.txtTN10 = New System.Windows.Forms.TextBox
        Me.txtFN10 = New System.Windows.Forms.TextBox
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.txtTaxStep9 = New System.Windows.Forms.TextBox
        Me.txtTax9 = New System.Windows.Forms.TextBox
        Me.txtPN9 = New System.Windows.Forms.TextBox
        Me.txtTN9 = New System.Windows.Forms.TextBox
        Me.txtFN9 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.txtTaxStep8 = New System.Windows.Forms.TextBox
        Me.txtTax8 = New System.Windows.Forms.TextBox
        Me.txtPN8 = New System.Windows.Forms.TextBox
        Me.txtTN8 = New System.Windows.Forms.TextBox
        Me.txtFN8 = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel3 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.txtSport = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtSportMax = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtDonate = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.txtPersonMoney = New System.Windows.Forms.TextBox
        Me.txtPersonPercent = New System.Windows.Forms.TextBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.txtDisabled = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.txtCPS = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtComfort = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtCollect = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtProvidentMaxPay = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.txtProvidentPay = New System.Windows.Forms.TextBox
        Me.txtProvidentMax = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.txtOvrAge = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtStudyPay = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.txtStudyMax = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel4 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label91 = New System.Windows.Forms.Label
        Me.txtOom = New System.Windows.Forms.TextBox
        Me.txtHealthMax = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.txtSSFMax = New System.Windows.Forms.TextBox
        Me.txtSSFPay = New System.Windows.Forms.TextBox
        Me.Label88 = New System.Windows.Forms.Label
        Me.gbfes = New System.Windows.Forms.GroupBox
        Me.LblEdit = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.txtShopping_Max = New System.Windows.Forms.TextBox
        Me.txtfes_2_Max = New System.Windows.Forms.TextBox
        Me.txtfes_1_Max = New System.Windows.Forms.TextBox
        Me.txtfes_Max = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.txtShopping = New System.Windows.Forms.TextBox
        Me.Lblfes4 = New System.Windows.Forms.Label
        Me.txtfes_2 = New System.Windows.Forms.TextBox
        Me.Lblfes3 = New System.Windows.Forms.Label
        Me.txtfes_1 = New System.Windows.Forms.TextBox
        Me.Lblfes2 = New System.Windows.Forms.Label
        Me.txtfes = New System.Windows.Forms.TextBox
        Me.LblFes1 = New System.Windows.Forms.Label
        Me.btnsetting = New System.Windows.Forms.Button
        Me.Label79 = New System.Windows.Forms.Label
        Me.txtSPFamily = New System.Windows.Forms.TextBox
        Me.txtChildNStudy = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.txtPensionInsNOver = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.txtPensionInsRate = New System.Windows.Forms.TextBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.txtTour = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.txthandicap = New System.Windows.Forms.TextBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.txtHome = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtInsParent = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtRMFMax = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtRMFPay = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtPF = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFamily = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtLTFMax = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtLTFPay = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtSocialMax = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtSocialPay = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtInterest = New System.Windows.Forms.TextBox
        Me.txtInsureSpouse = New System.Windows.Forms.TextBox
        Me.txtInsurePerson = New System.Windows.Forms.TextBox
        Me.txtChildYStudy = New System.Windows.Forms.TextBox
        Me.txtChild = New System.Windows.Forms.TextBox
        Me.txtSpouse = New System.Windows.Forms.TextBox
        Me.txtPerson = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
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
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton18 = New System.Windows.Forms.ToolBarButton
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.gbCopy = New System.Windows.Forms.GroupBox
        Me.GridEX4 = New Janus.Windows.GridEX.GridEX
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label28 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.mcc_Company = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.XpGradientPanel2, System.Windows.Forms.Control).SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.XpGradientPanel3, System.Windows.Forms.Control).SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.XpGradientPanel4, System.Windows.Forms.Control).SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbfes.SuspendLayout()
        CType(Me.XpGradientPanel1, System.Windows.Forms.Control).SuspendLayout()
        Me.gbCopy.SuspendLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 486)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(785, 24)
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
        Me.GroupBox2.Controls.Add(Me.TabControl1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(768, 415)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(752, 395)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.TextBox8)
        Me.TabPage1.Controls.Add(Me.TextBox7)
        Me.TabPage1.Controls.Add(Me.TextBox6)
        Me.TabPage1.Controls.Add(Me.TextBox5)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.txtIDN1)
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Controls.Add(Me.Label38)
        Me.TabPage1.Controls.Add(Me.Label136)
        Me.TabPage1.Controls.Add(Me.txtTaxStep6)
        Me.TabPage1.Controls.Add(Me.txtTaxStep7)
        Me.TabPage1.Controls.Add(Me.txtTaxStep3)
        Me.TabPage1.Controls.Add(Me.txtTaxStep2)
        Me.TabPage1.Controls.Add(Me.txtTaxStep4)
        Me.TabPage1.Controls.Add(Me.txtTaxStep5)
        Me.TabPage1.Controls.Add(Me.txtTaxStep1)
        Me.TabPage1.Controls.Add(Me.txtTax6)
        Me.TabPage1.Controls.Add(Me.txtTax7)
        Me.TabPage1.Controls.Add(Me.txtTax3)
        Me.TabPage1.Controls.Add(Me.txtTax2)
        Me.TabPage1.Controls.Add(Me.txtTax4)
        Me.TabPage1.Controls.Add(Me.txtTax5)
        Me.TabPage1.Controls.Add(Me.txtTax1)
        Me.TabPage1.Controls.Add(Me.txtPN6)
        Me.TabPage1.Controls.Add(Me.txtPN7)
        Me.TabPage1.Controls.Add(Me.txtTN6)
        Me.TabPage1.Controls.Add(Me.txtTN7)
        Me.TabPage1.Controls.Add(Me.txtFN6)
        Me.TabPage1.Controls.Add(Me.txtFN7)
        Me.TabPage1.Controls.Add(Me.txtPN3)
        Me.TabPage1.Controls.Add(Me.txtPN2)
        Me.TabPage1.Controls.Add(Me.txtPN4)
        Me.TabPage1.Controls.Add(Me.txtPN5)
        Me.TabPage1.Controls.Add(Me.txtPN1)
        Me.TabPage1.Controls.Add(Me.txtTN3)
        Me.TabPage1.Controls.Add(Me.txtTN2)
        Me.TabPage1.Controls.Add(Me.txtTN4)
        Me.TabPage1.Controls.Add(Me.txtTN5)
        Me.TabPage1.Controls.Add(Me.txtTN1)
        Me.TabPage1.Controls.Add(Me.txtFN3)
        Me.TabPage1.Controls.Add(Me.txtFN2)
        Me.TabPage1.Controls.Add(Me.txtFN4)
        Me.TabPage1.Controls.Add(Me.txtFN5)
        Me.TabPage1.Controls.Add(Me.txtFN1)
        Me.TabPage1.Controls.Add(Me.XpGradientPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(744, 367)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "กำหนดตารางรายได้"
        '
        'Label41
        '
        Me.Label41.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label41.BackColor = System.Drawing.Color.White
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label41.Location = New System.Drawing.Point(84, 14)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(568, 24)
        Me.Label41.TabIndex = 223
        Me.Label41.Text = "ตารางรายได้บุคคลธรรมดา"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox8
        '
        Me.TextBox8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(12, 107)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(48, 22)
        Me.TextBox8.TabIndex = 222
        Me.TextBox8.Text = "2"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(12, 136)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(48, 22)
        Me.TextBox7.TabIndex = 221
        Me.TextBox7.Text = "3"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(12, 165)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(48, 22)
        Me.TextBox6.TabIndex = 220
        Me.TextBox6.Text = "4"
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(12, 194)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(48, 22)
        Me.TextBox5.TabIndex = 219
        Me.TextBox5.Text = "5"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(12, 223)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(48, 22)
        Me.TextBox4.TabIndex = 218
        Me.TextBox4.Text = "6"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(12, 251)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(48, 22)
        Me.TextBox3.TabIndex = 217
        Me.TextBox3.Text = "7"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtIDN1
        '
        Me.txtIDN1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtIDN1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtIDN1.Location = New System.Drawing.Point(12, 78)
        Me.txtIDN1.Name = "txtIDN1"
        Me.txtIDN1.Size = New System.Drawing.Size(48, 22)
        Me.txtIDN1.TabIndex = 214
        Me.txtIDN1.Text = "1"
        Me.txtIDN1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label40.BackColor = System.Drawing.Color.White
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label40.Location = New System.Drawing.Point(436, 46)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(96, 24)
        Me.Label40.TabIndex = 213
        Me.Label40.Text = "อัตรา (%)"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label39
        '
        Me.Label39.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.Location = New System.Drawing.Point(556, 46)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(96, 24)
        Me.Label39.TabIndex = 212
        Me.Label39.Text = "ภาษีแต่ละขั้น"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label38.BackColor = System.Drawing.Color.White
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label38.Location = New System.Drawing.Point(316, 46)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(104, 24)
        Me.Label38.TabIndex = 211
        Me.Label38.Text = "เงินได้สูงสุด"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label136
        '
        Me.Label136.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label136.BackColor = System.Drawing.Color.White
        Me.Label136.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label136.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label136.Location = New System.Drawing.Point(84, 46)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(200, 24)
        Me.Label136.TabIndex = 210
        Me.Label136.Text = "ช่วงรายได้"
        Me.Label136.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTaxStep6
        '
        Me.txtTaxStep6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTaxStep6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxStep6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTaxStep6.Location = New System.Drawing.Point(556, 223)
        Me.txtTaxStep6.Name = "txtTaxStep6"
        Me.txtTaxStep6.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxStep6.TabIndex = 132
        Me.txtTaxStep6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTaxStep7
        '
        Me.txtTaxStep7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTaxStep7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxStep7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTaxStep7.Location = New System.Drawing.Point(556, 251)
        Me.txtTaxStep7.Name = "txtTaxStep7"
        Me.txtTaxStep7.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxStep7.TabIndex = 131
        Me.txtTaxStep7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTaxStep3
        '
        Me.txtTaxStep3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTaxStep3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxStep3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTaxStep3.Location = New System.Drawing.Point(556, 136)
        Me.txtTaxStep3.Name = "txtTaxStep3"
        Me.txtTaxStep3.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxStep3.TabIndex = 130
        Me.txtTaxStep3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTaxStep2
        '
        Me.txtTaxStep2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTaxStep2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxStep2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTaxStep2.Location = New System.Drawing.Point(556, 107)
        Me.txtTaxStep2.Name = "txtTaxStep2"
        Me.txtTaxStep2.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxStep2.TabIndex = 129
        Me.txtTaxStep2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTaxStep4
        '
        Me.txtTaxStep4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTaxStep4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxStep4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTaxStep4.Location = New System.Drawing.Point(556, 165)
        Me.txtTaxStep4.Name = "txtTaxStep4"
        Me.txtTaxStep4.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxStep4.TabIndex = 128
        Me.txtTaxStep4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTaxStep5
        '
        Me.txtTaxStep5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTaxStep5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxStep5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTaxStep5.Location = New System.Drawing.Point(556, 194)
        Me.txtTaxStep5.Name = "txtTaxStep5"
        Me.txtTaxStep5.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxStep5.TabIndex = 127
        Me.txtTaxStep5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTaxStep1
        '
        Me.txtTaxStep1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTaxStep1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxStep1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTaxStep1.Location = New System.Drawing.Point(556, 78)
        Me.txtTaxStep1.Name = "txtTaxStep1"
        Me.txtTaxStep1.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxStep1.TabIndex = 126
        Me.txtTaxStep1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax6
        '
        Me.txtTax6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTax6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTax6.Location = New System.Drawing.Point(436, 223)
        Me.txtTax6.Name = "txtTax6"
        Me.txtTax6.Size = New System.Drawing.Size(96, 22)
        Me.txtTax6.TabIndex = 125
        Me.txtTax6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax7
        '
        Me.txtTax7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTax7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTax7.Location = New System.Drawing.Point(436, 251)
        Me.txtTax7.Name = "txtTax7"
        Me.txtTax7.Size = New System.Drawing.Size(96, 22)
        Me.txtTax7.TabIndex = 124
        Me.txtTax7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax3
        '
        Me.txtTax3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTax3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTax3.Location = New System.Drawing.Point(436, 136)
        Me.txtTax3.Name = "txtTax3"
        Me.txtTax3.Size = New System.Drawing.Size(96, 22)
        Me.txtTax3.TabIndex = 123
        Me.txtTax3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax2
        '
        Me.txtTax2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTax2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTax2.Location = New System.Drawing.Point(436, 107)
        Me.txtTax2.Name = "txtTax2"
        Me.txtTax2.Size = New System.Drawing.Size(96, 22)
        Me.txtTax2.TabIndex = 122
        Me.txtTax2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax4
        '
        Me.txtTax4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTax4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTax4.Location = New System.Drawing.Point(436, 165)
        Me.txtTax4.Name = "txtTax4"
        Me.txtTax4.Size = New System.Drawing.Size(96, 22)
        Me.txtTax4.TabIndex = 121
        Me.txtTax4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax5
        '
        Me.txtTax5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTax5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTax5.Location = New System.Drawing.Point(436, 194)
        Me.txtTax5.Name = "txtTax5"
        Me.txtTax5.Size = New System.Drawing.Size(96, 22)
        Me.txtTax5.TabIndex = 120
        Me.txtTax5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax1
        '
        Me.txtTax1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTax1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTax1.Location = New System.Drawing.Point(436, 78)
        Me.txtTax1.Name = "txtTax1"
        Me.txtTax1.Size = New System.Drawing.Size(96, 22)
        Me.txtTax1.TabIndex = 119
        Me.txtTax1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN6
        '
        Me.txtPN6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPN6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN6.Location = New System.Drawing.Point(316, 223)
        Me.txtPN6.Name = "txtPN6"
        Me.txtPN6.Size = New System.Drawing.Size(104, 22)
        Me.txtPN6.TabIndex = 117
        Me.txtPN6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN7
        '
        Me.txtPN7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPN7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN7.Location = New System.Drawing.Point(316, 251)
        Me.txtPN7.Name = "txtPN7"
        Me.txtPN7.Size = New System.Drawing.Size(104, 22)
        Me.txtPN7.TabIndex = 116
        Me.txtPN7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN6
        '
        Me.txtTN6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTN6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN6.Location = New System.Drawing.Point(188, 223)
        Me.txtTN6.Name = "txtTN6"
        Me.txtTN6.Size = New System.Drawing.Size(96, 22)
        Me.txtTN6.TabIndex = 115
        Me.txtTN6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN7
        '
        Me.txtTN7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTN7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN7.Location = New System.Drawing.Point(188, 251)
        Me.txtTN7.Name = "txtTN7"
        Me.txtTN7.Size = New System.Drawing.Size(96, 22)
        Me.txtTN7.TabIndex = 114
        Me.txtTN7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN6
        '
        Me.txtFN6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFN6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN6.Location = New System.Drawing.Point(84, 223)
        Me.txtFN6.Name = "txtFN6"
        Me.txtFN6.Size = New System.Drawing.Size(96, 22)
        Me.txtFN6.TabIndex = 113
        Me.txtFN6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN7
        '
        Me.txtFN7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFN7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN7.Location = New System.Drawing.Point(84, 251)
        Me.txtFN7.Name = "txtFN7"
        Me.txtFN7.Size = New System.Drawing.Size(96, 22)
        Me.txtFN7.TabIndex = 112
        Me.txtFN7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN3
        '
        Me.txtPN3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPN3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN3.Location = New System.Drawing.Point(316, 136)
        Me.txtPN3.Name = "txtPN3"
        Me.txtPN3.Size = New System.Drawing.Size(104, 22)
        Me.txtPN3.TabIndex = 109
        Me.txtPN3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN2
        '
        Me.txtPN2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN2.Location = New System.Drawing.Point(316, 107)
        Me.txtPN2.Name = "txtPN2"
        Me.txtPN2.Size = New System.Drawing.Size(104, 22)
        Me.txtPN2.TabIndex = 108
        Me.txtPN2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN4
        '
        Me.txtPN4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPN4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN4.Location = New System.Drawing.Point(316, 165)
        Me.txtPN4.Name = "txtPN4"
        Me.txtPN4.Size = New System.Drawing.Size(104, 22)
        Me.txtPN4.TabIndex = 107
        Me.txtPN4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN5
        '
        Me.txtPN5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPN5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN5.Location = New System.Drawing.Point(316, 194)
        Me.txtPN5.Name = "txtPN5"
        Me.txtPN5.Size = New System.Drawing.Size(104, 22)
        Me.txtPN5.TabIndex = 106
        Me.txtPN5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN1
        '
        Me.txtPN1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN1.Location = New System.Drawing.Point(316, 78)
        Me.txtPN1.Name = "txtPN1"
        Me.txtPN1.Size = New System.Drawing.Size(104, 22)
        Me.txtPN1.TabIndex = 105
        Me.txtPN1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN3
        '
        Me.txtTN3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTN3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN3.Location = New System.Drawing.Point(188, 136)
        Me.txtTN3.Name = "txtTN3"
        Me.txtTN3.Size = New System.Drawing.Size(96, 22)
        Me.txtTN3.TabIndex = 98
        Me.txtTN3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN2
        '
        Me.txtTN2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN2.Location = New System.Drawing.Point(188, 107)
        Me.txtTN2.Name = "txtTN2"
        Me.txtTN2.Size = New System.Drawing.Size(96, 22)
        Me.txtTN2.TabIndex = 97
        Me.txtTN2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN4
        '
        Me.txtTN4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTN4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN4.Location = New System.Drawing.Point(188, 165)
        Me.txtTN4.Name = "txtTN4"
        Me.txtTN4.Size = New System.Drawing.Size(96, 22)
        Me.txtTN4.TabIndex = 96
        Me.txtTN4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN5
        '
        Me.txtTN5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTN5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN5.Location = New System.Drawing.Point(188, 194)
        Me.txtTN5.Name = "txtTN5"
        Me.txtTN5.Size = New System.Drawing.Size(96, 22)
        Me.txtTN5.TabIndex = 95
        Me.txtTN5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN1
        '
        Me.txtTN1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN1.Location = New System.Drawing.Point(188, 78)
        Me.txtTN1.Name = "txtTN1"
        Me.txtTN1.Size = New System.Drawing.Size(96, 22)
        Me.txtTN1.TabIndex = 94
        Me.txtTN1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN3
        '
        Me.txtFN3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFN3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN3.Location = New System.Drawing.Point(84, 136)
        Me.txtFN3.Name = "txtFN3"
        Me.txtFN3.Size = New System.Drawing.Size(96, 22)
        Me.txtFN3.TabIndex = 88
        Me.txtFN3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN2
        '
        Me.txtFN2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN2.Location = New System.Drawing.Point(84, 107)
        Me.txtFN2.Name = "txtFN2"
        Me.txtFN2.Size = New System.Drawing.Size(96, 22)
        Me.txtFN2.TabIndex = 87
        Me.txtFN2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN4
        '
        Me.txtFN4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFN4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN4.Location = New System.Drawing.Point(84, 165)
        Me.txtFN4.Name = "txtFN4"
        Me.txtFN4.Size = New System.Drawing.Size(96, 22)
        Me.txtFN4.TabIndex = 86
        Me.txtFN4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN5
        '
        Me.txtFN5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFN5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN5.Location = New System.Drawing.Point(84, 194)
        Me.txtFN5.Name = "txtFN5"
        Me.txtFN5.Size = New System.Drawing.Size(96, 22)
        Me.txtFN5.TabIndex = 85
        Me.txtFN5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN1
        '
        Me.txtFN1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN1.Location = New System.Drawing.Point(84, 78)
        Me.txtFN1.Name = "txtFN1"
        Me.txtFN1.Size = New System.Drawing.Size(96, 22)
        Me.txtFN1.TabIndex = 84
        Me.txtFN1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.TextBox20)
        Me.XpGradientPanel2.Controls.Add(Me.txtTaxStep10)
        Me.XpGradientPanel2.Controls.Add(Me.txtTax10)
        Me.XpGradientPanel2.Controls.Add(Me.txtPN10)
        Me.XpGradientPanel2.Controls.Add(Me.txtTN10)
        Me.XpGradientPanel2.Controls.Add(Me.txtFN10)
        Me.XpGradientPanel2.Controls.Add(Me.TextBox14)
        Me.XpGradientPanel2.Controls.Add(Me.txtTaxStep9)
        Me.XpGradientPanel2.Controls.Add(Me.txtTax9)
        Me.XpGradientPanel2.Controls.Add(Me.txtPN9)
        Me.XpGradientPanel2.Controls.Add(Me.txtTN9)
        Me.XpGradientPanel2.Controls.Add(Me.txtFN9)
        Me.XpGradientPanel2.Controls.Add(Me.TextBox1)
        Me.XpGradientPanel2.Controls.Add(Me.txtTaxStep8)
        Me.XpGradientPanel2.Controls.Add(Me.txtTax8)
        Me.XpGradientPanel2.Controls.Add(Me.txtPN8)
        Me.XpGradientPanel2.Controls.Add(Me.txtTN8)
        Me.XpGradientPanel2.Controls.Add(Me.txtFN8)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(744, 367)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 224
        '
        'TextBox20
        '
        Me.TextBox20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox20.Location = New System.Drawing.Point(12, 335)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(48, 22)
        Me.TextBox20.TabIndex = 235
        Me.TextBox20.Text = "10"
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTaxStep10
        '
        Me.txtTaxStep10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTaxStep10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxStep10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTaxStep10.Location = New System.Drawing.Point(556, 335)
        Me.txtTaxStep10.Name = "txtTaxStep10"
        Me.txtTaxStep10.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxStep10.TabIndex = 234
        Me.txtTaxStep10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax10
        '
        Me.txtTax10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTax10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTax10.Location = New System.Drawing.Point(436, 335)
        Me.txtTax10.Name = "txtTax10"
        Me.txtTax10.Size = New System.Drawing.Size(96, 22)
        Me.txtTax10.TabIndex = 233
        Me.txtTax10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN10
        '
        Me.txtPN10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPN10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN10.Location = New System.Drawing.Point(316, 335)
        Me.txtPN10.Name = "txtPN10"
        Me.txtPN10.Size = New System.Drawing.Size(104, 22)
        Me.txtPN10.TabIndex = 232
        Me.txtPN10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN10
        '
        Me.txtTN10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTN10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN10.Location = New System.Drawing.Point(188, 335)
        Me.txtTN10.Name = "txtTN10"
        Me.txtTN10.Size = New System.Drawing.Size(96, 22)
        Me.txtTN10.TabIndex = 231
        Me.txtTN10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN10
        '
        Me.txtFN10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFN10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN10.Location = New System.Drawing.Point(84, 335)
        Me.txtFN10.Name = "txtFN10"
        Me.txtFN10.Size = New System.Drawing.Size(96, 22)
        Me.txtFN10.TabIndex = 230
        Me.txtFN10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox14
        '
        Me.TextBox14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox14.Location = New System.Drawing.Point(12, 307)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(48, 22)
        Me.TextBox14.TabIndex = 229
        Me.TextBox14.Text = "9"
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTaxStep9
        '
        Me.txtTaxStep9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTaxStep9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxStep9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTaxStep9.Location = New System.Drawing.Point(556, 307)
        Me.txtTaxStep9.Name = "txtTaxStep9"
        Me.txtTaxStep9.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxStep9.TabIndex = 228
        Me.txtTaxStep9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax9
        '
        Me.txtTax9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTax9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTax9.Location = New System.Drawing.Point(436, 307)
        Me.txtTax9.Name = "txtTax9"
        Me.txtTax9.Size = New System.Drawing.Size(96, 22)
        Me.txtTax9.TabIndex = 227
        Me.txtTax9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN9
        '
        Me.txtPN9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPN9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN9.Location = New System.Drawing.Point(316, 307)
        Me.txtPN9.Name = "txtPN9"
        Me.txtPN9.Size = New System.Drawing.Size(104, 22)
        Me.txtPN9.TabIndex = 226
        Me.txtPN9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN9
        '
        Me.txtTN9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTN9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN9.Location = New System.Drawing.Point(188, 307)
        Me.txtTN9.Name = "txtTN9"
        Me.txtTN9.Size = New System.Drawing.Size(96, 22)
        Me.txtTN9.TabIndex = 225
        Me.txtTN9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN9
        '
        Me.txtFN9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFN9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN9.Location = New System.Drawing.Point(84, 307)
        Me.txtFN9.Name = "txtFN9"
        Me.txtFN9.Size = New System.Drawing.Size(96, 22)
        Me.txtFN9.TabIndex = 224
        Me.txtFN9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(12, 279)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(48, 22)
        Me.TextBox1.TabIndex = 223
        Me.TextBox1.Text = "8"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTaxStep8
        '
        Me.txtTaxStep8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTaxStep8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxStep8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTaxStep8.Location = New System.Drawing.Point(556, 279)
        Me.txtTaxStep8.Name = "txtTaxStep8"
        Me.txtTaxStep8.Size = New System.Drawing.Size(96, 22)
        Me.txtTaxStep8.TabIndex = 222
        Me.txtTaxStep8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax8
        '
        Me.txtTax8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTax8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTax8.Location = New System.Drawing.Point(436, 279)
        Me.txtTax8.Name = "txtTax8"
        Me.txtTax8.Size = New System.Drawing.Size(96, 22)
        Me.txtTax8.TabIndex = 221
        Me.txtTax8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPN8
        '
        Me.txtPN8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPN8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPN8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPN8.Location = New System.Drawing.Point(316, 279)
        Me.txtPN8.Name = "txtPN8"
        Me.txtPN8.Size = New System.Drawing.Size(104, 22)
        Me.txtPN8.TabIndex = 220
        Me.txtPN8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN8
        '
        Me.txtTN8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTN8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN8.Location = New System.Drawing.Point(188, 279)
        Me.txtTN8.Name = "txtTN8"
        Me.txtTN8.Size = New System.Drawing.Size(96, 22)
        Me.txtTN8.TabIndex = 219
        Me.txtTN8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN8
        '
        Me.txtFN8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFN8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN8.Location = New System.Drawing.Point(84, 279)
        Me.txtFN8.Name = "txtFN8"
        Me.txtFN8.Size = New System.Drawing.Size(96, 22)
        Me.txtFN8.TabIndex = 218
        Me.txtFN8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage2.Controls.Add(Me.XpGradientPanel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(744, 367)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ค่าใช้จ่าย/รายงานเงินได้ที่ได้รับการยกเว้น(ข)"
        '
        'XpGradientPanel3
        '
        Me.XpGradientPanel3.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel3.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel3.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel3.Name = "XpGradientPanel3"
        Me.XpGradientPanel3.Size = New System.Drawing.Size(744, 367)
        Me.XpGradientPanel3.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel3.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Label51)
        Me.GroupBox3.Controls.Add(Me.txtSport)
        Me.GroupBox3.Controls.Add(Me.Label53)
        Me.GroupBox3.Controls.Add(Me.Label54)
        Me.GroupBox3.Controls.Add(Me.txtSportMax)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtStudyPay)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label57)
        Me.GroupBox3.Controls.Add(Me.txtStudyMax)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(733, 341)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'Label51
        '
        Me.Label51.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(300, 306)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(24, 15)
        Me.Label51.TabIndex = 77
        Me.Label51.Text = "เท่า"
        '
        'txtSport
        '
        Me.txtSport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSport.Location = New System.Drawing.Point(244, 302)
        Me.txtSport.Name = "txtSport"
        Me.txtSport.Size = New System.Drawing.Size(48, 21)
        Me.txtSport.TabIndex = 76
        '
        'Label53
        '
        Me.Label53.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(32, 306)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(134, 15)
        Me.Label53.TabIndex = 75
        Me.Label53.Text = "เงินสนับสนุนการกีฬาหักได้"
        '
        'Label54
        '
        Me.Label54.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(340, 306)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(88, 15)
        Me.Label54.TabIndex = 78
        Me.Label54.Text = "แต่ไม่เกิน ร้อยละ"
        '
        'txtSportMax
        '
        Me.txtSportMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSportMax.Location = New System.Drawing.Point(482, 302)
        Me.txtSportMax.Name = "txtSportMax"
        Me.txtSportMax.Size = New System.Drawing.Size(48, 21)
        Me.txtSportMax.TabIndex = 79
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.txtDonate)
        Me.GroupBox5.Controls.Add(Me.Label62)
        Me.GroupBox5.Controls.Add(Me.txtPersonMoney)
        Me.GroupBox5.Controls.Add(Me.txtPersonPercent)
        Me.GroupBox5.Controls.Add(Me.Label77)
        Me.GroupBox5.Controls.Add(Me.Label78)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 14)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(717, 75)
        Me.GroupBox5.TabIndex = 35
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "ค่าใช้จ่าย"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(46, 43)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(119, 15)
        Me.Label17.TabIndex = 79
        Me.Label17.Text = "เงินบริจาคไม่เกินร้อยละ"
        '
        'txtDonate
        '
        Me.txtDonate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtDonate.Location = New System.Drawing.Point(226, 39)
        Me.txtDonate.Name = "txtDonate"
        Me.txtDonate.Size = New System.Drawing.Size(136, 21)
        Me.txtDonate.TabIndex = 78
        '
        'Label62
        '
        Me.Label62.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(546, 19)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(26, 15)
        Me.Label62.TabIndex = 38
        Me.Label62.Text = "บาท"
        '
        'txtPersonMoney
        '
        Me.txtPersonMoney.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPersonMoney.Location = New System.Drawing.Point(434, 14)
        Me.txtPersonMoney.Name = "txtPersonMoney"
        Me.txtPersonMoney.Size = New System.Drawing.Size(96, 21)
        Me.txtPersonMoney.TabIndex = 37
        '
        'txtPersonPercent
        '
        Me.txtPersonPercent.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPersonPercent.Location = New System.Drawing.Point(226, 13)
        Me.txtPersonPercent.Name = "txtPersonPercent"
        Me.txtPersonPercent.Size = New System.Drawing.Size(96, 21)
        Me.txtPersonPercent.TabIndex = 36
        '
        'Label77
        '
        Me.Label77.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(338, 17)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(40, 15)
        Me.Label77.TabIndex = 35
        Me.Label77.Text = "ไม่เกิน"
        '
        'Label78
        '
        Me.Label78.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(46, 16)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(107, 15)
        Me.Label78.TabIndex = 34
        Me.Label78.Text = "ค่าใช้จ่ายบุคคลร้อยละ"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label75)
        Me.GroupBox4.Controls.Add(Me.txtDisabled)
        Me.GroupBox4.Controls.Add(Me.Label72)
        Me.GroupBox4.Controls.Add(Me.Label64)
        Me.GroupBox4.Controls.Add(Me.txtCPS)
        Me.GroupBox4.Controls.Add(Me.Label61)
        Me.GroupBox4.Controls.Add(Me.Label63)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.txtComfort)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtCollect)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label43)
        Me.GroupBox4.Controls.Add(Me.txtProvidentMaxPay)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.Controls.Add(Me.Label47)
        Me.GroupBox4.Controls.Add(Me.Label56)
        Me.GroupBox4.Controls.Add(Me.txtProvidentPay)
        Me.GroupBox4.Controls.Add(Me.txtProvidentMax)
        Me.GroupBox4.Controls.Add(Me.Label68)
        Me.GroupBox4.Controls.Add(Me.Label69)
        Me.GroupBox4.Controls.Add(Me.txtOvrAge)
        Me.GroupBox4.Controls.Add(Me.Label52)
        Me.GroupBox4.Controls.Add(Me.Label55)
        Me.GroupBox4.Controls.Add(Me.Label58)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 98)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(717, 166)
        Me.GroupBox4.TabIndex = 34
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "รายการได้ที่ได้รับการยกเว้น"
        '
        'Label75
        '
        Me.Label75.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(666, 81)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(26, 15)
        Me.Label75.TabIndex = 84
        Me.Label75.Text = "บาท"
        '
        'txtDisabled
        '
        Me.txtDisabled.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtDisabled.Location = New System.Drawing.Point(529, 77)
        Me.txtDisabled.Name = "txtDisabled"
        Me.txtDisabled.Size = New System.Drawing.Size(127, 21)
        Me.txtDisabled.TabIndex = 83
        '
        'Label72
        '
        Me.Label72.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label72.Location = New System.Drawing.Point(418, 81)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(286, 21)
        Me.Label72.TabIndex = 82
        Me.Label72.Text = "ผู้มีเงินได้เป็นผู้พิการ"
        '
        'Label64
        '
        Me.Label64.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(387, 116)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(26, 15)
        Me.Label64.TabIndex = 81
        Me.Label64.Text = "บาท"
        '
        'txtCPS
        '
        Me.txtCPS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtCPS.Location = New System.Drawing.Point(243, 111)
        Me.txtCPS.Name = "txtCPS"
        Me.txtCPS.Size = New System.Drawing.Size(143, 21)
        Me.txtCPS.TabIndex = 79
        '
        'Label61
        '
        Me.Label61.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label61.Location = New System.Drawing.Point(1, 136)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(432, 21)
        Me.Label61.TabIndex = 80
        Me.Label61.Text = "(กรณีอายุงานน้อยกว่า 5 ปี หรือ อายุงานมากกว่า 5 ปี แต่เลือกนำมาคำนวณรวมกับเงินได้อื่น)"
        '
        'Label63
        '
        Me.Label63.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(1, 113)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(220, 15)
        Me.Label63.TabIndex = 78
        Me.Label63.Text = "เงินชดเชยตามกฎหมายแรงงานที่ได้รับยกเว้น"
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(666, 53)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(26, 15)
        Me.Label25.TabIndex = 69
        Me.Label25.Text = "บาท"
        '
        'txtComfort
        '
        Me.txtComfort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtComfort.Location = New System.Drawing.Point(529, 50)
        Me.txtComfort.Name = "txtComfort"
        Me.txtComfort.Size = New System.Drawing.Size(127, 21)
        Me.txtComfort.TabIndex = 68
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.Location = New System.Drawing.Point(318, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(212, 30)
        Me.Label14.TabIndex = 67
        Me.Label14.Text = "เงินกองทุนสงเคราะห์ครูเอกชน"
        '
        'txtCollect
        '
        Me.txtCollect.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtCollect.Location = New System.Drawing.Point(166, 50)
        Me.txtCollect.Name = "txtCollect"
        Me.txtCollect.Size = New System.Drawing.Size(112, 21)
        Me.txtCollect.TabIndex = 65
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1, 53)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 15)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "เงินสะสม กบข. ไม่เกิน"
        '
        'Label43
        '
        Me.Label43.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(662, 26)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(53, 15)
        Me.Label43.TabIndex = 63
        Me.Label43.Text = "ของค่าจ้าง"
        '
        'txtProvidentMaxPay
        '
        Me.txtProvidentMaxPay.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtProvidentMaxPay.Location = New System.Drawing.Point(615, 23)
        Me.txtProvidentMaxPay.Name = "txtProvidentMaxPay"
        Me.txtProvidentMaxPay.Size = New System.Drawing.Size(40, 21)
        Me.txtProvidentMaxPay.TabIndex = 62
        '
        'Label44
        '
        Me.Label44.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(502, 25)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(107, 15)
        Me.Label44.TabIndex = 61
        Me.Label44.Text = "และแต่ไม่เกิน ร้อยละ"
        '
        'Label47
        '
        Me.Label47.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(286, 25)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(26, 15)
        Me.Label47.TabIndex = 60
        Me.Label47.Text = "บาท"
        '
        'Label56
        '
        Me.Label56.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(469, 24)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(26, 15)
        Me.Label56.TabIndex = 59
        Me.Label56.Text = "บาท"
        '
        'txtProvidentPay
        '
        Me.txtProvidentPay.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtProvidentPay.Location = New System.Drawing.Point(206, 23)
        Me.txtProvidentPay.Name = "txtProvidentPay"
        Me.txtProvidentPay.Size = New System.Drawing.Size(72, 21)
        Me.txtProvidentPay.TabIndex = 58
        '
        'txtProvidentMax
        '
        Me.txtProvidentMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtProvidentMax.Location = New System.Drawing.Point(389, 23)
        Me.txtProvidentMax.Name = "txtProvidentMax"
        Me.txtProvidentMax.Size = New System.Drawing.Size(72, 21)
        Me.txtProvidentMax.TabIndex = 57
        '
        'Label68
        '
        Me.Label68.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(318, 25)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(55, 15)
        Me.Label68.TabIndex = 56
        Me.Label68.Text = "แต่ไม่เกิน"
        '
        'Label69
        '
        Me.Label69.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(0, 24)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(201, 15)
        Me.Label69.TabIndex = 55
        Me.Label69.Text = "เงินสะสมกองทุนสำรองเลี้ยงชีพ  ส่วนที่เกิน"
        '
        'txtOvrAge
        '
        Me.txtOvrAge.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtOvrAge.Location = New System.Drawing.Point(243, 81)
        Me.txtOvrAge.Name = "txtOvrAge"
        Me.txtOvrAge.Size = New System.Drawing.Size(143, 21)
        Me.txtOvrAge.TabIndex = 76
        '
        'Label52
        '
        Me.Label52.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(387, 81)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(26, 15)
        Me.Label52.TabIndex = 77
        Me.Label52.Text = "บาท"
        '
        'Label55
        '
        Me.Label55.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(286, 53)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(26, 15)
        Me.Label55.TabIndex = 66
        Me.Label55.Text = "บาท"
        '
        'Label58
        '
        Me.Label58.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label58.Location = New System.Drawing.Point(0, 81)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(286, 46)
        Me.Label58.TabIndex = 75
        Me.Label58.Text = "ผู้มีเงินได้อายุเกิน 65 ปีขึ้นไป ได้รับยกเว้นภาษี"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(300, 286)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 15)
        Me.Label10.TabIndex = 72
        Me.Label10.Text = "เท่า"
        '
        'txtStudyPay
        '
        Me.txtStudyPay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtStudyPay.Location = New System.Drawing.Point(244, 278)
        Me.txtStudyPay.Name = "txtStudyPay"
        Me.txtStudyPay.Size = New System.Drawing.Size(48, 21)
        Me.txtStudyPay.TabIndex = 71
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(32, 282)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(160, 15)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "เงินสนับสนุนเพื่อการศึกษาหักได้"
        '
        'Label57
        '
        Me.Label57.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(340, 280)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(88, 15)
        Me.Label57.TabIndex = 73
        Me.Label57.Text = "แต่ไม่เกิน ร้อยละ"
        '
        'txtStudyMax
        '
        Me.txtStudyMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtStudyMax.Location = New System.Drawing.Point(482, 277)
        Me.txtStudyMax.Name = "txtStudyMax"
        Me.txtStudyMax.Size = New System.Drawing.Size(48, 21)
        Me.txtStudyMax.TabIndex = 74
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage3.Controls.Add(Me.XpGradientPanel4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(744, 367)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "รายการลดหย่อนและยกเว้นหลังจากหักค่าใช้จ่าย (ค)"
        '
        'XpGradientPanel4
        '
        Me.XpGradientPanel4.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel4.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel4.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel4.Name = "XpGradientPanel4"
        Me.XpGradientPanel4.Size = New System.Drawing.Size(744, 367)
        Me.XpGradientPanel4.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel4.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label92)
        Me.GroupBox1.Controls.Add(Me.Label91)
        Me.GroupBox1.Controls.Add(Me.txtOom)
        Me.GroupBox1.Controls.Add(Me.txtHealthMax)
        Me.GroupBox1.Controls.Add(Me.Label90)
        Me.GroupBox1.Controls.Add(Me.Label89)
        Me.GroupBox1.Controls.Add(Me.txtSSFMax)
        Me.GroupBox1.Controls.Add(Me.txtSSFPay)
        Me.GroupBox1.Controls.Add(Me.Label88)
        Me.GroupBox1.Controls.Add(Me.gbfes)
        Me.GroupBox1.Controls.Add(Me.btnsetting)
        Me.GroupBox1.Controls.Add(Me.Label79)
        Me.GroupBox1.Controls.Add(Me.txtSPFamily)
        Me.GroupBox1.Controls.Add(Me.txtChildNStudy)
        Me.GroupBox1.Controls.Add(Me.Label76)
        Me.GroupBox1.Controls.Add(Me.Label74)
        Me.GroupBox1.Controls.Add(Me.txtPensionInsNOver)
        Me.GroupBox1.Controls.Add(Me.Label73)
        Me.GroupBox1.Controls.Add(Me.txtPensionInsRate)
        Me.GroupBox1.Controls.Add(Me.Label71)
        Me.GroupBox1.Controls.Add(Me.Label70)
        Me.GroupBox1.Controls.Add(Me.txtTour)
        Me.GroupBox1.Controls.Add(Me.Label67)
        Me.GroupBox1.Controls.Add(Me.Label66)
        Me.GroupBox1.Controls.Add(Me.txthandicap)
        Me.GroupBox1.Controls.Add(Me.Label65)
        Me.GroupBox1.Controls.Add(Me.Label60)
        Me.GroupBox1.Controls.Add(Me.txtHome)
        Me.GroupBox1.Controls.Add(Me.Label59)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtInsParent)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtRMFMax)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.txtRMFPay)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.txtPF)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtFamily)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtLTFMax)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.txtLTFPay)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.txtSocialMax)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtSocialPay)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtInterest)
        Me.GroupBox1.Controls.Add(Me.txtInsureSpouse)
        Me.GroupBox1.Controls.Add(Me.txtInsurePerson)
        Me.GroupBox1.Controls.Add(Me.txtChildYStudy)
        Me.GroupBox1.Controls.Add(Me.txtChild)
        Me.GroupBox1.Controls.Add(Me.txtSpouse)
        Me.GroupBox1.Controls.Add(Me.txtPerson)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBox9)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(733, 360)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Label92
        '
        Me.Label92.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(689, 256)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(26, 15)
        Me.Label92.TabIndex = 320
        Me.Label92.Text = "บาท"
        '
        'Label91
        '
        Me.Label91.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(688, 233)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(26, 15)
        Me.Label91.TabIndex = 319
        Me.Label91.Text = "บาท"
        '
        'txtOom
        '
        Me.txtOom.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtOom.Location = New System.Drawing.Point(566, 253)
        Me.txtOom.Name = "txtOom"
        Me.txtOom.Size = New System.Drawing.Size(103, 21)
        Me.txtOom.TabIndex = 318
        '
        'txtHealthMax
        '
        Me.txtHealthMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtHealthMax.Location = New System.Drawing.Point(566, 230)
        Me.txtHealthMax.Name = "txtHealthMax"
        Me.txtHealthMax.Size = New System.Drawing.Size(103, 21)
        Me.txtHealthMax.TabIndex = 317
        '
        'Label90
        '
        Me.Label90.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label90.Location = New System.Drawing.Point(414, 254)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(156, 21)
        Me.Label90.TabIndex = 316
        Me.Label90.Text = "กองทุนการออมแห่งชาติ ไม่เกิน"
        '
        'Label89
        '
        Me.Label89.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label89.Location = New System.Drawing.Point(414, 232)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(141, 21)
        Me.Label89.TabIndex = 315
        Me.Label89.Text = "เบี้ยประกันสุขภาพ ไม่เกิน"
        '
        'txtSSFMax
        '
        Me.txtSSFMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSSFMax.Location = New System.Drawing.Point(46, 290)
        Me.txtSSFMax.Name = "txtSSFMax"
        Me.txtSSFMax.Size = New System.Drawing.Size(102, 21)
        Me.txtSSFMax.TabIndex = 314
        '
        'txtSSFPay
        '
        Me.txtSSFPay.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSSFPay.Location = New System.Drawing.Point(45, 314)
        Me.txtSSFPay.Name = "txtSSFPay"
        Me.txtSSFPay.Size = New System.Drawing.Size(102, 21)
        Me.txtSSFPay.TabIndex = 313
        '
        'Label88
        '
        Me.Label88.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(10, 328)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(141, 15)
        Me.Label88.TabIndex = 312
        Me.Label88.Text = "กองทุนรวมเพื่อการออม SSF"
        '
        'gbfes
        '
        Me.gbfes.BackColor = System.Drawing.Color.Transparent
        Me.gbfes.Controls.Add(Me.LblEdit)
        Me.gbfes.Controls.Add(Me.Button6)
        Me.gbfes.Controls.Add(Me.Button1)
        Me.gbfes.Controls.Add(Me.Button2)
        Me.gbfes.Controls.Add(Me.Button7)
        Me.gbfes.Controls.Add(Me.Button8)
        Me.gbfes.Controls.Add(Me.Button9)
        Me.gbfes.Controls.Add(Me.txtShopping_Max)
        Me.gbfes.Controls.Add(Me.txtfes_2_Max)
        Me.gbfes.Controls.Add(Me.txtfes_1_Max)
        Me.gbfes.Controls.Add(Me.txtfes_Max)
        Me.gbfes.Controls.Add(Me.Label80)
        Me.gbfes.Controls.Add(Me.Label81)
        Me.gbfes.Controls.Add(Me.Label82)
        Me.gbfes.Controls.Add(Me.Label83)
        Me.gbfes.Controls.Add(Me.Label84)
        Me.gbfes.Controls.Add(Me.Label85)
        Me.gbfes.Controls.Add(Me.Label86)
        Me.gbfes.Controls.Add(Me.Label87)
        Me.gbfes.Controls.Add(Me.txtShopping)
        Me.gbfes.Controls.Add(Me.Lblfes4)
        Me.gbfes.Controls.Add(Me.txtfes_2)
        Me.gbfes.Controls.Add(Me.Lblfes3)
        Me.gbfes.Controls.Add(Me.txtfes_1)
        Me.gbfes.Controls.Add(Me.Lblfes2)
        Me.gbfes.Controls.Add(Me.txtfes)
        Me.gbfes.Controls.Add(Me.LblFes1)
        Me.gbfes.Location = New System.Drawing.Point(2, 92)
        Me.gbfes.Name = "gbfes"
        Me.gbfes.Size = New System.Drawing.Size(728, 177)
        Me.gbfes.TabIndex = 311
        Me.gbfes.TabStop = False
        Me.gbfes.Text = "กำหนดค่าลดหย่อนเฉพาะปี"
        Me.gbfes.Visible = False
        '
        'LblEdit
        '
        Me.LblEdit.AutoSize = True
        Me.LblEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LblEdit.ForeColor = System.Drawing.Color.MediumBlue
        Me.LblEdit.Location = New System.Drawing.Point(331, 161)
        Me.LblEdit.Name = "LblEdit"
        Me.LblEdit.Size = New System.Drawing.Size(0, 12)
        Me.LblEdit.TabIndex = 327
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(327, 129)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(43, 21)
        Me.Button6.TabIndex = 326
        Me.Button6.Text = "Reset"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(327, 89)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(43, 21)
        Me.Button1.TabIndex = 325
        Me.Button1.Text = "Reset"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(327, 54)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(43, 21)
        Me.Button2.TabIndex = 324
        Me.Button2.Text = "Reset"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(327, 17)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(43, 21)
        Me.Button7.TabIndex = 323
        Me.Button7.Text = "Reset"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Location = New System.Drawing.Point(621, 94)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(80, 37)
        Me.Button8.TabIndex = 322
        Me.Button8.Text = "ปิด"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button9.Location = New System.Drawing.Point(621, 33)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(80, 37)
        Me.Button9.TabIndex = 321
        Me.Button9.Text = "บันทึก"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'txtShopping_Max
        '
        Me.txtShopping_Max.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtShopping_Max.Location = New System.Drawing.Point(468, 134)
        Me.txtShopping_Max.Name = "txtShopping_Max"
        Me.txtShopping_Max.Size = New System.Drawing.Size(102, 21)
        Me.txtShopping_Max.TabIndex = 320
        '
        'txtfes_2_Max
        '
        Me.txtfes_2_Max.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtfes_2_Max.Location = New System.Drawing.Point(468, 94)
        Me.txtfes_2_Max.Name = "txtfes_2_Max"
        Me.txtfes_2_Max.Size = New System.Drawing.Size(102, 21)
        Me.txtfes_2_Max.TabIndex = 319
        '
        'txtfes_1_Max
        '
        Me.txtfes_1_Max.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtfes_1_Max.Location = New System.Drawing.Point(468, 59)
        Me.txtfes_1_Max.Name = "txtfes_1_Max"
        Me.txtfes_1_Max.Size = New System.Drawing.Size(102, 21)
        Me.txtfes_1_Max.TabIndex = 318
        '
        'txtfes_Max
        '
        Me.txtfes_Max.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtfes_Max.Location = New System.Drawing.Point(468, 22)
        Me.txtfes_Max.Name = "txtfes_Max"
        Me.txtfes_Max.Size = New System.Drawing.Size(102, 21)
        Me.txtfes_Max.TabIndex = 317
        '
        'Label80
        '
        Me.Label80.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(384, 137)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(81, 15)
        Me.Label80.TabIndex = 316
        Me.Label80.Text = "ลดหย่อนไม่เกิน"
        '
        'Label81
        '
        Me.Label81.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(384, 97)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(81, 15)
        Me.Label81.TabIndex = 315
        Me.Label81.Text = "ลดหย่อนไม่เกิน"
        '
        'Label82
        '
        Me.Label82.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(384, 62)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(81, 15)
        Me.Label82.TabIndex = 314
        Me.Label82.Text = "ลดหย่อนไม่เกิน"
        '
        'Label83
        '
        Me.Label83.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(576, 25)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(26, 15)
        Me.Label83.TabIndex = 313
        Me.Label83.Text = "บาท"
        '
        'Label84
        '
        Me.Label84.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(576, 137)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(26, 15)
        Me.Label84.TabIndex = 312
        Me.Label84.Text = "บาท"
        '
        'Label85
        '
        Me.Label85.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(576, 97)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(26, 15)
        Me.Label85.TabIndex = 311
        Me.Label85.Text = "บาท"
        '
        'Label86
        '
        Me.Label86.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(576, 62)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(26, 15)
        Me.Label86.TabIndex = 310
        Me.Label86.Text = "บาท"
        '
        'Label87
        '
        Me.Label87.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(384, 25)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(81, 15)
        Me.Label87.TabIndex = 309
        Me.Label87.Text = "ลดหย่อนไม่เกิน"
        '
        'txtShopping
        '
        Me.txtShopping.Location = New System.Drawing.Point(150, 129)
        Me.txtShopping.Name = "txtShopping"
        Me.txtShopping.Size = New System.Drawing.Size(174, 21)
        Me.txtShopping.TabIndex = 308
        '
        'Lblfes4
        '
        Me.Lblfes4.Location = New System.Drawing.Point(25, 132)
        Me.Lblfes4.Name = "Lblfes4"
        Me.Lblfes4.Size = New System.Drawing.Size(171, 26)
        Me.Lblfes4.TabIndex = 307
        Me.Lblfes4.Text = "ค่าลดหย่อนเฉพาะปี 4"
        '
        'txtfes_2
        '
        Me.txtfes_2.Location = New System.Drawing.Point(150, 89)
        Me.txtfes_2.Name = "txtfes_2"
        Me.txtfes_2.Size = New System.Drawing.Size(174, 21)
        Me.txtfes_2.TabIndex = 306
        '
        'Lblfes3
        '
        Me.Lblfes3.Location = New System.Drawing.Point(26, 92)
        Me.Lblfes3.Name = "Lblfes3"
        Me.Lblfes3.Size = New System.Drawing.Size(171, 26)
        Me.Lblfes3.TabIndex = 305
        Me.Lblfes3.Text = "ค่าลดหย่อนเฉพาะปี 3"
        '
        'txtfes_1
        '
        Me.txtfes_1.Location = New System.Drawing.Point(150, 54)
        Me.txtfes_1.Name = "txtfes_1"
        Me.txtfes_1.Size = New System.Drawing.Size(174, 21)
        Me.txtfes_1.TabIndex = 304
        '
        'Lblfes2
        '
        Me.Lblfes2.Location = New System.Drawing.Point(27, 57)
        Me.Lblfes2.Name = "Lblfes2"
        Me.Lblfes2.Size = New System.Drawing.Size(171, 26)
        Me.Lblfes2.TabIndex = 303
        Me.Lblfes2.Text = "ค่าลดหย่อนเฉพาะปี 2"
        '
        'txtfes
        '
        Me.txtfes.Location = New System.Drawing.Point(150, 17)
        Me.txtfes.Name = "txtfes"
        Me.txtfes.Size = New System.Drawing.Size(174, 21)
        Me.txtfes.TabIndex = 302
        '
        'LblFes1
        '
        Me.LblFes1.Location = New System.Drawing.Point(26, 20)
        Me.LblFes1.Name = "LblFes1"
        Me.LblFes1.Size = New System.Drawing.Size(171, 26)
        Me.LblFes1.TabIndex = 301
        Me.LblFes1.Text = "ค่าลดหย่อนเฉพาะปี 1"
        '
        'btnsetting
        '
        Me.btnsetting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnsetting.Location = New System.Drawing.Point(546, 304)
        Me.btnsetting.Name = "btnsetting"
        Me.btnsetting.Size = New System.Drawing.Size(146, 50)
        Me.btnsetting.TabIndex = 310
        Me.btnsetting.Text = "กำหนดค่าลดหย่อนเฉพาะปี"
        '
        'Label79
        '
        Me.Label79.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label79.AutoSize = True
        Me.Label79.ForeColor = System.Drawing.Color.Red
        Me.Label79.Location = New System.Drawing.Point(243, 58)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(82, 15)
        Me.Label79.TabIndex = 232
        Me.Label79.Text = "หรือบุตรคนแรก"
        '
        'txtSPFamily
        '
        Me.txtSPFamily.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSPFamily.Location = New System.Drawing.Point(567, 79)
        Me.txtSPFamily.Name = "txtSPFamily"
        Me.txtSPFamily.Size = New System.Drawing.Size(102, 21)
        Me.txtSPFamily.TabIndex = 64
        '
        'txtChildNStudy
        '
        Me.txtChildNStudy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtChildNStudy.Location = New System.Drawing.Point(565, 40)
        Me.txtChildNStudy.Name = "txtChildNStudy"
        Me.txtChildNStudy.Size = New System.Drawing.Size(104, 21)
        Me.txtChildNStudy.TabIndex = 21
        '
        'Label76
        '
        Me.Label76.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label76.AutoSize = True
        Me.Label76.ForeColor = System.Drawing.Color.Red
        Me.Label76.Location = New System.Drawing.Point(450, 61)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(219, 15)
        Me.Label76.TabIndex = 231
        Me.Label76.Text = "และเกิดในปี พ.ศ.2561 หรือหลังปี พ.ศ.2561"
        '
        'Label74
        '
        Me.Label74.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(616, 146)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(26, 15)
        Me.Label74.TabIndex = 230
        Me.Label74.Text = "บาท"
        '
        'txtPensionInsNOver
        '
        Me.txtPensionInsNOver.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPensionInsNOver.Location = New System.Drawing.Point(506, 144)
        Me.txtPensionInsNOver.Name = "txtPensionInsNOver"
        Me.txtPensionInsNOver.Size = New System.Drawing.Size(104, 21)
        Me.txtPensionInsNOver.TabIndex = 229
        '
        'Label73
        '
        Me.Label73.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label73.Location = New System.Drawing.Point(366, 147)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(204, 19)
        Me.Label73.TabIndex = 228
        Me.Label73.Text = "ของพึงประเมิน แต่ไม่เกิน"
        '
        'txtPensionInsRate
        '
        Me.txtPensionInsRate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPensionInsRate.Location = New System.Drawing.Point(252, 144)
        Me.txtPensionInsRate.Name = "txtPensionInsRate"
        Me.txtPensionInsRate.Size = New System.Drawing.Size(104, 21)
        Me.txtPensionInsRate.TabIndex = 227
        '
        'Label71
        '
        Me.Label71.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(6, 146)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(201, 15)
        Me.Label71.TabIndex = 226
        Me.Label71.Text = "เบี้ยประกันชีวิตแบบบำนาญ ไม่เกินร้อยละ"
        '
        'Label70
        '
        Me.Label70.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(372, 328)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(26, 15)
        Me.Label70.TabIndex = 219
        Me.Label70.Text = "บาท"
        '
        'txtTour
        '
        Me.txtTour.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTour.Location = New System.Drawing.Point(303, 322)
        Me.txtTour.Name = "txtTour"
        Me.txtTour.Size = New System.Drawing.Size(53, 21)
        Me.txtTour.TabIndex = 218
        '
        'Label67
        '
        Me.Label67.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label67.Location = New System.Drawing.Point(6, 328)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(285, 33)
        Me.Label67.TabIndex = 217
        Me.Label67.Text = "ลดหย่อนสำหรับค่าเดินทางท่องเที่ยวภายในประเทศตามจริง แต่ไม่เกิน "
        '
        'Label66
        '
        Me.Label66.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(372, 304)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(80, 15)
        Me.Label66.TabIndex = 216
        Me.Label66.Text = "บาท ต่อคน ต่อปี"
        '
        'txthandicap
        '
        Me.txthandicap.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txthandicap.Location = New System.Drawing.Point(252, 298)
        Me.txthandicap.Name = "txthandicap"
        Me.txthandicap.Size = New System.Drawing.Size(104, 21)
        Me.txthandicap.TabIndex = 215
        '
        'Label65
        '
        Me.Label65.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(6, 304)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(84, 15)
        Me.Label65.TabIndex = 214
        Me.Label65.Text = "อุปการะคนพิการ"
        '
        'Label60
        '
        Me.Label60.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(373, 256)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(26, 15)
        Me.Label60.TabIndex = 213
        Me.Label60.Text = "บาท"
        '
        'txtHome
        '
        Me.txtHome.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtHome.Location = New System.Drawing.Point(252, 254)
        Me.txtHome.Name = "txtHome"
        Me.txtHome.Size = New System.Drawing.Size(104, 21)
        Me.txtHome.TabIndex = 212
        '
        'Label59
        '
        Me.Label59.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(6, 259)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(178, 15)
        Me.Label59.TabIndex = 211
        Me.Label59.Text = "ซื้ออสังหาริมทรัพย์ เพื่อเป็นที่อยู่อาศัย"
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(321, 102)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(26, 15)
        Me.Label24.TabIndex = 77
        Me.Label24.Text = "บาท"
        '
        'txtInsParent
        '
        Me.txtInsParent.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtInsParent.Location = New System.Drawing.Point(252, 100)
        Me.txtInsParent.Name = "txtInsParent"
        Me.txtInsParent.Size = New System.Drawing.Size(64, 21)
        Me.txtInsParent.TabIndex = 76
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(5, 101)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(149, 15)
        Me.Label23.TabIndex = 75
        Me.Label23.Text = "ลดหย่อนเบี้ยประกันบิดามารดา"
        '
        'txtRMFMax
        '
        Me.txtRMFMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtRMFMax.Location = New System.Drawing.Point(567, 183)
        Me.txtRMFMax.Name = "txtRMFMax"
        Me.txtRMFMax.Size = New System.Drawing.Size(102, 21)
        Me.txtRMFMax.TabIndex = 74
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(370, 186)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 15)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "และเมื่อรวมกับกองทุน แล้วไม่เกิน"
        '
        'Label49
        '
        Me.Label49.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(689, 186)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(26, 15)
        Me.Label49.TabIndex = 72
        Me.Label49.Text = "บาท"
        '
        'txtRMFPay
        '
        Me.txtRMFPay.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtRMFPay.Location = New System.Drawing.Point(252, 188)
        Me.txtRMFPay.Name = "txtRMFPay"
        Me.txtRMFPay.Size = New System.Drawing.Size(105, 21)
        Me.txtRMFPay.TabIndex = 71
        '
        'Label50
        '
        Me.Label50.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(5, 189)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(240, 15)
        Me.Label50.TabIndex = 70
        Me.Label50.Text = "หน่วยลงทุนเพื่อการเลี้ยงชีพ (RMF) ไม่เกินร้อยละ"
        '
        'Label46
        '
        Me.Label46.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(369, 166)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(26, 15)
        Me.Label46.TabIndex = 69
        Me.Label46.Text = "บาท"
        '
        'txtPF
        '
        Me.txtPF.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPF.Location = New System.Drawing.Point(252, 166)
        Me.txtPF.Name = "txtPF"
        Me.txtPF.Size = New System.Drawing.Size(104, 21)
        Me.txtPF.TabIndex = 68
        '
        'Label48
        '
        Me.Label48.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(5, 167)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(148, 15)
        Me.Label48.TabIndex = 67
        Me.Label48.Text = "เงินสะสมกองทุนสำรองเลี้ยงชีพ"
        '
        'Label45
        '
        Me.Label45.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(355, 102)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(177, 15)
        Me.Label45.TabIndex = 66
        Me.Label45.Text = "(กรณีคู่สมรสไม่มีเงินได้ คำนวณรวม)"
        '
        'Label42
        '
        Me.Label42.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label42.Location = New System.Drawing.Point(355, 79)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(243, 21)
        Me.Label42.TabIndex = 63
        Me.Label42.Text = "ลดหย่อนบิดา - มารดา ผู้มีเงินได้คนละ"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(321, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 15)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "บาท"
        '
        'txtFamily
        '
        Me.txtFamily.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFamily.Location = New System.Drawing.Point(252, 78)
        Me.txtFamily.Name = "txtFamily"
        Me.txtFamily.Size = New System.Drawing.Size(64, 21)
        Me.txtFamily.TabIndex = 61
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label11.Location = New System.Drawing.Point(6, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(242, 21)
        Me.Label11.TabIndex = 60
        Me.Label11.Text = "ลดหย่อนบิดา - มารดา ผู้มีเงินได้คนละ"
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(373, 279)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(18, 15)
        Me.Label27.TabIndex = 58
        Me.Label27.Text = "%"
        '
        'Label36
        '
        Me.Label36.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(372, 212)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(18, 15)
        Me.Label36.TabIndex = 57
        Me.Label36.Text = "%"
        '
        'Label34
        '
        Me.Label34.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(689, 213)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(26, 15)
        Me.Label34.TabIndex = 56
        Me.Label34.Text = "บาท"
        '
        'txtLTFMax
        '
        Me.txtLTFMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtLTFMax.Location = New System.Drawing.Point(566, 207)
        Me.txtLTFMax.Name = "txtLTFMax"
        Me.txtLTFMax.Size = New System.Drawing.Size(103, 21)
        Me.txtLTFMax.TabIndex = 55
        Me.txtLTFMax.Visible = False
        '
        'Label35
        '
        Me.Label35.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(414, 207)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(55, 15)
        Me.Label35.TabIndex = 54
        Me.Label35.Text = "แต่ไม่เกิน"
        '
        'txtLTFPay
        '
        Me.txtLTFPay.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtLTFPay.Location = New System.Drawing.Point(252, 210)
        Me.txtLTFPay.Name = "txtLTFPay"
        Me.txtLTFPay.Size = New System.Drawing.Size(104, 21)
        Me.txtLTFPay.TabIndex = 52
        Me.txtLTFPay.Visible = False
        '
        'Label37
        '
        Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(6, 281)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(83, 15)
        Me.Label37.TabIndex = 51
        Me.Label37.Text = "เงินประกันสังคม"
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(689, 279)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(26, 15)
        Me.Label32.TabIndex = 50
        Me.Label32.Text = "บาท"
        '
        'txtSocialMax
        '
        Me.txtSocialMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSocialMax.Location = New System.Drawing.Point(567, 276)
        Me.txtSocialMax.Name = "txtSocialMax"
        Me.txtSocialMax.Size = New System.Drawing.Size(102, 21)
        Me.txtSocialMax.TabIndex = 49
        '
        'Label33
        '
        Me.Label33.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(420, 279)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(55, 15)
        Me.Label33.TabIndex = 48
        Me.Label33.Text = "แต่ไม่เกิน"
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(688, 39)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(26, 15)
        Me.Label31.TabIndex = 47
        Me.Label31.Text = "บาท"
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(414, 44)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(26, 15)
        Me.Label30.TabIndex = 46
        Me.Label30.Text = "บาท"
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(212, 46)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(22, 15)
        Me.Label29.TabIndex = 45
        Me.Label29.Text = "คน"
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(373, 235)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(26, 15)
        Me.Label26.TabIndex = 42
        Me.Label26.Text = "บาท"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(689, 124)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(26, 15)
        Me.Label21.TabIndex = 37
        Me.Label21.Text = "บาท"
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(363, 125)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(26, 15)
        Me.Label20.TabIndex = 36
        Me.Label20.Text = "บาท"
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(689, 17)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(26, 15)
        Me.Label19.TabIndex = 35
        Me.Label19.Text = "บาท"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(237, 17)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(26, 15)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "บาท"
        '
        'txtSocialPay
        '
        Me.txtSocialPay.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSocialPay.Location = New System.Drawing.Point(252, 276)
        Me.txtSocialPay.Name = "txtSocialPay"
        Me.txtSocialPay.Size = New System.Drawing.Size(104, 21)
        Me.txtSocialPay.TabIndex = 30
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 213)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(129, 15)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "กองทุนรวมระยะยาว(LTF)"
        Me.Label16.Visible = False
        '
        'txtInterest
        '
        Me.txtInterest.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtInterest.Location = New System.Drawing.Point(252, 232)
        Me.txtInterest.Name = "txtInterest"
        Me.txtInterest.Size = New System.Drawing.Size(104, 21)
        Me.txtInterest.TabIndex = 24
        '
        'txtInsureSpouse
        '
        Me.txtInsureSpouse.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtInsureSpouse.Location = New System.Drawing.Point(567, 121)
        Me.txtInsureSpouse.Name = "txtInsureSpouse"
        Me.txtInsureSpouse.Size = New System.Drawing.Size(104, 21)
        Me.txtInsureSpouse.TabIndex = 23
        '
        'txtInsurePerson
        '
        Me.txtInsurePerson.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtInsurePerson.Location = New System.Drawing.Point(252, 122)
        Me.txtInsurePerson.Name = "txtInsurePerson"
        Me.txtInsurePerson.Size = New System.Drawing.Size(104, 21)
        Me.txtInsurePerson.TabIndex = 22
        '
        'txtChildYStudy
        '
        Me.txtChildYStudy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtChildYStudy.Location = New System.Drawing.Point(343, 43)
        Me.txtChildYStudy.Name = "txtChildYStudy"
        Me.txtChildYStudy.Size = New System.Drawing.Size(71, 21)
        Me.txtChildYStudy.TabIndex = 20
        '
        'txtChild
        '
        Me.txtChild.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtChild.Location = New System.Drawing.Point(175, 46)
        Me.txtChild.Name = "txtChild"
        Me.txtChild.Size = New System.Drawing.Size(32, 21)
        Me.txtChild.TabIndex = 19
        '
        'txtSpouse
        '
        Me.txtSpouse.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSpouse.Location = New System.Drawing.Point(565, 15)
        Me.txtSpouse.Name = "txtSpouse"
        Me.txtSpouse.Size = New System.Drawing.Size(104, 21)
        Me.txtSpouse.TabIndex = 18
        '
        'txtPerson
        '
        Me.txtPerson.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPerson.Location = New System.Drawing.Point(125, 17)
        Me.txtPerson.Name = "txtPerson"
        Me.txtPerson.Size = New System.Drawing.Size(104, 21)
        Me.txtPerson.TabIndex = 17
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 236)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(136, 15)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "ดอกเบี้ยเงินกู้เพื่อที่อยู่อาศัย"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.Location = New System.Drawing.Point(390, 125)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(189, 21)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "เบี้ยประกันชีวิต(คู่สมรสไม่มีเงินได้)"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 15)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "เบี้ยประกันชีวิตสูงสุด"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(240, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 15)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "บุตรเกิดก่อนปี 2561"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(445, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "บุตรคนที่ 2 เป็นต้นไป"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(410, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(143, 15)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "ค่าลดหย่อนคู่สมรสไม่มีเงินได้"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "ค่าลดหย่อนผู้มีเงินได้"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(147, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "จำนวนบุตรที่หักค่าลดหย่อนได้"
        '
        'TextBox9
        '
        Me.TextBox9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox9.Location = New System.Drawing.Point(252, 78)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(64, 21)
        Me.TextBox9.TabIndex = 61
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(689, 83)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(26, 15)
        Me.Label22.TabIndex = 65
        Me.Label22.Text = "บาท"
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
        Me.tlbMenubar.Size = New System.Drawing.Size(785, 58)
        Me.tlbMenubar.TabIndex = 13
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
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.gbCopy)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(785, 510)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 14
        '
        'gbCopy
        '
        Me.gbCopy.BackColor = System.Drawing.Color.Transparent
        Me.gbCopy.Controls.Add(Me.GridEX4)
        Me.gbCopy.Controls.Add(Me.Button3)
        Me.gbCopy.Controls.Add(Me.Button4)
        Me.gbCopy.Controls.Add(Me.Label28)
        Me.gbCopy.Controls.Add(Me.Button5)
        Me.gbCopy.Controls.Add(Me.mcc_Company)
        Me.gbCopy.Location = New System.Drawing.Point(183, 119)
        Me.gbCopy.Name = "gbCopy"
        Me.gbCopy.Size = New System.Drawing.Size(385, 358)
        Me.gbCopy.TabIndex = 211
        Me.gbCopy.TabStop = False
        Me.gbCopy.Visible = False
        '
        'GridEX4
        '
        Me.GridEX4.AlternatingColors = True
        Me.GridEX4.AlternatingRowFormatStyle.BackColor = System.Drawing.SystemColors.Info
        Me.GridEX4.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX4.DesignTimeLayout = GridEXLayout1
        Me.GridEX4.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GridEX4.GroupByBoxVisible = False
        Me.GridEX4.Location = New System.Drawing.Point(8, 16)
        Me.GridEX4.Name = "GridEX4"
        Me.GridEX4.Size = New System.Drawing.Size(368, 296)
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
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label28.Location = New System.Drawing.Point(8, 32)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 13)
        Me.Label28.TabIndex = 24
        Me.Label28.Text = "บริษัท"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(208, 328)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(73, 24)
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
        Me.mcc_Company.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_Company.Location = New System.Drawing.Point(48, 24)
        Me.mcc_Company.Name = "mcc_Company"
        Me.mcc_Company.Size = New System.Drawing.Size(240, 20)
        Me.mcc_Company.TabIndex = 22
        Me.mcc_Company.ValueMember = "ID_Company"
        '
        'frmConfigTax
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(785, 510)
        Me.Controls.Add(Me.tlbMenubar)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmConfigTax"
        Me.Text = "20,20"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.XpGradientPanel2, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.XpGradientPanel2, System.Windows.Forms.Control).PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.XpGradientPanel3, System.Windows.Forms.Control).ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.XpGradientPanel4, System.Windows.Forms.Control).ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbfes.ResumeLayout(False)
        Me.gbfes.PerformLayout()
        CType(Me.XpGradientPanel1, System.Windows.Forms.Control).ResumeLayout(False)
        Me.gbCopy.ResumeLayout(False)
        Me.gbCopy.PerformLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
