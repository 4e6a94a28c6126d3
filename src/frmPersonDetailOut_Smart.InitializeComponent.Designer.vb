<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim GridEXLayout98 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetailOut_Smart))
        Dim ButtonBarGroup1 As Janus.Windows.ButtonBar.ButtonBarGroup = New Janus.Windows.ButtonBar.ButtonBarGroup
        Dim ButtonBarItem1 As Janus.Windows.ButtonBar.ButtonBarItem = New Janus.Windows.ButtonBar.ButtonBarItem
        Dim ButtonBarGroup2 As Janus.Windows.ButtonBar.ButtonBarGroup = New Janus.Windows.ButtonBar.ButtonBarGroup
        Dim GridEXLayout100 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout101 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout102 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout103 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.ButtonBarContainerControl1 = New Janus.Windows.ButtonBar.ButtonBarContainerControl
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.img = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonBarContainerControl2 = New Janus.Windows.ButtonBar.ButtonBarContainerControl
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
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
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.ButtonBar1 = New Janus.Windows.ButtonBar.ButtonBar
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ButtonBar2 = New Janus.Windows.ButtonBar.ButtonBar
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GBEmpType = New System.Windows.Forms.GroupBox
        Me.cmbSalary = New System.Windows.Forms.ComboBox
        Me.rbDaily = New System.Windows.Forms.RadioButton
        Me.rbMonth = New System.Windows.Forms.RadioButton
        Me.lblcmbSalary = New System.Windows.Forms.Label
        Me.mccEmpType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Button2 = New System.Windows.Forms.Button
        Me.lblEmpType = New System.Windows.Forms.Label
        Me.GBPayType = New System.Windows.Forms.GroupBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.cmbPayType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.txtAccountNO = New System.Windows.Forms.TextBox
        Me.lblBranchBank = New System.Windows.Forms.Label
        Me.cmbBranchBank = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.lblAccountNO = New System.Windows.Forms.Label
        Me.lblBankName = New System.Windows.Forms.Label
        Me.cmbBankName = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.lblPayType = New System.Windows.Forms.Label
        Me.chkNation = New System.Windows.Forms.CheckBox
        Me.GBOT6 = New System.Windows.Forms.GroupBox
        Me.lblOT6Bath = New System.Windows.Forms.Label
        Me.txtOT6 = New System.Windows.Forms.TextBox
        Me.lblOT6 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.lbldtpOut = New System.Windows.Forms.Label
        Me.dtpOut = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.mccCostCenter = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.GBID = New System.Windows.Forms.GroupBox
        Me.txtPrepaidNo = New System.Windows.Forms.TextBox
        Me.txtSSFID = New System.Windows.Forms.TextBox
        Me.lblPrepaidNo = New System.Windows.Forms.Label
        Me.txtIdentityID = New System.Windows.Forms.TextBox
        Me.txtPFID = New System.Windows.Forms.TextBox
        Me.txtTaxID = New System.Windows.Forms.TextBox
        Me.lblPFID = New System.Windows.Forms.Label
        Me.lblSSFID = New System.Windows.Forms.Label
        Me.lblTaxID = New System.Windows.Forms.Label
        Me.lblIdentityID = New System.Windows.Forms.Label
        Me.dtpPassDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.dtpStartDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.lbldtpStartDate = New System.Windows.Forms.Label
        Me.lbldtpPassDate = New System.Windows.Forms.Label
        Me.mccMaritalID = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.lblMaritalID = New System.Windows.Forms.Label
        Me.mccInitial = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccPosition = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccCmb6 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccCmb5 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccCmb4 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Button11 = New System.Windows.Forms.Button
        Me.tblLabel7 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.tblLabel6 = New System.Windows.Forms.Label
        Me.Button8 = New System.Windows.Forms.Button
        Me.tblLabel5 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.tblLabel4 = New System.Windows.Forms.Label
        Me.txtPersonCode = New System.Windows.Forms.TextBox
        Me.txtPersonID = New System.Windows.Forms.TextBox
        Me.lblPersonCardID = New System.Windows.Forms.Label
        Me.lblIntE = New System.Windows.Forms.Label
        Me.mccCmb3 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.mccCmb2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.btnCmb3 = New System.Windows.Forms.Button
        Me.tblLabel3 = New System.Windows.Forms.Label
        Me.btnCmb2 = New System.Windows.Forms.Button
        Me.tblLabel2 = New System.Windows.Forms.Label
        Me.btnCmb1 = New System.Windows.Forms.Button
        Me.mccCmb1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.tblLabel1 = New System.Windows.Forms.Label
        Me.txtLNameE = New System.Windows.Forms.TextBox
        Me.txtFNameE = New System.Windows.Forms.TextBox
        Me.btnInitial = New System.Windows.Forms.Button
        Me.txtLNameT = New System.Windows.Forms.TextBox
        Me.txtPersonCardID = New System.Windows.Forms.TextBox
        Me.lblNameE = New System.Windows.Forms.Label
        Me.txtFNameT = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.lblPersonCode = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.lblCostCenter = New System.Windows.Forms.Label
        Me.GBPeriod = New System.Windows.Forms.GroupBox
        Me.ChkPeriod5 = New System.Windows.Forms.CheckBox
        Me.chkPeriod3 = New System.Windows.Forms.CheckBox
        Me.chkPeriod2 = New System.Windows.Forms.CheckBox
        Me.chkPeriod4 = New System.Windows.Forms.CheckBox
        Me.chkPeriodSP = New System.Windows.Forms.CheckBox
        Me.chkPeriod1 = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnPic = New System.Windows.Forms.Button
        Me.gbSalary = New System.Windows.Forms.GroupBox
        Me.lblBath = New System.Windows.Forms.Label
        Me.txtSalary = New System.Windows.Forms.TextBox
        Me.lblSalary = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GBDateMOT = New System.Windows.Forms.GroupBox
        Me.lblHourMOT2 = New System.Windows.Forms.Label
        Me.txtHourMOT = New System.Windows.Forms.TextBox
        Me.lblHourMOT = New System.Windows.Forms.Label
        Me.lblDateMOT2 = New System.Windows.Forms.Label
        Me.txtDateMOT = New System.Windows.Forms.TextBox
        Me.lblDateMOT = New System.Windows.Forms.Label
        Me.GBDate = New System.Windows.Forms.GroupBox
        Me.txtHourM2 = New System.Windows.Forms.Label
        Me.txtHourM = New System.Windows.Forms.TextBox
        Me.lblHourM = New System.Windows.Forms.Label
        Me.lblDateM2 = New System.Windows.Forms.Label
        Me.txtDateM = New System.Windows.Forms.TextBox
        Me.lblDateM = New System.Windows.Forms.Label
        Me.GBTax = New System.Windows.Forms.GroupBox
        Me.Chk95 = New System.Windows.Forms.CheckBox
        Me.btnTax = New System.Windows.Forms.Button
        Me.cmbBranchTax = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.MultiColumnCombo1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.btnTaxAdd = New System.Windows.Forms.Button
        Me.lblBranchTax = New System.Windows.Forms.Label
        Me.chkTax3 = New System.Windows.Forms.CheckBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.rdiTaxModeP = New System.Windows.Forms.RadioButton
        Me.rdiTaxModeC = New System.Windows.Forms.RadioButton
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.lblTaxFix = New System.Windows.Forms.Label
        Me.lblTaxPer = New System.Windows.Forms.Label
        Me.txtTaxFix = New System.Windows.Forms.TextBox
        Me.txtTaxPer = New System.Windows.Forms.TextBox
        Me.lblBath2 = New System.Windows.Forms.Label
        Me.lblTaxType = New System.Windows.Forms.Label
        Me.cmbTaxType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.chkTax = New System.Windows.Forms.CheckBox
        Me.GBPF = New System.Windows.Forms.GroupBox
        Me.gbOvrPF = New System.Windows.Forms.GroupBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX
        Me.Button6 = New System.Windows.Forms.Button
        Me.cmbBranchProvident = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.GBPF_C = New System.Windows.Forms.GroupBox
        Me.lblPF_ERate = New System.Windows.Forms.Label
        Me.txtPF_ERate = New System.Windows.Forms.TextBox
        Me.Label167 = New System.Windows.Forms.Label
        Me.lblPF_CRate = New System.Windows.Forms.Label
        Me.txtPF_CRate = New System.Windows.Forms.TextBox
        Me.Label168 = New System.Windows.Forms.Label
        Me.lbldptExit = New System.Windows.Forms.Label
        Me.dptExit = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.lbldtpStart = New System.Windows.Forms.Label
        Me.dtpStart = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.btnPF = New System.Windows.Forms.Button
        Me.lblBranchProvident = New System.Windows.Forms.Label
        Me.chkPF = New System.Windows.Forms.CheckBox
        Me.GBPF_ECal = New System.Windows.Forms.GroupBox
        Me.rbPF_ECalEach = New System.Windows.Forms.RadioButton
        Me.rbPF_ECalYr = New System.Windows.Forms.RadioButton
        Me.GBPF_CCal = New System.Windows.Forms.GroupBox
        Me.rbPF_CCalEach = New System.Windows.Forms.RadioButton
        Me.rbPF_CCalYr = New System.Windows.Forms.RadioButton
        Me.chkOvrPF = New System.Windows.Forms.CheckBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.GBSSF = New System.Windows.Forms.GroupBox
        Me.chk20 = New System.Windows.Forms.CheckBox
        Me.txtBranchSSF = New System.Windows.Forms.Label
        Me.txtBranchSSF2 = New System.Windows.Forms.Label
        Me.btnSSF = New System.Windows.Forms.Button
        Me.lblBranchSSF = New System.Windows.Forms.Label
        Me.cmbBranchSSF = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.chkSSF = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel3 = New mdobler.XPCommonControls.XPGradientPanel
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel4 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GBP = New System.Windows.Forms.GroupBox
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label120 = New System.Windows.Forms.Label
        Me.txtHealth = New System.Windows.Forms.TextBox
        Me.txtConfined = New System.Windows.Forms.TextBox
        Me.Label119 = New System.Windows.Forms.Label
        Me.txtANC = New System.Windows.Forms.TextBox
        Me.Label118 = New System.Windows.Forms.Label
        Me.chkMarried = New System.Windows.Forms.CheckBox
        Me.GroupBox34 = New System.Windows.Forms.GroupBox
        Me.GroupBox35 = New System.Windows.Forms.GroupBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label101 = New System.Windows.Forms.Label
        Me.Label102 = New System.Windows.Forms.Label
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.Label103 = New System.Windows.Forms.Label
        Me.txtFirstHomeNew = New System.Windows.Forms.TextBox
        Me.Label104 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.Label106 = New System.Windows.Forms.Label
        Me.btnChildN2 = New System.Windows.Forms.Button
        Me.chkOVR65 = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnChildN1 = New System.Windows.Forms.Button
        Me.txtIdenNStu3 = New System.Windows.Forms.TextBox
        Me.btnChildN3 = New System.Windows.Forms.Button
        Me.txtIdenNStu2 = New System.Windows.Forms.TextBox
        Me.txtIdenNStu1 = New System.Windows.Forms.TextBox
        Me.Label148 = New System.Windows.Forms.Label
        Me.Label144 = New System.Windows.Forms.Label
        Me.txtChildNstu = New System.Windows.Forms.TextBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.txtIdenStu3 = New System.Windows.Forms.TextBox
        Me.btnChild3 = New System.Windows.Forms.Button
        Me.btnChild2 = New System.Windows.Forms.Button
        Me.txtIdenStu1 = New System.Windows.Forms.TextBox
        Me.btnChild1 = New System.Windows.Forms.Button
        Me.txtIdenStu2 = New System.Windows.Forms.TextBox
        Me.lblChidstu = New System.Windows.Forms.Label
        Me.Label147 = New System.Windows.Forms.Label
        Me.txtChidstu = New System.Windows.Forms.TextBox
        Me.txtTour = New System.Windows.Forms.TextBox
        Me.lblTour = New System.Windows.Forms.Label
        Me.GBFirstHome = New System.Windows.Forms.GroupBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.txtFirstHome = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.txtHome = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.chkDisabled = New System.Windows.Forms.CheckBox
        Me.txtPensionIns = New System.Windows.Forms.TextBox
        Me.lblHandicap2 = New System.Windows.Forms.Label
        Me.txtHandicap = New System.Windows.Forms.TextBox
        Me.GroupBox28 = New System.Windows.Forms.GroupBox
        Me.txtFather = New System.Windows.Forms.TextBox
        Me.chkFather = New System.Windows.Forms.CheckBox
        Me.chkMather = New System.Windows.Forms.CheckBox
        Me.txtMather = New System.Windows.Forms.TextBox
        Me.chkInsF = New System.Windows.Forms.CheckBox
        Me.txtInsAmtF = New System.Windows.Forms.TextBox
        Me.chkInsM = New System.Windows.Forms.CheckBox
        Me.txtInsAmtM = New System.Windows.Forms.TextBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.cmbSpouseWS = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbTaxTypeSP = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.txtSport = New System.Windows.Forms.TextBox
        Me.txtStudy = New System.Windows.Forms.TextBox
        Me.txtRMF = New System.Windows.Forms.TextBox
        Me.txtLTF = New System.Windows.Forms.TextBox
        Me.txtDonate = New System.Windows.Forms.TextBox
        Me.txtInterest = New System.Windows.Forms.TextBox
        Me.txtComfort = New System.Windows.Forms.TextBox
        Me.txtCollect = New System.Windows.Forms.TextBox
        Me.txtInsurePerson = New System.Windows.Forms.TextBox
        Me.lblPensionIns = New System.Windows.Forms.Label
        Me.lblHandicap = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblStudy = New System.Windows.Forms.Label
        Me.lblRMF = New System.Windows.Forms.Label
        Me.lblLTF = New System.Windows.Forms.Label
        Me.lblCollect = New System.Windows.Forms.Label
        Me.lblInterest = New System.Windows.Forms.Label
        Me.lblInsurePerson = New System.Windows.Forms.Label
        Me.lblTaxTypeSP = New System.Windows.Forms.Label
        Me.lblSpouseWS = New System.Windows.Forms.Label
        Me.lblComfort = New System.Windows.Forms.Label
        Me.lblDonate = New System.Windows.Forms.Label
        Me.GroupBox27 = New System.Windows.Forms.GroupBox
        Me.txtCarRepair = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.txtHomeRepair = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel5 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GBSP = New System.Windows.Forms.GroupBox
        Me.lblSPPF = New System.Windows.Forms.Label
        Me.txtSPPF = New System.Windows.Forms.TextBox
        Me.lblSPTax = New System.Windows.Forms.Label
        Me.txtSPTax = New System.Windows.Forms.TextBox
        Me.lblSPSSF = New System.Windows.Forms.Label
        Me.txtSPSSF = New System.Windows.Forms.TextBox
        Me.lblSPTotalIncome = New System.Windows.Forms.Label
        Me.txtSPTotalIncome = New System.Windows.Forms.TextBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.txtInsAmtFSW = New System.Windows.Forms.TextBox
        Me.txtHomeSp = New System.Windows.Forms.TextBox
        Me.lblHomeSp = New System.Windows.Forms.Label
        Me.txtSPSport = New System.Windows.Forms.TextBox
        Me.lblSPSport = New System.Windows.Forms.Label
        Me.txtInsAmtMSW = New System.Windows.Forms.TextBox
        Me.chkInsMSW = New System.Windows.Forms.CheckBox
        Me.chkInsFSW = New System.Windows.Forms.CheckBox
        Me.chkOVR65SW = New System.Windows.Forms.CheckBox
        Me.txtSPMather = New System.Windows.Forms.TextBox
        Me.txtSPFather = New System.Windows.Forms.TextBox
        Me.chkSPMather = New System.Windows.Forms.CheckBox
        Me.chkSPFather = New System.Windows.Forms.CheckBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.txtSPRMF = New System.Windows.Forms.TextBox
        Me.lblSPRMF = New System.Windows.Forms.Label
        Me.txtSPLTF = New System.Windows.Forms.TextBox
        Me.lblSPLTF = New System.Windows.Forms.Label
        Me.txtSPStudy = New System.Windows.Forms.TextBox
        Me.lblSPComfort = New System.Windows.Forms.Label
        Me.lblSPCollect = New System.Windows.Forms.Label
        Me.txtSPDonate = New System.Windows.Forms.TextBox
        Me.lblSPStudy = New System.Windows.Forms.Label
        Me.txtSPInterest = New System.Windows.Forms.TextBox
        Me.lblSPDonate = New System.Windows.Forms.Label
        Me.txtSPComfort = New System.Windows.Forms.TextBox
        Me.lblSPInterest = New System.Windows.Forms.Label
        Me.txtSPCollect = New System.Windows.Forms.TextBox
        Me.lblSPInsure = New System.Windows.Forms.Label
        Me.txtSPInsure = New System.Windows.Forms.TextBox
        Me.GBSW = New System.Windows.Forms.GroupBox
        Me.txtIdentitySW = New System.Windows.Forms.TextBox
        Me.lblIdentitySW = New System.Windows.Forms.Label
        Me.txtLNameSW = New System.Windows.Forms.TextBox
        Me.txtFNameSW = New System.Windows.Forms.TextBox
        Me.lblFNameSW = New System.Windows.Forms.Label
        Me.lblLNameSW = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel8 = New mdobler.XPCommonControls.XPGradientPanel
        Me.gbfes = New System.Windows.Forms.GroupBox
        Me.Label123 = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.txtShopping = New System.Windows.Forms.TextBox
        Me.Label115 = New System.Windows.Forms.Label
        Me.txtfes_2 = New System.Windows.Forms.TextBox
        Me.Label114 = New System.Windows.Forms.Label
        Me.txtfes_1 = New System.Windows.Forms.TextBox
        Me.Label113 = New System.Windows.Forms.Label
        Me.txtfes = New System.Windows.Forms.TextBox
        Me.Label112 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel6 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.GridFix = New Janus.Windows.GridEX.GridEX
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtSalary2 = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtTotalSalary = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.GroupBox29 = New System.Windows.Forms.GroupBox
        Me.GridEX3 = New Janus.Windows.GridEX.GridEX
        Me.GroupBox30 = New System.Windows.Forms.GroupBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.TextBox34 = New System.Windows.Forms.TextBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.TextBox35 = New System.Windows.Forms.TextBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.txtSSF = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTour_se = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPFSavingnation = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonBarContainerControl1.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBarContainerControl2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBar1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.ButtonBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBar2.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.GBEmpType.SuspendLayout()
        Me.GBPayType.SuspendLayout()
        Me.GBOT6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GBID.SuspendLayout()
        Me.GBPeriod.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbSalary.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.XpGradientPanel2.SuspendLayout()
        Me.GBDateMOT.SuspendLayout()
        Me.GBDate.SuspendLayout()
        Me.GBTax.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GBPF.SuspendLayout()
        Me.gbOvrPF.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBPF_C.SuspendLayout()
        Me.GBPF_ECal.SuspendLayout()
        Me.GBPF_CCal.SuspendLayout()
        Me.GBSSF.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.XpGradientPanel3.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.XpGradientPanel4.SuspendLayout()
        Me.GBP.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GBFirstHome.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.XpGradientPanel5.SuspendLayout()
        Me.GBSP.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GBSW.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.XpGradientPanel8.SuspendLayout()
        Me.gbfes.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.XpGradientPanel6.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        CType(Me.GridFix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox30.SuspendLayout()
        Me.SuspendLayout()
        'ButtonBarContainerControl1
        Me.ButtonBarContainerControl1.Controls.Add(Me.GridEX1)
        Me.ButtonBarContainerControl1.Location = New System.Drawing.Point(2, 24)
        Me.ButtonBarContainerControl1.Name = "ButtonBarContainerControl1"
        Me.ButtonBarContainerControl1.Size = New System.Drawing.Size(172, 427)
        Me.ButtonBarContainerControl1.TabIndex = 2
        'GridEX1
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.BorderStyle = Janus.Windows.GridEX.BorderStyle.FixedSingle
        Me.GridEX1.ColumnAutoResize = True
        Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.ContextMenu = Me.ContextMenu1
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout98.LayoutString = resources.GetString("GridEXLayout98.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout98
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.ExternalImageList = Me.img
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GridLines = Janus.Windows.GridEX.GridLines.Vertical
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed
        Me.GridEX1.Location = New System.Drawing.Point(16, 8)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.RecordNavigator = True
        Me.GridEX1.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.Size = New System.Drawing.Size(144, 392)
        Me.GridEX1.TabIndex = 203
        'ContextMenu1
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6, Me.MenuItem7, Me.MenuItem8})
        'MenuItem1
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Clear"
        'MenuItem2
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "By Position"
        'MenuItem3
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "By CMB1"
        'MenuItem4
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "By CMB2"
        'MenuItem5
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "By CMB3"
        'MenuItem6
        Me.MenuItem6.Index = 5
        Me.MenuItem6.Text = "By CMB4"
        'MenuItem7
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "By CMB5"
        'MenuItem8
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "By CMB6"
        'img
        Me.img.ImageStream = CType(resources.GetObject("img.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img.TransparentColor = System.Drawing.Color.Transparent
        Me.img.Images.SetKeyName(0, "")
        Me.img.Images.SetKeyName(1, "")
        Me.img.Images.SetKeyName(2, "")
        Me.img.Images.SetKeyName(3, "")
        Me.img.Images.SetKeyName(4, "")
        Me.img.Images.SetKeyName(5, "")
        'ButtonBarContainerControl2
        Me.ButtonBarContainerControl2.Controls.Add(Me.PictureBox1)
        Me.ButtonBarContainerControl2.Location = New System.Drawing.Point(2, 24)
        Me.ButtonBarContainerControl2.Name = "ButtonBarContainerControl2"
        Me.ButtonBarContainerControl2.Size = New System.Drawing.Size(148, 146)
        Me.ButtonBarContainerControl2.TabIndex = 2
        'PictureBox1
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(136, 128)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        'tlbMenubar
        Me.tlbMenubar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMenubar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13})
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.ImageList = Me.ImageList3
        Me.tlbMenubar.Location = New System.Drawing.Point(0, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(805, 58)
        Me.tlbMenubar.TabIndex = 5
        'ToolBarButton1
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "เพิ่ม"
        'ToolBarButton2
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Text = "แก้ไข"
        'ToolBarButton3
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Text = "ลบ"
        'ToolBarButton4
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Text = "บันทึก"
        'ToolBarButton5
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Text = "ยกเลิก"
        'ToolBarButton6
        Me.ToolBarButton6.ImageIndex = 5
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Text = "แรก"
        'ToolBarButton7
        Me.ToolBarButton7.ImageIndex = 6
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Text = "ก่อนหน้า"
        'ToolBarButton8
        Me.ToolBarButton8.ImageIndex = 7
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Text = "ถัดไป"
        'ToolBarButton9
        Me.ToolBarButton9.ImageIndex = 8
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Text = "สุดท้าย"
        'ToolBarButton10
        Me.ToolBarButton10.ImageIndex = 9
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Text = "ค้นหา"
        'ToolBarButton11
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        'ToolBarButton12
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        'ToolBarButton13
        Me.ToolBarButton13.ImageIndex = 10
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Text = "ออก"
        'ImageList3
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "")
        Me.ImageList3.Images.SetKeyName(1, "")
        Me.ImageList3.Images.SetKeyName(2, "")
        Me.ImageList3.Images.SetKeyName(3, "")
        Me.ImageList3.Images.SetKeyName(4, "")
        Me.ImageList3.Images.SetKeyName(5, "")
        Me.ImageList3.Images.SetKeyName(6, "")
        Me.ImageList3.Images.SetKeyName(7, "")
        Me.ImageList3.Images.SetKeyName(8, "")
        Me.ImageList3.Images.SetKeyName(9, "")
        Me.ImageList3.Images.SetKeyName(10, "")
        'StatusBar1
        Me.StatusBar1.Location = New System.Drawing.Point(0, 511)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(805, 25)
        Me.StatusBar1.TabIndex = 6
        Me.StatusBar1.Text = "StatusBar1"
        'StatusBarPanel1
        Me.StatusBarPanel1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 150
        'StatusBarPanel2
        Me.StatusBarPanel2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        'StatusBarPanel4
        Me.StatusBarPanel4.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel4.Name = "StatusBarPanel4"
        Me.StatusBarPanel4.Width = 30
        'StatusBarPanel5
        Me.StatusBarPanel5.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel5.Name = "StatusBarPanel5"
        Me.StatusBarPanel5.Width = 50
        'StatusBarPanel3
        Me.StatusBarPanel3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 300
        'ButtonBar1
        Me.ButtonBar1.Controls.Add(Me.ButtonBarContainerControl1)
        Me.ButtonBar1.Dock = System.Windows.Forms.DockStyle.Left
        ButtonBarGroup1.Container = True
        ButtonBarGroup1.ContainerControl = Me.ButtonBarContainerControl1
        ButtonBarItem1.Key = "Item1"
        ButtonBarItem1.Text = "New Item"
        ButtonBarGroup1.Items.AddRange(New Janus.Windows.ButtonBar.ButtonBarItem() {ButtonBarItem1})
        ButtonBarGroup1.Key = "Group1"
        ButtonBarGroup1.Text = "พนักงาน"
        Me.ButtonBar1.Groups.AddRange(New Janus.Windows.ButtonBar.ButtonBarGroup() {ButtonBarGroup1})
        Me.ButtonBar1.Location = New System.Drawing.Point(0, 58)
        Me.ButtonBar1.Name = "ButtonBar1"
        Me.ButtonBar1.Size = New System.Drawing.Size(176, 453)
        Me.ButtonBar1.TabIndex = 7
        Me.ButtonBar1.Text = "ButtonBar1"
        'Splitter1
        Me.Splitter1.Location = New System.Drawing.Point(176, 58)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 453)
        Me.Splitter1.TabIndex = 8
        Me.Splitter1.TabStop = False
        'Panel1
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(181, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(624, 453)
        Me.Panel1.TabIndex = 9
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(624, 453)
        Me.TabControl1.TabIndex = 0
        'TabPage1
        Me.TabPage1.BackColor = System.Drawing.Color.MistyRose
        Me.TabPage1.Controls.Add(Me.ButtonBar2)
        Me.TabPage1.Controls.Add(Me.XpGradientPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(616, 427)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ประวัติ"
        'ButtonBar2
        Me.ButtonBar2.Controls.Add(Me.ButtonBarContainerControl2)
        ButtonBarGroup2.Container = True
        ButtonBarGroup2.ContainerControl = Me.ButtonBarContainerControl2
        ButtonBarGroup2.Key = "Group1"
        ButtonBarGroup2.Text = "รูปภาพ"
        Me.ButtonBar2.Groups.AddRange(New Janus.Windows.ButtonBar.ButtonBarGroup() {ButtonBarGroup2})
        Me.ButtonBar2.Location = New System.Drawing.Point(453, 8)
        Me.ButtonBar2.Name = "ButtonBar2"
        Me.ButtonBar2.Size = New System.Drawing.Size(152, 172)
        Me.ButtonBar2.TabIndex = 283
        Me.ButtonBar2.Text = "ButtonBar2"
        'XpGradientPanel1
        Me.XpGradientPanel1.Controls.Add(Me.GBEmpType)
        Me.XpGradientPanel1.Controls.Add(Me.GBPayType)
        Me.XpGradientPanel1.Controls.Add(Me.chkNation)
        Me.XpGradientPanel1.Controls.Add(Me.GBOT6)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox5)
        Me.XpGradientPanel1.Controls.Add(Me.GBPeriod)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.gbSalary)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(616, 427)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 337
        'GBEmpType
        Me.GBEmpType.BackColor = System.Drawing.Color.Transparent
        Me.GBEmpType.Controls.Add(Me.cmbSalary)
        Me.GBEmpType.Controls.Add(Me.rbDaily)
        Me.GBEmpType.Controls.Add(Me.rbMonth)
        Me.GBEmpType.Controls.Add(Me.lblcmbSalary)
        Me.GBEmpType.Controls.Add(Me.mccEmpType)
        Me.GBEmpType.Controls.Add(Me.Button2)
        Me.GBEmpType.Controls.Add(Me.lblEmpType)
        Me.GBEmpType.Location = New System.Drawing.Point(8, 296)
        Me.GBEmpType.Name = "GBEmpType"
        Me.GBEmpType.Size = New System.Drawing.Size(224, 66)
        Me.GBEmpType.TabIndex = 298
        Me.GBEmpType.TabStop = False
        Me.GBEmpType.Text = "วิธีการคิดเงิน"
        'cmbSalary
        Me.cmbSalary.Items.AddRange(New Object() {"รายวัน(Day)", "รายเดือน(Month)"})
        Me.cmbSalary.Location = New System.Drawing.Point(96, 37)
        Me.cmbSalary.Name = "cmbSalary"
        Me.cmbSalary.Size = New System.Drawing.Size(120, 21)
        Me.cmbSalary.TabIndex = 333
        'rbDaily
        Me.rbDaily.Location = New System.Drawing.Point(112, 56)
        Me.rbDaily.Name = "rbDaily"
        Me.rbDaily.Size = New System.Drawing.Size(56, 16)
        Me.rbDaily.TabIndex = 334
        Me.rbDaily.Text = "รายวัน"
        Me.rbDaily.Visible = False
        'rbMonth
        Me.rbMonth.Location = New System.Drawing.Point(152, 56)
        Me.rbMonth.Name = "rbMonth"
        Me.rbMonth.Size = New System.Drawing.Size(64, 16)
        Me.rbMonth.TabIndex = 335
        Me.rbMonth.Text = "รายเดือน"
        Me.rbMonth.Visible = False
        'lblcmbSalary
        Me.lblcmbSalary.Location = New System.Drawing.Point(8, 40)
        Me.lblcmbSalary.Name = "lblcmbSalary"
        Me.lblcmbSalary.Size = New System.Drawing.Size(96, 16)
        Me.lblcmbSalary.TabIndex = 1
        Me.lblcmbSalary.Text = "วิธีการคิดค่าจ้าง"
        'mccEmpType
        Me.mccEmpType.BackColor = System.Drawing.Color.White
        Me.mccEmpType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout100.LayoutString = resources.GetString("GridEXLayout100.LayoutString")
        Me.mccEmpType.DesignTimeLayout = GridEXLayout100
        Me.mccEmpType.DisplayMember = "EmpTypeNameT"
        Me.mccEmpType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccEmpType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccEmpType.Location = New System.Drawing.Point(96, 11)
        Me.mccEmpType.Name = "mccEmpType"
        Me.mccEmpType.Size = New System.Drawing.Size(96, 20)
        Me.mccEmpType.TabIndex = 18
        Me.mccEmpType.ValueMember = "EmpTypeID"
        'Button2
        Me.Button2.BackColor = System.Drawing.Color.LightBlue
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button2.ImageIndex = 0
        Me.Button2.Location = New System.Drawing.Point(192, 11)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(23, 21)
        Me.Button2.TabIndex = 332
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = False
        'lblEmpType
        Me.lblEmpType.Location = New System.Drawing.Point(8, 15)
        Me.lblEmpType.Name = "lblEmpType"
        Me.lblEmpType.Size = New System.Drawing.Size(88, 16)
        Me.lblEmpType.TabIndex = 257
        Me.lblEmpType.Text = "ประเภทพนักงาน"
        'GBPayType
        Me.GBPayType.BackColor = System.Drawing.Color.Transparent
        Me.GBPayType.Controls.Add(Me.Button4)
        Me.GBPayType.Controls.Add(Me.cmbPayType)
        Me.GBPayType.Controls.Add(Me.txtAccountNO)
        Me.GBPayType.Controls.Add(Me.lblBranchBank)
        Me.GBPayType.Controls.Add(Me.cmbBranchBank)
        Me.GBPayType.Controls.Add(Me.lblAccountNO)
        Me.GBPayType.Controls.Add(Me.lblBankName)
        Me.GBPayType.Controls.Add(Me.cmbBankName)
        Me.GBPayType.Controls.Add(Me.lblPayType)
        Me.GBPayType.Location = New System.Drawing.Point(237, 294)
        Me.GBPayType.Name = "GBPayType"
        Me.GBPayType.Size = New System.Drawing.Size(208, 112)
        Me.GBPayType.TabIndex = 294
        Me.GBPayType.TabStop = False
        Me.GBPayType.Text = "รายละเอียดการจ่ายเงิน"
        'Button4
        Me.Button4.BackColor = System.Drawing.Color.LightBlue
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button4.ImageIndex = 0
        Me.Button4.Location = New System.Drawing.Point(176, 88)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(23, 21)
        Me.Button4.TabIndex = 333
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = False
        'cmbPayType
        Me.cmbPayType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPayType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout101.LayoutString = resources.GetString("GridEXLayout101.LayoutString")
        Me.cmbPayType.DesignTimeLayout = GridEXLayout101
        Me.cmbPayType.DisplayMember = "PayTypeNameT"
        Me.cmbPayType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPayType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbPayType.Location = New System.Drawing.Point(80, 16)
        Me.cmbPayType.Name = "cmbPayType"
        Me.cmbPayType.Size = New System.Drawing.Size(120, 20)
        Me.cmbPayType.TabIndex = 251
        Me.cmbPayType.ValueMember = "PayTypeID"
        'txtAccountNO
        Me.txtAccountNO.Location = New System.Drawing.Point(80, 40)
        Me.txtAccountNO.Name = "txtAccountNO"
        Me.txtAccountNO.Size = New System.Drawing.Size(120, 20)
        Me.txtAccountNO.TabIndex = 249
        'lblBranchBank
        Me.lblBranchBank.AutoSize = True
        Me.lblBranchBank.Location = New System.Drawing.Point(8, 88)
        Me.lblBranchBank.Name = "lblBranchBank"
        Me.lblBranchBank.Size = New System.Drawing.Size(29, 13)
        Me.lblBranchBank.TabIndex = 248
        Me.lblBranchBank.Text = "สาขา"
        'cmbBranchBank
        Me.cmbBranchBank.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchBank.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout102.LayoutString = resources.GetString("GridEXLayout102.LayoutString")
        Me.cmbBranchBank.DesignTimeLayout = GridEXLayout102
        Me.cmbBranchBank.DisplayMember = "BranchBankNameT"
        Me.cmbBranchBank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchBank.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbBranchBank.Location = New System.Drawing.Point(80, 88)
        Me.cmbBranchBank.Name = "cmbBranchBank"
        Me.cmbBranchBank.Size = New System.Drawing.Size(96, 20)
        Me.cmbBranchBank.TabIndex = 247
        Me.cmbBranchBank.ValueMember = "BranchBankID"
        'lblAccountNO
        Me.lblAccountNO.AutoSize = True
        Me.lblAccountNO.Location = New System.Drawing.Point(8, 40)
        Me.lblAccountNO.Name = "lblAccountNO"
        Me.lblAccountNO.Size = New System.Drawing.Size(54, 13)
        Me.lblAccountNO.TabIndex = 246
        Me.lblAccountNO.Text = "เลขที่บัญชี"
        'lblBankName
        Me.lblBankName.AutoSize = True
        Me.lblBankName.Location = New System.Drawing.Point(8, 64)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(57, 13)
        Me.lblBankName.TabIndex = 245
        Me.lblBankName.Text = "ชื่อธนาคาร"
        'cmbBankName
        Me.cmbBankName.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBankName.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout103.LayoutString = resources.GetString("GridEXLayout103.LayoutString")
        Me.cmbBankName.DesignTimeLayout = GridEXLayout103
        Me.cmbBankName.DisplayMember = "BankNameT"
        Me.cmbBankName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBankName.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbBankName.Location = New System.Drawing.Point(80, 64)
        Me.cmbBankName.Name = "cmbBankName"
        Me.cmbBankName.Size = New System.Drawing.Size(120, 20)
        Me.cmbBankName.TabIndex = 244
        Me.cmbBankName.ValueMember = "BankNameID"
        'lblPayType
        Me.lblPayType.AutoSize = True
        Me.lblPayType.Location = New System.Drawing.Point(8, 16)
        Me.lblPayType.Name = "lblPayType"
        Me.lblPayType.Size = New System.Drawing.Size(61, 13)
        Me.lblPayType.TabIndex = 243
        Me.lblPayType.Text = "การจ่ายเงิน"
        'chkNation
        Me.chkNation.BackColor = System.Drawing.Color.Transparent
        Me.chkNation.Location = New System.Drawing.Point(463, 224)
        Me.chkNation.Name = "chkNation"
        Me.chkNation.Size = New System.Drawing.Size(96, 16)
        Me.chkNation.TabIndex = 10
        Me.chkNation.Text = "ชาวต่างชาติ"
        Me.chkNation.UseVisualStyleBackColor = False
        'GBOT6
        Me.GBOT6.BackColor = System.Drawing.Color.Transparent
        Me.GBOT6.Controls.Add(Me.lblOT6Bath)
        Me.GBOT6.Controls.Add(Me.txtOT6)
        Me.GBOT6.Controls.Add(Me.lblOT6)
        Me.GBOT6.Controls.Add(Me.Label36)
        Me.GBOT6.Location = New System.Drawing.Point(451, 350)
        Me.GBOT6.Name = "GBOT6"
        Me.GBOT6.Size = New System.Drawing.Size(160, 56)
        Me.GBOT6.TabIndex = 297
        Me.GBOT6.TabStop = False
        Me.GBOT6.Text = "อัตราโอที (โอที 6)"
        'lblOT6Bath
        Me.lblOT6Bath.AutoSize = True
        Me.lblOT6Bath.Location = New System.Drawing.Point(104, 24)
        Me.lblOT6Bath.Name = "lblOT6Bath"
        Me.lblOT6Bath.Size = New System.Drawing.Size(48, 13)
        Me.lblOT6Bath.TabIndex = 252
        Me.lblOT6Bath.Text = "บาท/ชม."
        'txtOT6
        Me.txtOT6.Location = New System.Drawing.Point(56, 20)
        Me.txtOT6.Name = "txtOT6"
        Me.txtOT6.Size = New System.Drawing.Size(40, 20)
        Me.txtOT6.TabIndex = 251
        'lblOT6
        Me.lblOT6.AutoSize = True
        Me.lblOT6.Location = New System.Drawing.Point(8, 24)
        Me.lblOT6.Name = "lblOT6"
        Me.lblOT6.Size = New System.Drawing.Size(49, 13)
        Me.lblOT6.TabIndex = 250
        Me.lblOT6.Text = "อัตราโอที"
        'Label36
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(96, 24)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(0, 13)
        Me.Label36.TabIndex = 252
        'GroupBox5
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.lbldtpOut)
        Me.GroupBox5.Controls.Add(Me.dtpOut)
        Me.GroupBox5.Controls.Add(Me.mccCostCenter)
        Me.GroupBox5.Controls.Add(Me.GBID)
        Me.GroupBox5.Controls.Add(Me.dtpPassDate)
        Me.GroupBox5.Controls.Add(Me.dtpStartDate)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
End Class
