' Declares the state of a Windows Forms form class whose code is split across partial files:
' data-access objects, working values, and the controls the form shows. Each Mydata object is
' built on the shared adoConn and sits next to a DataSet with a matching name, such as daOvrPF
' with dsOvrPF or daLoad with dsLoad. All of these are instance fields, so every open copy of the
' form gets its own Mydata objects and DataSets, while all copies use whatever adoConn refers to.
' The Private Dim fields can be reached from every partial file of the class but not from outside
' it. The Friend WithEvents control fields can be reached anywhere in the assembly and can be the
' target of Handles clauses. Option Compare Text is a per-file setting, so it affects only
' comparisons written in this file, not those in the class's other partial files.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmPersonDetailOut
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'ประกาศตัวแปรการทำงาน
    Dim daPF As New Mydata(adoConn)
    ''' <summary>
    ''' Class-level Dim fields are Private, so only this class can reach them, including its other
    ''' partial files. Until assigned, these DataSet and Mydata fields are Nothing, so any code that
    ''' reads them before loading has to check for Nothing first.
    ''' </summary>
    Dim dsPF As New DataSet
    ''' <summary>
    ''' Because of the As New initializer, daOvrPF and dsOvrPF already hold new objects as soon as
    ''' the form is constructed, so they are not Nothing before any load code runs. adoConn is read
    ''' at that point, so each Mydata receives whatever adoConn holds when the form instance is
    ''' created.
    ''' </summary>
    Dim daOvrPF As New Mydata(adoConn)
    Dim dsOvrPF As New DataSet

    ''' <summary>
    ''' da and ds are created separately for each form instance. As a result, rows loaded into ds by
    ''' one open form are not visible through the ds field of another open form.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    ''' <summary>
    ''' A DataSet created with New starts with no tables. Reading dsLoad.Tables(0) before a fill has
    ''' added a table throws IndexOutOfRangeException instead of returning an empty table.
    ''' </summary>
    Dim daLoad As New Mydata(adoConn)
    Dim dsLoad As New DataSet
    ''' <summary>
    ''' daLoadDetail and dsLoadDetail follow the same pairing and construction timing as daLoad and
    ''' dsLoad, but they are separate objects. Filling one pair leaves the other unchanged.
    ''' </summary>
    Dim daLoadDetail As New Mydata(adoConn)
    Dim dsLoadDetail As New DataSet
    ''' <summary>
    ''' daMarital and dsMarital form another independent pair, built when the form is constructed on
    ''' the same adoConn value as the other Mydata fields.
    ''' </summary>
    Dim daMarital As New Mydata(adoConn)
    Dim dsMarital As New DataSet
    ''' <summary>
    ''' These String fields start as Nothing, not as an empty string. Comparisons in this file
    ''' follow Option Compare Text, so string equality here ignores case.
    ''' </summary>
    Dim GroupBy As String
    ''' <summary>
    ''' In Visual Basic, the = operator treats a Nothing string as equal to "", and Len(Nothing)
    ''' returns 0. So ckLoad and the strings below behave like empty text in = tests even before
    ''' assignment. Calling an instance method on one of them, such as Trim, still throws
    ''' NullReferenceException while it is Nothing.
    ''' </summary>
    Dim ckLoad As String
    Dim TmpData As String
    ''' <summary>
    ''' CkType and CkGroup also compare case-insensitively under this file's Option Compare Text.
    ''' For example, a test of CkType = "a" is True when CkType holds "A".
    ''' </summary>
    Dim CkType As String
    Dim CkGroup As String
    ''' <summary>
    ''' Pos1 and Pos2 start at 0 until assigned.
    ''' </summary>
    Dim Pos1 As Integer
    ''' <summary>
    ''' Pos2 is a plain Private Integer even though it sits among the Friend control fields. It
    ''' carries no WithEvents wiring.
    ''' </summary>
    Dim Pos2 As Integer
    ''' <summary>
    ''' The control fields start as Nothing and are assigned by the designer initialization code.
    ''' Because they are declared WithEvents, assigning a new control to one of them detaches
    ''' handlers from the old control and attaches the Handles-clause handlers to the new one.
    ''' </summary>
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents XpGradientPanel5 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents txtSPPF As System.Windows.Forms.TextBox
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents txtSPTax As System.Windows.Forms.TextBox
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents txtSPSSF As System.Windows.Forms.TextBox
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents txtSPTotalIncome As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents txtInsAmtFSW As System.Windows.Forms.TextBox
    Friend WithEvents txtHomeSp As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtSPSport As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtInsAmtMSW As System.Windows.Forms.TextBox
    Friend WithEvents chkInsMSW As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsFSW As System.Windows.Forms.CheckBox
    Friend WithEvents chkOVR65SW As System.Windows.Forms.CheckBox
    Friend WithEvents txtSPMather As System.Windows.Forms.TextBox
    Friend WithEvents txtSPFather As System.Windows.Forms.TextBox
    Friend WithEvents chkSPMather As System.Windows.Forms.CheckBox
    Friend WithEvents chkSPFather As System.Windows.Forms.CheckBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents txtSPRMF As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents txtSPLTF As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSPStudy As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSPDonate As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSPInterest As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSPComfort As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtSPCollect As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtSPInsure As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents txtIdentitySW As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtLNameSW As System.Windows.Forms.TextBox
    Friend WithEvents txtFNameSW As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents chk20 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTour As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkMarried As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk95 As System.Windows.Forms.CheckBox
    Friend WithEvents txtSSF As System.Windows.Forms.TextBox
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents txtHealth As System.Windows.Forms.TextBox
    ''' <summary>
    ''' An OpenFileDialog does nothing until ShowDialog is called. Code using it should check that
    ''' the returned DialogResult is OK before reading FileName, because a cancelled dialog leaves
    ''' FileName with its earlier value.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A ToolBar raises one ButtonClick event for all of its buttons. A handler tells them apart
    ''' through e.Button, for example by comparing it with ToolBarButton1 through ToolBarButton4.
    ''' </summary>
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ChkPeriod5 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtOT6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonID As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    ''' <summary>
    ''' cmbPayType and the other MultiColumnCombo fields are grid-style dropdowns from the Janus
    ''' GridEX library, not standard ComboBox controls. Their selection and value members therefore
    ''' differ from those of cmbSalary.
    ''' </summary>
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
    ''' <summary>
    ''' ImageList images are referenced by index or key from the controls that use them. Inserting
    ''' or removing an image shifts the indexes, which changes the picture shown on every control
    ''' that refers to an image by index.
    ''' </summary>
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
    Friend WithEvents txtSalary As System.Windows.Forms.TextBox
    ''' <summary>
    ''' dtpStartDate, dtpPassDate, dtpStart and dptExit all use the Janus CalendarCombo type rather
    ''' than the standard DateTimePicker. Any code that reads their dates must use that control's
    ''' members.
    ''' </summary>
    Friend WithEvents dtpStartDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents dtpPassDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtIdentityID As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxID As System.Windows.Forms.TextBox
    Friend WithEvents txtSSFID As System.Windows.Forms.TextBox
    Friend WithEvents txtPFID As System.Windows.Forms.TextBox
    Friend WithEvents mccEmpType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' RadioButtons clear each other automatically only when they share the same parent control.
    ''' Whether rdiTaxModeC and rdiTaxModeP exclude each other therefore depends on the parent
    ''' assigned in the designer code.
    ''' </summary>
    Friend WithEvents rdiTaxModeC As System.Windows.Forms.RadioButton
    Friend WithEvents rdiTaxModeP As System.Windows.Forms.RadioButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbTaxType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' txtTaxPer and txtTaxFix hold text, not numbers. Converting an empty box with CDbl("") throws
    ''' InvalidCastException, so numeric use has to handle blank input first.
    ''' </summary>
    Friend WithEvents txtTaxPer As System.Windows.Forms.TextBox
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents chkTax As System.Windows.Forms.CheckBox
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents txtTaxFix As System.Windows.Forms.TextBox
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' txtBranchSSF is declared as a Label, despite its name. It has no TextBox members, and the
    ''' user cannot edit it.
    ''' </summary>
    Friend WithEvents txtBranchSSF As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnSSF As System.Windows.Forms.Button
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents cmbBranchSSF As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkSSF As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label171 As System.Windows.Forms.Label
    ''' <summary>
    ''' The date control is named dptExit, not dtp like the other calendar fields. Handles clauses
    ''' and other references must use this spelling.
    ''' </summary>
    Friend WithEvents dptExit As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents Label169 As System.Windows.Forms.Label
    ''' <summary>
    ''' The rate boxes accept free text. A value such as "3.5" converts with CDbl, but a blank or
    ''' non-numeric entry makes the conversion throw, and the culture's decimal separator affects
    ''' how the text is parsed.
    ''' </summary>
    Friend WithEvents txtPF_CRate As System.Windows.Forms.TextBox
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents txtPF_ERate As System.Windows.Forms.TextBox
    Friend WithEvents dtpStart As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents btnPF As System.Windows.Forms.Button
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents chkPF As System.Windows.Forms.CheckBox
    Friend WithEvents txtHourM As System.Windows.Forms.TextBox
    Friend WithEvents txtDateM As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' rbPF_CCalEach and rbPF_CCalYr, like rbPF_ECalEach and rbPF_ECalYr, act as an either-or pair
    ''' only through the container they are placed in. Moving one button to another parent lets both
    ''' buttons of the pair be checked at once.
    ''' </summary>
    Friend WithEvents rbPF_CCalEach As System.Windows.Forms.RadioButton
    Friend WithEvents rbPF_CCalYr As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents rbPF_ECalEach As System.Windows.Forms.RadioButton
    Friend WithEvents rbPF_ECalYr As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' GridEX1, GridEX2 and GridFix are Janus grid controls. What rows they show depends on the
    ''' data source bound to them, not on these declarations.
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
    ''' cmbSalary is a standard ComboBox. Its SelectedIndex is -1 while nothing is selected, so code
    ''' that uses the index to read from its Items must handle that case.
    ''' </summary>
    Friend WithEvents cmbSalary As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' rbDaily and rbMonth follow the same parent-container rule as the other radio pairs. Checking
    ''' one clears the other only if both sit in the same container.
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
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GridFix As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtSalary2 and txtTotalSalary are plain TextBoxes like txtSalary. Any total shown in them is
    ''' text, and it must be parsed again before it can be used in arithmetic.
    ''' </summary>
    Friend WithEvents txtSalary2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalSalary As System.Windows.Forms.TextBox
    Friend WithEvents chkOvrPF As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents gbOvrPF As System.Windows.Forms.GroupBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    ''' <summary>
    ''' Button10 is the last control field declared. Like the other buttons, its Click event reaches
    ''' code only through a Handles clause or an AddHandler call.
    ''' </summary>
    Friend WithEvents Button10 As System.Windows.Forms.Button

#End Region

    ''' <summary>
    ''' This is the form's container for non-visual components. It is separate from the controls
    ''' declared above.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

End Class
