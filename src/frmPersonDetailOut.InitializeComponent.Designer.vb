Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonDetailOut
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetailOut))
        Dim ButtonBarGroup1 As Janus.Windows.ButtonBar.ButtonBarGroup = New Janus.Windows.ButtonBar.ButtonBarGroup()
        Dim ButtonBarItem1 As Janus.Windows.ButtonBar.ButtonBarItem = New Janus.Windows.ButtonBar.ButtonBarItem()
        Dim ButtonBarGroup2 As Janus.Windows.ButtonBar.ButtonBarGroup = New Janus.Windows.ButtonBar.ButtonBarGroup()
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.ButtonBarContainerControl1 = New Janus.Windows.ButtonBar.ButtonBarContainerControl()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.img = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonBarContainerControl2 = New Janus.Windows.ButtonBar.ButtonBarContainerControl()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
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
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel()
        Me.ButtonBar1 = New Janus.Windows.ButtonBar.ButtonBar()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ButtonBar2 = New Janus.Windows.ButtonBar.ButtonBar()
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cmbSalary = New System.Windows.Forms.ComboBox()
        Me.rbDaily = New System.Windows.Forms.RadioButton()
        Me.rbMonth = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.mccEmpType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmbPayType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.txtAccountNO = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbBranchBank = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbBankName = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkNation = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtOT6 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.dtpOut = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.mccCostCenter = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtPrepaidNo = New System.Windows.Forms.TextBox()
        Me.txtSSFID = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtIdentityID = New System.Windows.Forms.TextBox()
        Me.txtPFID = New System.Windows.Forms.TextBox()
        Me.txtTaxID = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.dtpPassDate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.dtpStartDate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.mccMaritalID = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.mccInitial = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccPosition = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccCmb6 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccCmb5 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccCmb4 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.tblLabel7 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.tblLabel6 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.tblLabel5 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.tblLabel4 = New System.Windows.Forms.Label()
        Me.txtPersonCode = New System.Windows.Forms.TextBox()
        Me.txtPersonID = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.lblIntE = New System.Windows.Forms.Label()
        Me.mccCmb3 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccCmb2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.btnCmb3 = New System.Windows.Forms.Button()
        Me.tblLabel3 = New System.Windows.Forms.Label()
        Me.btnCmb2 = New System.Windows.Forms.Button()
        Me.tblLabel2 = New System.Windows.Forms.Label()
        Me.btnCmb1 = New System.Windows.Forms.Button()
        Me.mccCmb1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.tblLabel1 = New System.Windows.Forms.Label()
        Me.txtLNameE = New System.Windows.Forms.TextBox()
        Me.txtFNameE = New System.Windows.Forms.TextBox()
        Me.btnInitial = New System.Windows.Forms.Button()
        Me.txtLNameT = New System.Windows.Forms.TextBox()
        Me.txtPersonCardID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFNameT = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ChkPeriod5 = New System.Windows.Forms.CheckBox()
        Me.chkPeriod3 = New System.Windows.Forms.CheckBox()
        Me.chkPeriod2 = New System.Windows.Forms.CheckBox()
        Me.chkPeriod4 = New System.Windows.Forms.CheckBox()
        Me.chkPeriodSP = New System.Windows.Forms.CheckBox()
        Me.chkPeriod1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnPic = New System.Windows.Forms.Button()
        Me.gbSalary = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtSalary = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtHourMOT = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtDateMOT = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtHourM = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtDateM = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Chk95 = New System.Windows.Forms.CheckBox()
        Me.btnTax = New System.Windows.Forms.Button()
        Me.cmbBranchTax = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.MultiColumnCombo1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.btnTaxAdd = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.chkTax3 = New System.Windows.Forms.CheckBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.rdiTaxModeP = New System.Windows.Forms.RadioButton()
        Me.rdiTaxModeC = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.txtTaxFix = New System.Windows.Forms.TextBox()
        Me.txtTaxPer = New System.Windows.Forms.TextBox()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbTaxType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.chkTax = New System.Windows.Forms.CheckBox()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.gbOvrPF = New System.Windows.Forms.GroupBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.cmbBranchProvident = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.txtPF_ERate = New System.Windows.Forms.TextBox()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.txtPF_CRate = New System.Windows.Forms.TextBox()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.dptExit = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.dtpStart = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.btnPF = New System.Windows.Forms.Button()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.chkPF = New System.Windows.Forms.CheckBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.rbPF_ECalEach = New System.Windows.Forms.RadioButton()
        Me.rbPF_ECalYr = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.rbPF_CCalEach = New System.Windows.Forms.RadioButton()
        Me.rbPF_CCalYr = New System.Windows.Forms.RadioButton()
        Me.chkOvrPF = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.chk20 = New System.Windows.Forms.CheckBox()
        Me.txtBranchSSF = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnSSF = New System.Windows.Forms.Button()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.cmbBranchSSF = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.chkSSF = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel3 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel4 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.txtTour = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtFirstHome = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.txtCarRepair = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtHomeRepair = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.chkDisabled = New System.Windows.Forms.CheckBox()
        Me.txtPensionIns = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtHandicap = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.chkFather = New System.Windows.Forms.CheckBox()
        Me.chkMather = New System.Windows.Forms.CheckBox()
        Me.txtFather = New System.Windows.Forms.TextBox()
        Me.txtMather = New System.Windows.Forms.TextBox()
        Me.chkInsF = New System.Windows.Forms.CheckBox()
        Me.txtInsAmtF = New System.Windows.Forms.TextBox()
        Me.chkInsM = New System.Windows.Forms.CheckBox()
        Me.txtInsAmtM = New System.Windows.Forms.TextBox()
        Me.cmbSpouseWS = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbTaxTypeSP = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.chkMarried = New System.Windows.Forms.CheckBox()
        Me.txtHome = New System.Windows.Forms.TextBox()
        Me.txtChidstu = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.txtSport = New System.Windows.Forms.TextBox()
        Me.chkOVR65 = New System.Windows.Forms.CheckBox()
        Me.txtStudy = New System.Windows.Forms.TextBox()
        Me.txtRMF = New System.Windows.Forms.TextBox()
        Me.txtLTF = New System.Windows.Forms.TextBox()
        Me.txtDonate = New System.Windows.Forms.TextBox()
        Me.txtInterest = New System.Windows.Forms.TextBox()
        Me.txtComfort = New System.Windows.Forms.TextBox()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.txtCollect = New System.Windows.Forms.TextBox()
        Me.txtInsurePerson = New System.Windows.Forms.TextBox()
        Me.txtChildNstu = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel5 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.txtSPPF = New System.Windows.Forms.TextBox()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.txtSPTax = New System.Windows.Forms.TextBox()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.txtSPSSF = New System.Windows.Forms.TextBox()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.txtSPTotalIncome = New System.Windows.Forms.TextBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.txtInsAmtFSW = New System.Windows.Forms.TextBox()
        Me.txtHomeSp = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtSPSport = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtInsAmtMSW = New System.Windows.Forms.TextBox()
        Me.chkInsMSW = New System.Windows.Forms.CheckBox()
        Me.chkInsFSW = New System.Windows.Forms.CheckBox()
        Me.chkOVR65SW = New System.Windows.Forms.CheckBox()
        Me.txtSPMather = New System.Windows.Forms.TextBox()
        Me.txtSPFather = New System.Windows.Forms.TextBox()
        Me.chkSPMather = New System.Windows.Forms.CheckBox()
        Me.chkSPFather = New System.Windows.Forms.CheckBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtSPRMF = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtSPLTF = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSPStudy = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSPDonate = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtSPInterest = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSPComfort = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtSPCollect = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtSPInsure = New System.Windows.Forms.TextBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.txtIdentitySW = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtLNameSW = New System.Windows.Forms.TextBox()
        Me.txtFNameSW = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel6 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.GridFix = New Janus.Windows.GridEX.GridEX()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtSalary2 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtTotalSalary = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.GridEX3 = New Janus.Windows.GridEX.GridEX()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtSSF = New System.Windows.Forms.TextBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.txtHealth = New System.Windows.Forms.TextBox()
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
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbSalary.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.XpGradientPanel2.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.gbOvrPF.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.XpGradientPanel3.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.XpGradientPanel4.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.XpGradientPanel5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.XpGradientPanel6.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        CType(Me.GridFix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox30.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonBarContainerControl1
        '
        Me.ButtonBarContainerControl1.Controls.Add(Me.GridEX1)
        Me.ButtonBarContainerControl1.Location = New System.Drawing.Point(2, 24)
        Me.ButtonBarContainerControl1.Name = "ButtonBarContainerControl1"
        Me.ButtonBarContainerControl1.Size = New System.Drawing.Size(172, 427)
        Me.ButtonBarContainerControl1.TabIndex = 2
        '
        'GridEX1
        '
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.BorderStyle = Janus.Windows.GridEX.BorderStyle.FixedSingle
        Me.GridEX1.ColumnAutoResize = True
        Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.ContextMenu = Me.ContextMenu1
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout74.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout1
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
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6, Me.MenuItem7, Me.MenuItem8})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Clear"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "By Position"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "By CMB1"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "By CMB2"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "By CMB3"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 5
        Me.MenuItem6.Text = "By CMB4"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "By CMB5"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "By CMB6"
        '
        'img
        '
        Me.img.ImageStream = CType(resources.GetObject("img.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img.TransparentColor = System.Drawing.Color.Transparent
        Me.img.Images.SetKeyName(0, "")
        Me.img.Images.SetKeyName(1, "")
        Me.img.Images.SetKeyName(2, "")
        Me.img.Images.SetKeyName(3, "")
        Me.img.Images.SetKeyName(4, "")
        Me.img.Images.SetKeyName(5, "")
        '
        'ButtonBarContainerControl2
        '
        Me.ButtonBarContainerControl2.Controls.Add(Me.PictureBox1)
        Me.ButtonBarContainerControl2.Location = New System.Drawing.Point(2, 24)
        Me.ButtonBarContainerControl2.Name = "ButtonBarContainerControl2"
        Me.ButtonBarContainerControl2.Size = New System.Drawing.Size(148, 146)
        Me.ButtonBarContainerControl2.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(136, 128)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'tlbMenubar
        '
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
        'ImageList3
        '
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
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 511)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(805, 25)
        Me.StatusBar1.TabIndex = 6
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
        'ButtonBar1
        '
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
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(176, 58)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 453)
        Me.Splitter1.TabIndex = 8
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(181, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(624, 453)
        Me.Panel1.TabIndex = 9
        '
        'TabControl1
        '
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
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.MistyRose
        Me.TabPage1.Controls.Add(Me.ButtonBar2)
        Me.TabPage1.Controls.Add(Me.XpGradientPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(616, 427)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ประวัติ"
        '
        'ButtonBar2
        '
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
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox7)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox4)
        Me.XpGradientPanel1.Controls.Add(Me.chkNation)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox5)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox6)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.gbSalary)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(616, 427)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 337
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.cmbSalary)
        Me.GroupBox7.Controls.Add(Me.rbDaily)
        Me.GroupBox7.Controls.Add(Me.rbMonth)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.mccEmpType)
        Me.GroupBox7.Controls.Add(Me.Button2)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 296)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(224, 66)
        Me.GroupBox7.TabIndex = 298
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "วิธีการคิดเงิน"
        '
        'cmbSalary
        '
        Me.cmbSalary.Items.AddRange(New Object() {"รายวัน(Day)", "รายเดือน(Month)"})
        Me.cmbSalary.Location = New System.Drawing.Point(96, 37)
        Me.cmbSalary.Name = "cmbSalary"
        Me.cmbSalary.Size = New System.Drawing.Size(120, 21)
        Me.cmbSalary.TabIndex = 333
        '
        'rbDaily
        '
        Me.rbDaily.Location = New System.Drawing.Point(112, 56)
        Me.rbDaily.Name = "rbDaily"
        Me.rbDaily.Size = New System.Drawing.Size(56, 16)
        Me.rbDaily.TabIndex = 334
        Me.rbDaily.Text = "รายวัน"
        Me.rbDaily.Visible = False
        '
        'rbMonth
        '
        Me.rbMonth.Location = New System.Drawing.Point(152, 56)
        Me.rbMonth.Name = "rbMonth"
        Me.rbMonth.Size = New System.Drawing.Size(64, 16)
        Me.rbMonth.TabIndex = 335
        Me.rbMonth.Text = "รายเดือน"
        Me.rbMonth.Visible = False
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 40)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 16)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "วิธีการคิดค่าจ้าง"
        '
        'mccEmpType
        '
        Me.mccEmpType.BackColor = System.Drawing.Color.White
        Me.mccEmpType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout76.LayoutString")
        Me.mccEmpType.DesignTimeLayout = GridEXLayout2
        Me.mccEmpType.DisplayMember = "EmpTypeNameT"
        Me.mccEmpType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccEmpType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccEmpType.Location = New System.Drawing.Point(96, 11)
        Me.mccEmpType.Name = "mccEmpType"
        Me.mccEmpType.Size = New System.Drawing.Size(96, 20)
        Me.mccEmpType.TabIndex = 18
        Me.mccEmpType.ValueMember = "EmpTypeID"
        '
        'Button2
        '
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
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 15)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(88, 16)
        Me.Label34.TabIndex = 257
        Me.Label34.Text = "ประเภทพนักงาน"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.Button4)
        Me.GroupBox4.Controls.Add(Me.cmbPayType)
        Me.GroupBox4.Controls.Add(Me.txtAccountNO)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.cmbBranchBank)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.cmbBankName)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(237, 294)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(208, 112)
        Me.GroupBox4.TabIndex = 294
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "รายละเอียดการจ่ายเงิน"
        '
        'Button4
        '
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
        '
        'cmbPayType
        '
        Me.cmbPayType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPayType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout77.LayoutString")
        Me.cmbPayType.DesignTimeLayout = GridEXLayout3
        Me.cmbPayType.DisplayMember = "PayTypeNameT"
        Me.cmbPayType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPayType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPayType.Location = New System.Drawing.Point(80, 16)
        Me.cmbPayType.Name = "cmbPayType"
        Me.cmbPayType.Size = New System.Drawing.Size(120, 20)
        Me.cmbPayType.TabIndex = 251
        Me.cmbPayType.ValueMember = "PayTypeID"
        '
        'txtAccountNO
        '
        Me.txtAccountNO.Location = New System.Drawing.Point(80, 40)
        Me.txtAccountNO.Name = "txtAccountNO"
        Me.txtAccountNO.Size = New System.Drawing.Size(120, 20)
        Me.txtAccountNO.TabIndex = 249
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 248
        Me.Label7.Text = "สาขา"
        '
        'cmbBranchBank
        '
        Me.cmbBranchBank.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchBank.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout78.LayoutString")
        Me.cmbBranchBank.DesignTimeLayout = GridEXLayout4
        Me.cmbBranchBank.DisplayMember = "BranchBankNameT"
        Me.cmbBranchBank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchBank.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbBranchBank.Location = New System.Drawing.Point(80, 88)
        Me.cmbBranchBank.Name = "cmbBranchBank"
        Me.cmbBranchBank.Size = New System.Drawing.Size(96, 20)
        Me.cmbBranchBank.TabIndex = 247
        Me.cmbBranchBank.ValueMember = "BranchBankID"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 246
        Me.Label6.Text = "เลขที่บัญชี"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 13)
        Me.Label4.TabIndex = 245
        Me.Label4.Text = "ชื่อธนาคาร"
        '
        'cmbBankName
        '
        Me.cmbBankName.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBankName.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout79.LayoutString")
        Me.cmbBankName.DesignTimeLayout = GridEXLayout5
        Me.cmbBankName.DisplayMember = "BankNameT"
        Me.cmbBankName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBankName.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbBankName.Location = New System.Drawing.Point(80, 64)
        Me.cmbBankName.Name = "cmbBankName"
        Me.cmbBankName.Size = New System.Drawing.Size(120, 20)
        Me.cmbBankName.TabIndex = 244
        Me.cmbBankName.ValueMember = "BankNameID"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 243
        Me.Label5.Text = "การจ่ายเงิน"
        '
        'chkNation
        '
        Me.chkNation.BackColor = System.Drawing.Color.Transparent
        Me.chkNation.Location = New System.Drawing.Point(463, 224)
        Me.chkNation.Name = "chkNation"
        Me.chkNation.Size = New System.Drawing.Size(96, 16)
        Me.chkNation.TabIndex = 10
        Me.chkNation.Text = "ชาวต่างชาติ"
        Me.chkNation.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtOT6)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Location = New System.Drawing.Point(451, 350)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(160, 56)
        Me.GroupBox3.TabIndex = 297
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "อัตราโอที (โอที 6)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(104, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 13)
        Me.Label16.TabIndex = 252
        Me.Label16.Text = "บาท/ชม."
        '
        'txtOT6
        '
        Me.txtOT6.Location = New System.Drawing.Point(56, 20)
        Me.txtOT6.Name = "txtOT6"
        Me.txtOT6.Size = New System.Drawing.Size(40, 20)
        Me.txtOT6.TabIndex = 251
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(49, 13)
        Me.Label15.TabIndex = 250
        Me.Label15.Text = "อัตราโอที"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(96, 24)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(0, 13)
        Me.Label36.TabIndex = 252
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.dtpOut)
        Me.GroupBox5.Controls.Add(Me.mccCostCenter)
        Me.GroupBox5.Controls.Add(Me.GroupBox9)
        Me.GroupBox5.Controls.Add(Me.dtpPassDate)
        Me.GroupBox5.Controls.Add(Me.dtpStartDate)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.mccMaritalID)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.mccInitial)
        Me.GroupBox5.Controls.Add(Me.mccPosition)
        Me.GroupBox5.Controls.Add(Me.mccCmb6)
        Me.GroupBox5.Controls.Add(Me.mccCmb5)
        Me.GroupBox5.Controls.Add(Me.mccCmb4)
        Me.GroupBox5.Controls.Add(Me.Button11)
        Me.GroupBox5.Controls.Add(Me.tblLabel7)
        Me.GroupBox5.Controls.Add(Me.Button9)
        Me.GroupBox5.Controls.Add(Me.tblLabel6)
        Me.GroupBox5.Controls.Add(Me.Button8)
        Me.GroupBox5.Controls.Add(Me.tblLabel5)
        Me.GroupBox5.Controls.Add(Me.Button7)
        Me.GroupBox5.Controls.Add(Me.tblLabel4)
        Me.GroupBox5.Controls.Add(Me.txtPersonCode)
        Me.GroupBox5.Controls.Add(Me.txtPersonID)
        Me.GroupBox5.Controls.Add(Me.Label69)
        Me.GroupBox5.Controls.Add(Me.lblIntE)
        Me.GroupBox5.Controls.Add(Me.mccCmb3)
        Me.GroupBox5.Controls.Add(Me.mccCmb2)
        Me.GroupBox5.Controls.Add(Me.btnCmb3)
        Me.GroupBox5.Controls.Add(Me.tblLabel3)
        Me.GroupBox5.Controls.Add(Me.btnCmb2)
        Me.GroupBox5.Controls.Add(Me.tblLabel2)
        Me.GroupBox5.Controls.Add(Me.btnCmb1)
        Me.GroupBox5.Controls.Add(Me.mccCmb1)
        Me.GroupBox5.Controls.Add(Me.tblLabel1)
        Me.GroupBox5.Controls.Add(Me.txtLNameE)
        Me.GroupBox5.Controls.Add(Me.txtFNameE)
        Me.GroupBox5.Controls.Add(Me.btnInitial)
        Me.GroupBox5.Controls.Add(Me.txtLNameT)
        Me.GroupBox5.Controls.Add(Me.txtPersonCardID)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.txtFNameT)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(437, 294)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
End Class
