' Declares the instance state of a Windows Forms form: Mydata helpers paired by name with
' DataSets, scalar working fields and flags, and the form's controls. Each Mydata is created from
' adoConn by a field initializer, so all of them are built when the form instance is constructed,
' and adoConn is read once at that moment. String, numeric, Boolean and DataRow fields start at
' Nothing, zero or False, so code that reads them before assigning them sees those defaults.
' Controls are Friend WithEvents fields that hold Nothing until assigned, and Handles clauses
' attach through them. Option Compare Text makes =, <>, <, >, Like and Select Case on strings in
' this file compare without regard to case.
Option Compare Text
Imports PayrollNet.frmMaster
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers run in textual order during construction, before any constructor body, so
    ''' each Mydata receives whatever adoConn refers to at that instant; reassigning adoConn later
    ''' does not change the argument these objects were given.
    ''' </summary>
    Private daPF As New Mydata(adoConn)
    ''' <summary>
    ''' Each New DataSet starts with no tables. Pairing it with the Mydata declared beside it is
    ''' only a naming convention, because nothing in these declarations links the two objects.
    ''' </summary>
    Private dsPF As New DataSet
    ''' <summary>
    ''' Each pair has its own DataSet, so filling or clearing one leaves the tables held by the
    ''' others untouched.
    ''' </summary>
    Private daOvrPF As New Mydata(adoConn)
    Private dsOvrPF As New DataSet
    Private da As New Mydata(adoConn)
    Private ds As New DataSet
    Private daLoad As New Mydata(adoConn)
    Private dsLoad As New DataSet
    Private daLoadDetail As New Mydata(adoConn)
    Private dsLoadDetail As New DataSet
    Private daMarital As New Mydata(adoConn)
    Private dsMarital As New DataSet
    ''' <summary>
    ''' This pair is declared DataSet first, unlike the pairs above. The order changes only when
    ''' each initializer runs, and none of these initializers depends on another.
    ''' </summary>
    Private dsInsertMarital As New DataSet
    Private daInsertMarital As New Mydata(adoConn)
    Private daLoadCasino As New Mydata(adoConn)
    Private dsLoadCasino As New DataSet
    Private dsInsert20 As New DataSet
    Private daInsert20 As New Mydata(adoConn)

    Private dsTaxpwcIAS As New DataSet
    Private daTaxpwcIAS As New Mydata(adoConn)

    ''' <summary>
    ''' One As clause covers every name before it, so all five are String. They start as Nothing,
    ''' and calling an instance method on one before assignment throws NullReferenceException.
    ''' </summary>
    Private GroupBy, ckLoad, TmpData, CkType, CkGroup As String
    ''' <summary>
    ''' Int32 is the same type as Integer. All three start at 0.
    ''' </summary>
    Private Pos1, Pos2, Pos3 As Int32
    ''' <summary>
    ''' Friend makes each control field visible to the rest of the assembly. Because the field is
    ''' WithEvents, assigning a new control to it detaches the Handles-bound handlers from the old
    ''' control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents txtHome As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents txtHomeSp As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents chkMarried As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' CkTax3 is an Integer, separate from the chkTax3 check box declared later. VB identifiers
    ''' ignore case, so only the extra h tells the two names apart, and a one-letter slip refers to
    ''' the other member.
    ''' </summary>
    Private CkTax3 As Integer
    ''' <summary>
    ''' All three are Double, including EmpTypeID, so any comparison of EmpTypeID with an integer
    ''' value is made in floating point. Each starts at 0.
    ''' </summary>
    Private MaxS, sSalary, EmpTypeID As Double
    ''' <summary>
    ''' The As clause covers both names, so both are DataRow. Both start as Nothing, and indexing a
    ''' column on either before a row is assigned throws NullReferenceException.
    ''' </summary>
    Private dr_GpUser, dr As DataRow
    Friend WithEvents Label53 As System.Windows.Forms.Label
    ''' <summary>
    ''' XPGradientPanel and the Janus CalendarCombo, MultiColumnCombo, GridEX and ButtonBar types
    ''' come from separate control libraries. The form cannot be created unless those assemblies can
    ''' be loaded.
    ''' </summary>
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents txtPF_ERateNew As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtPF_CRateNew As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XpGradientPanel3 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XpGradientPanel4 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XpGradientPanel5 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XpGradientPanel6 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents CalendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents btnTax As System.Windows.Forms.Button
    Friend WithEvents Label57 As System.Windows.Forms.Label
    ''' <summary>
    ''' A MultiColumnCombo shows several columns of its bound list in the drop-down. The value it
    ''' reports depends on the value member it is given when it is bound.
    ''' </summary>
    Friend WithEvents cmbBranchTax As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents txtHandicap As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents btnTaxAdd As System.Windows.Forms.Button
    Friend WithEvents Btnpfdate As System.Windows.Forms.Button
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' WinForms makes AutoCheck radio buttons exclusive only within their parent container.
    ''' RadioButton1, RadioButton2 and RadioButton3 therefore exclude each other only if they share
    ''' a parent.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtPensionIns As System.Windows.Forms.TextBox
    Friend WithEvents chk20 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxPWCIAS As System.Windows.Forms.CheckBox
    Friend WithEvents txtPrepaidNo As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents MMCurrancy As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents txtAccountNO2 As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents chkDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFirstHome As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHomeRepair As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents txtCarRepair As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents txtrateempB As System.Windows.Forms.TextBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents cksaving As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This Double is stored apart from txtSalary, so it keeps its value when the text box is
    ''' edited. Comparing the two needs the text converted first, and exact equality between Doubles
    ''' can fail after arithmetic on fractional amounts.
    ''' </summary>
    Private SalaryOriginal As Double
    ''' <summary>
    ''' These are twenty-eight separate Boolean fields, not an array, and all start False. Each has
    ''' to be reset by name, because no loop can cover them.
    ''' </summary>
    Private chksavelog1, chksavelog2, chksavelog3, chksavelog4, chksavelog5, chksavelog6, chksavelog7, chksavelog8,
            chksavelog9, chksavelog10, chksavelog11, chksavelog12, chksavelog13, chksavelog14, chksavelog15, chksavelog16,
            chksavelog17, chksavelog18, chksavelog19, chksavelog20, chksavelog21, chksavelog22, chksavelog23, chksavelog24,
            chksavelog25, chksavelog26, chksavelog27, chksavelog28 As Boolean
    Friend WithEvents Chk95 As System.Windows.Forms.CheckBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents txtratecomB As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtTour As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents txtIdenStu1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents XpGradientPanel8 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents gbfes As System.Windows.Forms.GroupBox
    Friend WithEvents txtShopping As System.Windows.Forms.TextBox
    Friend WithEvents LblShopping As System.Windows.Forms.Label
    Friend WithEvents txtfes_2 As System.Windows.Forms.TextBox
    Friend WithEvents Lblfes3 As System.Windows.Forms.Label
    Friend WithEvents txtfes_1 As System.Windows.Forms.TextBox
    Friend WithEvents Lblfes2 As System.Windows.Forms.Label
    Friend WithEvents LblFes1 As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents GBBanksouce As System.Windows.Forms.GroupBox
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents mccBankSouce As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents AccSouce As System.Windows.Forms.TextBox
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents chkppt As System.Windows.Forms.CheckBox
    Friend WithEvents txtConfined As System.Windows.Forms.TextBox
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents txtANC As System.Windows.Forms.TextBox
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents txtHealth As System.Windows.Forms.TextBox
    Friend WithEvents Label120 As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts False. It keeps its last value for the life of the form instance until code assigns
    ''' it again.
    ''' </summary>
    Private ChkSaveData As Boolean
    Friend WithEvents chkDup As System.Windows.Forms.CheckBox
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents txtfes As System.Windows.Forms.TextBox
    Friend WithEvents txtTour_se As System.Windows.Forms.TextBox
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents mccSalarycode As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents btnSalarycode As System.Windows.Forms.Button
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents txtSSF As System.Windows.Forms.TextBox
    Friend WithEvents txtPFSavingnation As System.Windows.Forms.TextBox
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents CalendarCombo3 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents chksaving_a As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBankName2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents btnpercent As System.Windows.Forms.Button
    Friend WithEvents chktopup As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' This is the only Public field in the declaration, so code outside the assembly can also set
    ''' it. It is an Integer that starts at 0, so the form sees 0 if no caller assigns it.
    ''' </summary>
    Public PersonIDAccountO As Integer

    ''' <summary>
    ''' Holds the container of the standard designer pattern. Disposing an IContainer disposes every
    ''' component that was added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a choice. FileName holds the
    ''' full path only after that.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A ToolBar raises one ButtonClick event for all of its buttons. Handlers tell the thirteen
    ''' ToolBarButton fields apart through the event argument's Button property, so adding or
    ''' reordering buttons means the dispatch code has to be checked.
    ''' </summary>
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Panels are shown only while ShowPanels is True. Their on-screen order follows the Panels
    ''' collection, not the numbers in the field names, which here are declared as 1, 2, 4, 5, 3.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' The ButtonBar hosts its content through ButtonBarContainerControl1, declared just below.
    ''' </summary>
    Friend WithEvents ButtonBar1 As Janus.Windows.ButtonBar.ButtonBar
    ''' <summary>
    ''' A Splitter resizes the control docked immediately before it in the docking order. Changing
    ''' how the ButtonBar and this splitter are docked changes which control gets resized.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter

    Friend WithEvents ButtonBarContainerControl1 As Janus.Windows.ButtonBar.ButtonBarContainerControl
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Controls refer to images in an ImageList by index or key. Reordering or removing images here
    ''' changes what those controls display.
    ''' </summary>
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents txtSPInterest As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtSPInsure As System.Windows.Forms.TextBox
    Friend WithEvents cmbBranchBank As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtPersonCardID As System.Windows.Forms.TextBox
    Friend WithEvents mccCmb2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ChkPeriod5 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtOT6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonID As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents cmbPayType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtDonate As System.Windows.Forms.TextBox
    Friend WithEvents txtInterest As System.Windows.Forms.TextBox
    Friend WithEvents txtComfort As System.Windows.Forms.TextBox
    Friend WithEvents txtCollect As System.Windows.Forms.TextBox
    Friend WithEvents txtSPComfort As System.Windows.Forms.TextBox
    Friend WithEvents txtSPCollect As System.Windows.Forms.TextBox
    Friend WithEvents cmbTaxTypeSP As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbSpouseWS As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents btnPic As System.Windows.Forms.Button
    Friend WithEvents mccPosition As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccCmb6 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccCmb5 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccCmb4 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents tblLabel7 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents tblLabel6 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents tblLabel5 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents tblLabel4 As System.Windows.Forms.Label
    Friend WithEvents img As System.Windows.Forms.ImageList
    Friend WithEvents mccInitial As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents mccMaritalID As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' TextBox.Text is always a String. A salary typed here has to be converted before any
    ''' arithmetic, and the conversion fails on empty or non-numeric input unless that case is
    ''' checked first.
    ''' </summary>
    Friend WithEvents txtSalary As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each CalendarCombo holds a date value rather than text, so no date parsing is needed when
    ''' reading it.
    ''' </summary>
    Friend WithEvents dtpStartDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents dtpPassDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtIdentityID As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxID As System.Windows.Forms.TextBox
    Friend WithEvents txtSSFID As System.Windows.Forms.TextBox
    Friend WithEvents txtPFID As System.Windows.Forms.TextBox
    Friend WithEvents chkNation As System.Windows.Forms.CheckBox
    Friend WithEvents mccEmpType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents txtSPPF As System.Windows.Forms.TextBox
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents txtSPTax As System.Windows.Forms.TextBox
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents txtSPSSF As System.Windows.Forms.TextBox
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents txtSPTotalIncome As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents rdiTaxModeC As System.Windows.Forms.RadioButton
    Friend WithEvents rdiTaxModeP As System.Windows.Forms.RadioButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbTaxType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtTaxPer As System.Windows.Forms.TextBox
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents chkTax As System.Windows.Forms.CheckBox
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents txtTaxFix As System.Windows.Forms.TextBox
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Although the name begins with txt, this field is a Label. Its Text can be set by code but
    ''' not edited by the user.
    ''' </summary>
    Friend WithEvents txtBranchSSF As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnSSF As System.Windows.Forms.Button
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents cmbBranchSSF As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkSSF As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents dptExit As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents Label169 As System.Windows.Forms.Label
    Friend WithEvents txtShare_CRate As System.Windows.Forms.TextBox
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents txtShare_ERate As System.Windows.Forms.TextBox
    Friend WithEvents dtpStart As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents btnPF As System.Windows.Forms.Button
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents chkPF As System.Windows.Forms.CheckBox
    Friend WithEvents txtHourM As System.Windows.Forms.TextBox
    Friend WithEvents txtDateM As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents chkFather As System.Windows.Forms.CheckBox
    Friend WithEvents chkMather As System.Windows.Forms.CheckBox
    Friend WithEvents txtFather As System.Windows.Forms.TextBox
    Friend WithEvents txtMather As System.Windows.Forms.TextBox
    Friend WithEvents chkSPFather As System.Windows.Forms.CheckBox
    Friend WithEvents txtSPRMF As System.Windows.Forms.TextBox
    Friend WithEvents txtSPStudy As System.Windows.Forms.TextBox
    Friend WithEvents txtSPMather As System.Windows.Forms.TextBox
    Friend WithEvents txtSPFather As System.Windows.Forms.TextBox
    Friend WithEvents chkSPMather As System.Windows.Forms.CheckBox
    Friend WithEvents txtLTF As System.Windows.Forms.TextBox
    Friend WithEvents txtRMF As System.Windows.Forms.TextBox
    Friend WithEvents txtStudy As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The four PF calculation radio buttons form two either/or choices only if each pair sits in
    ''' its own parent container. GroupBox12 and GroupBox13 are declared beside them, but the
    ''' container each button uses is set where the controls are added.
    ''' </summary>
    Friend WithEvents rbPF_CCalEach As System.Windows.Forms.RadioButton
    Friend WithEvents rbPF_CCalYr As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents rbPF_ECalEach As System.Windows.Forms.RadioButton
    Friend WithEvents rbPF_ECalYr As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' GridEX1, GridFix and GridEX2 are Janus grids. What each shows depends on the data source it
    ''' is given, not on these declarations.
    ''' </summary>
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents mccCostCenter As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' Unlike the MultiColumnCombo fields, this is a standard WinForms ComboBox. Its choice is read
    ''' through SelectedIndex, SelectedItem or Text, and SelectedIndex is -1 when nothing is chosen.
    ''' </summary>
    Friend WithEvents cmbSalary As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' rbDaily and rbMonth exclude each other only when they share a parent container, so a new
    ''' radio button placed in the same container joins that choice.
    ''' </summary>
    Friend WithEvents rbDaily As System.Windows.Forms.RadioButton
    Friend WithEvents rbMonth As System.Windows.Forms.RadioButton
    Friend WithEvents cmbBranchProvident As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents gbSalary As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtHourMOT As System.Windows.Forms.TextBox
    Friend WithEvents txtDateMOT As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtFNameSW As System.Windows.Forms.TextBox
    Friend WithEvents txtLNameSW As System.Windows.Forms.TextBox
    Friend WithEvents txtIdentitySW As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GridFix As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    ''' <summary>
    ''' Both salary boxes hold text. Any total built from them needs each Text converted to a number
    ''' first.
    ''' </summary>
    Friend WithEvents txtSalary2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalSalary As System.Windows.Forms.TextBox
    Friend WithEvents chkOVR65 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOVR65SW As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsF As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsM As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsMSW As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsFSW As System.Windows.Forms.CheckBox
    Friend WithEvents txtInsAmtF As System.Windows.Forms.TextBox
    Friend WithEvents txtInsAmtM As System.Windows.Forms.TextBox
    Friend WithEvents txtInsAmtMSW As System.Windows.Forms.TextBox
    Friend WithEvents txtInsAmtFSW As System.Windows.Forms.TextBox
    Friend WithEvents chkOvrPF As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents gbOvrPF As System.Windows.Forms.GroupBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Button10 As System.Windows.Forms.Button
    ''' <summary>
    ''' This CheckBox exposes Checked and CheckState. It is not the Integer CkTax3 declared above,
    ''' although the two names differ by one letter.
    ''' </summary>
    Friend WithEvents chkTax3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtSport As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtSPSport As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Both flags start False and keep their values for the life of the form instance until code
    ''' assigns them.
    ''' </summary>
    Private chkDate As Boolean
    Private chksavePF As Boolean
End Class
