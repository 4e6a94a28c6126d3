' Declares the state behind a Windows form: six Mydata objects, each built from the shared adoConn
' and paired by name with its own DataSet, a few string and integer working fields, and the
' controls of a tabbed layout. The layout uses Janus grids, multi-column combos and calendar
' combos, a 13-button toolbar, a status bar and an 8-item context menu. Every Mydata receives
' whatever adoConn holds when the form object is constructed. Option Compare Text makes the string
' comparisons in this file ignore letter case.
Option Compare Text
Imports Utility.ModUtility
Imports Utility.Constant
Imports Utility.ModCalendar
Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Partial Public Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers run each time a form instance is constructed, so every open copy of this
    ''' form gets its own six Mydata objects and DataSets, and the adoConn argument is read at that
    ''' moment.
    ''' </summary>
    Dim daPF As New Mydata(adoConn)
    ''' <summary>
    ''' A new DataSet has no tables until something fills it, so Tables(0) on it throws
    ''' IndexOutOfRangeException, while a lookup by a table name that isn't there returns Nothing.
    ''' </summary>
    Dim dsPF As New DataSet
    ''' <summary>
    ''' This is a separate Mydata and DataSet from the daPF/dsPF pair above, so loading or clearing
    ''' one pair leaves the other's tables as they were.
    ''' </summary>
    Dim daOvrPF As New Mydata(adoConn)
    Dim dsOvrPF As New DataSet
    ''' <summary>
    ''' da and ds form a distinct pair like the others; ds is its own DataSet object, so filling it
    ''' does not change dsPF, dsLoad or any other DataSet here.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    ''' <summary>
    ''' dsLoad and dsLoadDetail are separate DataSet objects, and a DataRelation can only join
    ''' tables inside one DataSet, so rows in these two cannot be linked by a relation while they
    ''' stay apart.
    ''' </summary>
    Dim daLoad As New Mydata(adoConn)
    Dim dsLoad As New DataSet
    Dim daLoadDetail As New Mydata(adoConn)
    Dim dsLoadDetail As New DataSet
    Dim daMarital As New Mydata(adoConn)
    Dim dsMarital As New DataSet


    ''' <summary>
    ''' These string fields start as Nothing, so calling a member such as Length or Trim on one
    ''' before it is assigned throws NullReferenceException. Under Option Compare Text, a test like
    ''' CkType = "a" is True when CkType holds "A".
    ''' </summary>
    Dim GroupBy As String
    Dim ckLoad As String
    Dim TmpData As String
    Dim CkType As String
    Dim CkGroup As String

    ''' <summary>
    ''' Pos1 and Pos2 are Integers that start at 0 for each form instance; Pos2 is declared after
    ''' the designer region but is an ordinary field like this one.
    ''' </summary>
    Dim Pos1 As Integer


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly. WithEvents lets
    ''' methods with a Handles clause receive their events, and assigning a new control to such a
    ''' field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents lblInsurePerson As System.Windows.Forms.Label
    Friend WithEvents lblTaxTypeSP As System.Windows.Forms.Label
    Friend WithEvents lblSpouseWS As System.Windows.Forms.Label
    Friend WithEvents lblComfort As System.Windows.Forms.Label
    Friend WithEvents lblDonate As System.Windows.Forms.Label
    ''' <summary>
    ''' Children of a GroupBox move, hide and disable with it, so setting Enabled to False on a
    ''' group box such as this one also blocks input to every control it hosts.
    ''' </summary>
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCarRepair As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents txtHomeRepair As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents XpGradientPanel8 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents gbfes As System.Windows.Forms.GroupBox
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents txtShopping As System.Windows.Forms.TextBox
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents txtfes_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents txtfes_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents txtfes As System.Windows.Forms.TextBox
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents txtSSF As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTour_se As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPFSavingnation As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
#End Region

    Dim Pos2 As Integer
    ''' <summary>
    ''' components is the container the WinForms designer pattern uses for non-visual components; it
    ''' is Nothing until assigned, and calling Dispose on it while it is Nothing would throw
    ''' NullReferenceException.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' OpenFileDialog only reports the chosen path through FileName after ShowDialog returns
    ''' DialogResult.OK; it does not open or read the file itself.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A ToolBar raises one ButtonClick event for all its buttons and names the clicked one in the
    ''' event args, so these thirteen ToolBarButton fields, including ToolBarButton13 declared
    ''' further down, are how a handler tells them apart by reference.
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
    ''' A StatusBar shows its panels only when ShowPanels is True. Their order follows the Panels
    ''' collection rather than the order of these fields, in which StatusBarPanel3 is declared last.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ButtonBar1 As Janus.Windows.ButtonBar.ButtonBar
    ''' <summary>
    ''' A Splitter resizes the control docked to the same edge just before it in docking order, so
    ''' reordering the docked controls changes which one it drags.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ButtonBarContainerControl1 As Janus.Windows.ButtonBar.ButtonBarContainerControl
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' An ImageList hands out images by index or key, so changing the order of its images shifts
    ''' which picture any control that refers to an index will show.
    ''' </summary>
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A ContextMenu appears only for a control whose ContextMenu property points at it, and each
    ''' of the eight MenuItem fields raises its own Click event.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPersonCardID As System.Windows.Forms.Label
    Friend WithEvents lblIntE As System.Windows.Forms.Label
    Friend WithEvents mccCmb3 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents tblLabel3 As System.Windows.Forms.Label
    Friend WithEvents tblLabel2 As System.Windows.Forms.Label
    Friend WithEvents mccCmb1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents tblLabel1 As System.Windows.Forms.Label
    Friend WithEvents txtLNameE As System.Windows.Forms.TextBox
    Friend WithEvents txtFNameE As System.Windows.Forms.TextBox
    Friend WithEvents txtLNameT As System.Windows.Forms.TextBox
    Friend WithEvents lblNameE As System.Windows.Forms.Label
    Friend WithEvents txtFNameT As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblPersonCode As System.Windows.Forms.Label
    Friend WithEvents ButtonBar2 As Janus.Windows.ButtonBar.ButtonBar
    Friend WithEvents ButtonBarContainerControl2 As Janus.Windows.ButtonBar.ButtonBarContainerControl
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GBPayType As System.Windows.Forms.GroupBox
    Friend WithEvents lblBranchBank As System.Windows.Forms.Label
    Friend WithEvents lblAccountNO As System.Windows.Forms.Label
    Friend WithEvents lblBankName As System.Windows.Forms.Label
    Friend WithEvents lblPayType As System.Windows.Forms.Label
    Friend WithEvents GBPeriod As System.Windows.Forms.GroupBox
    Friend WithEvents btnCmb3 As System.Windows.Forms.Button
    Friend WithEvents btnCmb2 As System.Windows.Forms.Button
    Friend WithEvents btnCmb1 As System.Windows.Forms.Button
    Friend WithEvents btnInitial As System.Windows.Forms.Button
    Friend WithEvents txtAccountNO As System.Windows.Forms.TextBox
    Friend WithEvents cmbBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' CheckBoxes are independent of each other, so any combination of the period boxes can be
    ''' checked at the same time, unlike the radio buttons further down.
    ''' </summary>
    Friend WithEvents chkPeriod1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPeriodSP As System.Windows.Forms.CheckBox
    Friend WithEvents chkPeriod4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPeriod2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPeriod3 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBranchBank As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtPersonCardID As System.Windows.Forms.TextBox
    Friend WithEvents mccCmb2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' VB identifiers are not case-sensitive, so this field can be referred to as chkPeriod5 or
    ''' ChkPeriod5, and no other field may use either spelling.
    ''' </summary>
    Friend WithEvents ChkPeriod5 As System.Windows.Forms.CheckBox
    Friend WithEvents GBOT6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblOT6 As System.Windows.Forms.Label
    Friend WithEvents lblOT6Bath As System.Windows.Forms.Label
    Friend WithEvents txtOT6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonID As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents cmbPayType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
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
    Friend WithEvents lblCostCenter As System.Windows.Forms.Label
    Friend WithEvents lblMaritalID As System.Windows.Forms.Label
    Friend WithEvents GBEmpType As System.Windows.Forms.GroupBox
    Friend WithEvents lblcmbSalary As System.Windows.Forms.Label
    Friend WithEvents lblSalary As System.Windows.Forms.Label
    Friend WithEvents lblBath As System.Windows.Forms.Label
    Friend WithEvents lbldtpPassDate As System.Windows.Forms.Label
    Friend WithEvents lbldtpStartDate As System.Windows.Forms.Label
    Friend WithEvents lblPFID As System.Windows.Forms.Label
    Friend WithEvents lblSSFID As System.Windows.Forms.Label
    Friend WithEvents lblTaxID As System.Windows.Forms.Label
    Friend WithEvents lblIdentityID As System.Windows.Forms.Label
    Friend WithEvents mccMaritalID As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtSalary As System.Windows.Forms.TextBox
    Friend WithEvents dtpStartDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents dtpPassDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtIdentityID As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxID As System.Windows.Forms.TextBox
    Friend WithEvents txtSSFID As System.Windows.Forms.TextBox
    Friend WithEvents txtPFID As System.Windows.Forms.TextBox
    Friend WithEvents mccEmpType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GBDate As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Although its name starts with txt, this field is a Label, so it displays text but takes no
    ''' typed input; txtBranchSSF and txtBranchSSF2 further down are Labels too.
    ''' </summary>
    Friend WithEvents txtHourM2 As System.Windows.Forms.Label
    Friend WithEvents lblHourM As System.Windows.Forms.Label
    Friend WithEvents lblDateM2 As System.Windows.Forms.Label
    Friend WithEvents lblDateM As System.Windows.Forms.Label
    Friend WithEvents GBTax As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' WinForms radio buttons exclude each other only within the same parent container. Whether a
    ''' pair such as rdiTaxModeC/rdiTaxModeP, rbPF_CCalEach/rbPF_CCalYr, rbPF_ECalEach/rbPF_ECalYr
    ''' or rbDaily/rbMonth acts as an either-or choice therefore depends on which control hosts each
    ''' button.
    ''' </summary>
    Friend WithEvents rdiTaxModeC As System.Windows.Forms.RadioButton
    Friend WithEvents rdiTaxModeP As System.Windows.Forms.RadioButton
    Friend WithEvents lblTaxType As System.Windows.Forms.Label
    Friend WithEvents cmbTaxType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtTaxPer As System.Windows.Forms.TextBox
    Friend WithEvents lblTaxFix As System.Windows.Forms.Label
    Friend WithEvents chkTax As System.Windows.Forms.CheckBox
    Friend WithEvents lblBath2 As System.Windows.Forms.Label
    Friend WithEvents txtTaxFix As System.Windows.Forms.TextBox
    Friend WithEvents lblTaxPer As System.Windows.Forms.Label
    Friend WithEvents GBSSF As System.Windows.Forms.GroupBox
    Friend WithEvents txtBranchSSF As System.Windows.Forms.Label
    Friend WithEvents txtBranchSSF2 As System.Windows.Forms.Label
    Friend WithEvents btnSSF As System.Windows.Forms.Button
    Friend WithEvents lblBranchSSF As System.Windows.Forms.Label
    Friend WithEvents cmbBranchSSF As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkSSF As System.Windows.Forms.CheckBox
    Friend WithEvents GBPF As System.Windows.Forms.GroupBox
    Friend WithEvents lbldptExit As System.Windows.Forms.Label
    Friend WithEvents dptExit As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents lbldtpStart As System.Windows.Forms.Label
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents lblPF_CRate As System.Windows.Forms.Label
    Friend WithEvents txtPF_CRate As System.Windows.Forms.TextBox
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents lblPF_ERate As System.Windows.Forms.Label
    Friend WithEvents txtPF_ERate As System.Windows.Forms.TextBox
    Friend WithEvents dtpStart As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents btnPF As System.Windows.Forms.Button
    Friend WithEvents lblBranchProvident As System.Windows.Forms.Label
    Friend WithEvents chkPF As System.Windows.Forms.CheckBox
    Friend WithEvents txtHourM As System.Windows.Forms.TextBox
    Friend WithEvents txtDateM As System.Windows.Forms.TextBox
    Friend WithEvents GBPF_CCal As System.Windows.Forms.GroupBox
    Friend WithEvents rbPF_CCalEach As System.Windows.Forms.RadioButton
    Friend WithEvents rbPF_CCalYr As System.Windows.Forms.RadioButton
    Friend WithEvents GBPF_ECal As System.Windows.Forms.GroupBox
    Friend WithEvents rbPF_ECalEach As System.Windows.Forms.RadioButton
    Friend WithEvents rbPF_ECalYr As System.Windows.Forms.RadioButton
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblEmpType As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GBID As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents GBPF_C As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents mccCostCenter As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' cmbSalary is a standard WinForms ComboBox, unlike the Janus MultiColumnCombo fields, so it
    ''' uses SelectedIndex and SelectedItem, and SelectedIndex is -1 when nothing is chosen.
    ''' </summary>
    Friend WithEvents cmbSalary As System.Windows.Forms.ComboBox
    Friend WithEvents rbDaily As System.Windows.Forms.RadioButton
    Friend WithEvents rbMonth As System.Windows.Forms.RadioButton
    Friend WithEvents cmbBranchProvident As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents gbSalary As System.Windows.Forms.GroupBox
    Friend WithEvents GBDateMOT As System.Windows.Forms.GroupBox
    Friend WithEvents lblHourMOT2 As System.Windows.Forms.Label
    Friend WithEvents lblHourMOT As System.Windows.Forms.Label
    Friend WithEvents lblDateMOT2 As System.Windows.Forms.Label
    Friend WithEvents lblDateMOT As System.Windows.Forms.Label
    Friend WithEvents txtHourMOT As System.Windows.Forms.TextBox
    Friend WithEvents txtDateMOT As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GridFix As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text is a String, so arithmetic on txtSalary2 or txtTotalSalary needs an explicit
    ''' conversion: CDec("1250.50") gives 1250.5, while a non-numeric text such as "abc" makes CDec
    ''' throw InvalidCastException.
    ''' </summary>
    Friend WithEvents txtSalary2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalSalary As System.Windows.Forms.TextBox
    Friend WithEvents chkOvrPF As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents gbOvrPF As System.Windows.Forms.GroupBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    ''' <summary>
    ''' Button1 to Button11 are numbered apart from their places on screen; where Button10 appears
    ''' depends on its Location and Parent properties, not on declaration order.
    ''' </summary>
    Friend WithEvents Button10 As System.Windows.Forms.Button
End Class
