Partial Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridEXLayout137 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetail))
        Dim GridEXLayout110 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim ButtonBarGroup1 As Janus.Windows.ButtonBar.ButtonBarGroup = New Janus.Windows.ButtonBar.ButtonBarGroup()
        Dim ButtonBarItem1 As Janus.Windows.ButtonBar.ButtonBarItem = New Janus.Windows.ButtonBar.ButtonBarItem()
        Dim GridEXLayout139 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout140 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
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
        Me.gbOvrPF = New System.Windows.Forms.GroupBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX()
        Me.Button6 = New System.Windows.Forms.Button()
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
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.chkppt = New System.Windows.Forms.CheckBox()
        Me.GBBanksouce = New System.Windows.Forms.GroupBox()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.mccBankSouce = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.AccSouce = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnpercent = New System.Windows.Forms.Button()
        Me.cmbBankName2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtAccountNO2 = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cmbSalary = New System.Windows.Forms.ComboBox()
        Me.rbDaily = New System.Windows.Forms.RadioButton()
        Me.rbMonth = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.mccEmpType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.gbSalary = New System.Windows.Forms.GroupBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.MMCurrancy = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtSalary = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.mccSalarycode = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.txtPrepaidNo = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.mccCostCenter = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.chktopup = New System.Windows.Forms.CheckBox()
        Me.btnSalarycode = New System.Windows.Forms.Button()
        Me.txtSSFID = New System.Windows.Forms.TextBox()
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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtOT6 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkDup = New System.Windows.Forms.CheckBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmbPayType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.txtAccountNO = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbBranchBank = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbBankName = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ChkPeriod5 = New System.Windows.Forms.CheckBox()
        Me.chkPeriod3 = New System.Windows.Forms.CheckBox()
        Me.chkPeriod2 = New System.Windows.Forms.CheckBox()
        Me.chkPeriod4 = New System.Windows.Forms.CheckBox()
        Me.chkPeriodSP = New System.Windows.Forms.CheckBox()
        Me.chkPeriod1 = New System.Windows.Forms.CheckBox()
        Me.chkNation = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnPic = New System.Windows.Forms.Button()
        Me.ButtonBar2 = New Janus.Windows.ButtonBar.ButtonBar()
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
        Me.Label87 = New System.Windows.Forms.Label()
        Me.txtMT = New System.Windows.Forms.TextBox()
        Me.Chk95 = New System.Windows.Forms.CheckBox()
        Me.MultiColumnCombo1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.chkTaxPWCIAS = New System.Windows.Forms.CheckBox()
        Me.btnTaxAdd = New System.Windows.Forms.Button()
        Me.btnTax = New System.Windows.Forms.Button()
        Me.cmbBranchTax = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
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
        Me.cmbTaxType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.chkTax = New System.Windows.Forms.CheckBox()
        Me.chkTax3 = New System.Windows.Forms.CheckBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtrateempB = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtratecomB = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.cksaving = New System.Windows.Forms.CheckBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Btnpfdate = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.CalendarCombo1 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.cmbBranchProvident = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.dptExit = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.dtpStart = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.btnPF = New System.Windows.Forms.Button()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.chkPF = New System.Windows.Forms.CheckBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.txtPF_ERateNew = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.rbPF_ECalEach = New System.Windows.Forms.RadioButton()
        Me.rbPF_ECalYr = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtPF_CRateNew = New System.Windows.Forms.TextBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.rbPF_CCalEach = New System.Windows.Forms.RadioButton()
        Me.rbPF_CCalYr = New System.Windows.Forms.RadioButton()
        Me.chkOvrPF = New System.Windows.Forms.CheckBox()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.chksaving_a = New System.Windows.Forms.CheckBox()
        Me.CalendarCombo3 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.txtShare_ERate = New System.Windows.Forms.TextBox()
        Me.CalendarCombo2 = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.txtShare_EBaht = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtShare_CBaht = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.txtShare_CRate = New System.Windows.Forms.TextBox()
        Me.Label168 = New System.Windows.Forms.Label()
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
        Me.txtCollect = New System.Windows.Forms.TextBox()
        Me.txtPFSavingnation = New System.Windows.Forms.TextBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.txtSSF = New System.Windows.Forms.TextBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.txtTour_se = New System.Windows.Forms.TextBox()
        Me.txtTour = New System.Windows.Forms.TextBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.txtHealth = New System.Windows.Forms.TextBox()
        Me.txtConfined = New System.Windows.Forms.TextBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.txtANC = New System.Windows.Forms.TextBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.chkMarried = New System.Windows.Forms.CheckBox()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.txtFirstHomeNew = New System.Windows.Forms.TextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.btnChildN2 = New System.Windows.Forms.Button()
        Me.chkOVR65 = New System.Windows.Forms.CheckBox()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.btnChildN1 = New System.Windows.Forms.Button()
        Me.txtIdenNStu3 = New System.Windows.Forms.TextBox()
        Me.btnChildN3 = New System.Windows.Forms.Button()
        Me.txtIdenNStu2 = New System.Windows.Forms.TextBox()
        Me.txtIdenNStu1 = New System.Windows.Forms.TextBox()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.txtChildNstu = New System.Windows.Forms.TextBox()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.txtIdenStu3 = New System.Windows.Forms.TextBox()
        Me.btnChild3 = New System.Windows.Forms.Button()
        Me.btnChild2 = New System.Windows.Forms.Button()
        Me.txtIdenStu1 = New System.Windows.Forms.TextBox()
        Me.btnChild1 = New System.Windows.Forms.Button()
        Me.txtIdenStu2 = New System.Windows.Forms.TextBox()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.txtChidstu = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtFirstHome = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtHome = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.chkDisabled = New System.Windows.Forms.CheckBox()
        Me.txtPensionIns = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtHandicap = New System.Windows.Forms.TextBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.txtFather = New System.Windows.Forms.TextBox()
        Me.chkFather = New System.Windows.Forms.CheckBox()
        Me.chkMather = New System.Windows.Forms.CheckBox()
        Me.txtMather = New System.Windows.Forms.TextBox()
        Me.chkInsF = New System.Windows.Forms.CheckBox()
        Me.txtInsAmtF = New System.Windows.Forms.TextBox()
        Me.chkInsM = New System.Windows.Forms.CheckBox()
        Me.txtInsAmtM = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.cmbSpouseWS = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.cmbTaxTypeSP = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.txtSport = New System.Windows.Forms.TextBox()
        Me.txtStudy = New System.Windows.Forms.TextBox()
        Me.txtRMF = New System.Windows.Forms.TextBox()
        Me.txtLTF = New System.Windows.Forms.TextBox()
        Me.txtDonate = New System.Windows.Forms.TextBox()
        Me.txtInterest = New System.Windows.Forms.TextBox()
        Me.txtComfort = New System.Windows.Forms.TextBox()
        Me.txtInsurePerson = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.txtCarRepair = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtHomeRepair = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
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
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSPStudy = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSPDonate = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSPInterest = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtSPComfort = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSPCollect = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtSPInsure = New System.Windows.Forms.TextBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.txtIdentitySW = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtLNameSW = New System.Windows.Forms.TextBox()
        Me.txtFNameSW = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel8 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.gbfes = New System.Windows.Forms.GroupBox()
        Me.txtShopping = New System.Windows.Forms.TextBox()
        Me.LblShopping = New System.Windows.Forms.Label()
        Me.txtfes_2 = New System.Windows.Forms.TextBox()
        Me.Lblfes3 = New System.Windows.Forms.Label()
        Me.txtfes_1 = New System.Windows.Forms.TextBox()
        Me.Lblfes2 = New System.Windows.Forms.Label()
        Me.txtfes = New System.Windows.Forms.TextBox()
        Me.LblFes1 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel6 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtSalary2 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtTotalSalary = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.GridFix = New Janus.Windows.GridEX.GridEX()
        Me.XpGradientPanel7 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.ButtonBarContainerControl1.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBarContainerControl2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbOvrPF.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.XpGradientPanel1.SuspendLayout()
        Me.GBBanksouce.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.gbSalary.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ButtonBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBar2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.XpGradientPanel2.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.XpGradientPanel3.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.XpGradientPanel4.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.XpGradientPanel5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.XpGradientPanel8.SuspendLayout()
        Me.gbfes.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.XpGradientPanel6.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        CType(Me.GridFix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpGradientPanel7.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonBarContainerControl1
        '
        Me.ButtonBarContainerControl1.Controls.Add(Me.GridEX1)
        Me.ButtonBarContainerControl1.Location = New System.Drawing.Point(2, 24)
        Me.ButtonBarContainerControl1.Name = "ButtonBarContainerControl1"
        Me.ButtonBarContainerControl1.Size = New System.Drawing.Size(172, 423)
        Me.ButtonBarContainerControl1.TabIndex = 2
        '
        'GridEX1
        '
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.BorderStyle = Janus.Windows.GridEX.BorderStyle.Flat
        Me.GridEX1.ColumnAutoResize = True
        Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.ContextMenu = Me.ContextMenu1
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout137.LayoutString = resources.GetString("GridEXLayout137.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout137
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.ExternalImageList = Me.img
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GridLines = Janus.Windows.GridEX.GridLines.Both
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed
        Me.GridEX1.Location = New System.Drawing.Point(16, 8)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.RecordNavigator = True
        Me.GridEX1.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.Size = New System.Drawing.Size(152, 416)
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
        'gbOvrPF
        '
        Me.gbOvrPF.Controls.Add(Me.Button10)
        Me.gbOvrPF.Controls.Add(Me.GridEX2)
        Me.gbOvrPF.Controls.Add(Me.Button6)
        Me.gbOvrPF.Location = New System.Drawing.Point(18, 19)
        Me.gbOvrPF.Name = "gbOvrPF"
        Me.gbOvrPF.Size = New System.Drawing.Size(555, 135)
        Me.gbOvrPF.TabIndex = 252
        Me.gbOvrPF.TabStop = False
        Me.gbOvrPF.Text = "กองทุนมากกว่า 1 กองทุน"
        Me.gbOvrPF.Visible = False
        '
        'Button10
        '
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button10.Location = New System.Drawing.Point(480, 64)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(56, 24)
        Me.Button10.TabIndex = 5
        Me.Button10.Text = "ลบ"
        '
        'GridEX2
        '
        Me.GridEX2.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX2.AlternatingColors = True
        Me.GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout110.LayoutString = resources.GetString("GridEXLayout110.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout110
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(9, 19)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX2.Size = New System.Drawing.Size(455, 101)
        Me.GridEX2.TabIndex = 4
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(480, 96)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(56, 24)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "ปิด"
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
        Me.StatusBar1.Location = New System.Drawing.Point(0, 507)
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
        Me.ButtonBar1.Size = New System.Drawing.Size(176, 449)
        Me.ButtonBar1.TabIndex = 7
        Me.ButtonBar1.Text = "ButtonBar1"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(176, 58)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 449)
        Me.Splitter1.TabIndex = 8
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(181, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(624, 449)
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
        Me.TabControl1.Size = New System.Drawing.Size(624, 449)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage1.Controls.Add(Me.XpGradientPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(616, 423)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ประวัติ"
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.chkppt)
        Me.XpGradientPanel1.Controls.Add(Me.GBBanksouce)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox7)
        Me.XpGradientPanel1.Controls.Add(Me.gbSalary)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox5)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox4)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox6)
        Me.XpGradientPanel1.Controls.Add(Me.chkNation)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.ButtonBar2)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(616, 423)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 11
        '
        'chkppt
        '
        Me.chkppt.BackColor = System.Drawing.Color.Transparent
        Me.chkppt.Location = New System.Drawing.Point(523, 225)
        Me.chkppt.Name = "chkppt"
        Me.chkppt.Size = New System.Drawing.Size(95, 16)
        Me.chkppt.TabIndex = 339
        Me.chkppt.Text = "PromptpayTel"
        Me.chkppt.UseVisualStyleBackColor = False
        Me.chkppt.Visible = False
        '
        'GBBanksouce
        '
        Me.GBBanksouce.BackColor = System.Drawing.Color.PeachPuff
        Me.GBBanksouce.Controls.Add(Me.Label117)
        Me.GBBanksouce.Controls.Add(Me.Label86)
        Me.GBBanksouce.Controls.Add(Me.mccBankSouce)
        Me.GBBanksouce.Controls.Add(Me.AccSouce)
        Me.GBBanksouce.Controls.Add(Me.Label116)
        Me.GBBanksouce.Location = New System.Drawing.Point(444, 346)
        Me.GBBanksouce.Name = "GBBanksouce"
        Me.GBBanksouce.Size = New System.Drawing.Size(164, 62)
        Me.GBBanksouce.TabIndex = 338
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
        GridEXLayout139.LayoutString = resources.GetString("GridEXLayout139.LayoutString")
        Me.mccBankSouce.DesignTimeLayout = GridEXLayout139
        Me.mccBankSouce.DisplayMember = "BankNameT"
        Me.mccBankSouce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccBankSouce.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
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
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.PeachPuff
        Me.GroupBox1.Controls.Add(Me.btnpercent)
        Me.GroupBox1.Controls.Add(Me.cmbBankName2)
        Me.GroupBox1.Controls.Add(Me.Label122)
        Me.GroupBox1.Controls.Add(Me.Label66)
        Me.GroupBox1.Controls.Add(Me.txtAccountNO2)
        Me.GroupBox1.Controls.Add(Me.Label67)
        Me.GroupBox1.Location = New System.Drawing.Point(444, 303)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(164, 40)
        Me.GroupBox1.TabIndex = 337
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'btnpercent
        '
        Me.btnpercent.BackColor = System.Drawing.Color.LightBlue
        Me.btnpercent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnpercent.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnpercent.ImageIndex = 0
        Me.btnpercent.Location = New System.Drawing.Point(146, 3)
        Me.btnpercent.Name = "btnpercent"
        Me.btnpercent.Size = New System.Drawing.Size(16, 21)
        Me.btnpercent.TabIndex = 347
        Me.btnpercent.Text = "..."
        Me.btnpercent.UseVisualStyleBackColor = False
        Me.btnpercent.Visible = False
        '
        'cmbBankName2
        '
        Me.cmbBankName2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBankName2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout140.LayoutString = resources.GetString("GridEXLayout140.LayoutString")
        Me.cmbBankName2.DesignTimeLayout = GridEXLayout140
        Me.cmbBankName2.DisplayMember = "BankNameT"
        Me.cmbBankName2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBankName2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbBankName2.Location = New System.Drawing.Point(63, 4)
        Me.cmbBankName2.Name = "cmbBankName2"
        Me.cmbBankName2.Size = New System.Drawing.Size(96, 20)
        Me.cmbBankName2.TabIndex = 341
        Me.cmbBankName2.ValueMember = "BankNameID"
        Me.cmbBankName2.Visible = False
        '
        'Label122
        '
        Me.Label122.Location = New System.Drawing.Point(5, 5)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(58, 21)
        Me.Label122.TabIndex = 256
        Me.Label122.Text = "ชื่อธนาคาร"
        Me.Label122.Visible = False
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(176, 15)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(40, 16)
        Me.Label66.TabIndex = 255
        Me.Label66.Text = "บาท"
        '
        'txtAccountNO2
        '
        Me.txtAccountNO2.Location = New System.Drawing.Point(64, 13)
        Me.txtAccountNO2.Name = "txtAccountNO2"
        Me.txtAccountNO2.Size = New System.Drawing.Size(88, 20)
        Me.txtAccountNO2.TabIndex = 254
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(5, 16)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(58, 21)
        Me.Label67.TabIndex = 253
        Me.Label67.Text = "เลขที่บัญชี"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.cmbSalary)
        Me.GroupBox7.Controls.Add(Me.rbDaily)
        Me.GroupBox7.Controls.Add(Me.rbMonth)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.mccEmpType)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
    End Sub

End Class
