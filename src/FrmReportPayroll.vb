' Sets case-insensitive string comparison for the file and declares the fields of a Windows Forms
' form. The fields are WithEvents references to its controls, a background worker and a report
' viewer, followed by data sets, strings, flags, arrays, hash tables and four families of
' thirty-nine Double fields. No method is declared here, so the fields set no call order of their
' own. All are instance fields that every method of the same form object can reach, and each keeps
' its value from one event to the next. Under Option Compare Text, =, <>, <, Like and InStr
' without a compare argument ignore letter case, so "ABC" = "abc" is True.
Option Compare Text

Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports System.ComponentModel
Imports System.ComponentModel.BackgroundWorker
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.[Shared]
Imports Microsoft.Office.Interop
Imports System.data.OleDb
Imports Newtonsoft.Json
Imports Janus.Windows.Common
Imports System.Drawing.Printing
Imports System.Security.AccessControl
Imports GotXtraCC
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports CrystalDecisions.Windows.Forms

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents makes each control reachable from any code in the same assembly and lets
    ''' methods attach to its events with Handles clauses. Assigning a different object to one of
    ''' these fields detaches those handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    ''' <summary>
    ''' A CheckBox reports Checked as True in the Checked state, and also in the Indeterminate state
    ''' when ThreeState is on. CheckState is the property that tells those two apart.
    ''' </summary>
    Friend WithEvents ck_Detail As System.Windows.Forms.CheckBox
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents mccMonth As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButtons with AutoCheck on clear their siblings in the same parent container. Which
    ''' buttons exclude each other therefore depends on the container each is placed in, not on the
    ''' order they are declared here.
    ''' </summary>
    Friend WithEvents rdoTorE As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' When nothing is chosen in a ComboBox, SelectedIndex is -1 and SelectedItem is Nothing. Text
    ''' can still hold typed text if DropDownStyle allows editing.
    ''' </summary>
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mccMonth1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ccmPeriod1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' txtReportName is a real TextBox. Several String and Integer fields further down also start
    ''' with txt but are plain values, not controls.
    ''' </summary>
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ccbYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents gexLoanDetail As Janus.Windows.GridEX.GridEX
    Friend WithEvents ccbSelect As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents rdbTaxA As System.Windows.Forms.RadioButton
    Friend WithEvents rdbTaxX As System.Windows.Forms.RadioButton
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents gbCaltax As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cknewp3 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp2 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents calenPayDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents chkmonth As System.Windows.Forms.CheckBox
    Friend WithEvents chkWork As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' XtraProgressBar1 comes from the GotXtraCC library, while ProgressBar1 further down is the
    ''' standard Windows Forms bar. They are separate objects, so setting the value of one leaves
    ''' the other unchanged.
    ''' </summary>
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtInc As System.Windows.Forms.TextBox
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents chkZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkYear As System.Windows.Forms.CheckBox
    Friend WithEvents MccMonth2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkNS As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoZero As System.Windows.Forms.CheckBox
    Friend WithEvents gbBank As System.Windows.Forms.GroupBox
    Friend WithEvents txtFee As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtVat As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkNoDetail As System.Windows.Forms.CheckBox
    Friend WithEvents rbSum As System.Windows.Forms.RadioButton
    Friend WithEvents rbCompare As System.Windows.Forms.RadioButton
    Friend WithEvents rbDv As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents ccmYear2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ChkYearAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CalendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents chkN As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents chkNoSal As System.Windows.Forms.CheckBox
    Friend WithEvents gbDate As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DateTimePicker Value carries a time of day as well as a date. A range built from
    ''' dtpOut1.Value and dtpOut2.Value can therefore differ from one built from their .Date parts.
    ''' </summary>
    Friend WithEvents dtpOut1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpOut2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ChkOut As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMZero As System.Windows.Forms.CheckBox
    Friend WithEvents gbSlip As System.Windows.Forms.GroupBox
    Friend WithEvents clcEDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents clcSDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents lblSDate As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents MccInDe As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtHeadReport As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents gbAge As System.Windows.Forms.GroupBox
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents chkPersonOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoTawi50 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPFID As System.Windows.Forms.CheckBox
    Friend WithEvents rbPFCode As System.Windows.Forms.RadioButton
    Friend WithEvents rbEmpCode As System.Windows.Forms.RadioButton
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkSection As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents gbPageNum As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents rdbSumP As System.Windows.Forms.RadioButton
    Friend WithEvents GridEX3 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents gbOT As System.Windows.Forms.GroupBox
    Friend WithEvents rbJob As System.Windows.Forms.RadioButton
    Friend WithEvents rbPersonid As System.Windows.Forms.RadioButton
    Friend WithEvents chkNDetail As System.Windows.Forms.CheckBox
    Friend WithEvents chkMoney As System.Windows.Forms.CheckBox
    Friend WithEvents clcEnd As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents clcStart As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents gbLoanType As System.Windows.Forms.GroupBox
    Friend WithEvents mccLoanType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents gbLoanDate As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents clcELDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents clcSLDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents mccYear As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccMountEvp As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents mccEvolution As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents mccMev_No As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents ChkModify As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrderby As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents chkAmountZero As System.Windows.Forms.CheckBox
    Friend WithEvents btnEmailConfig As System.Windows.Forms.Button
    Friend WithEvents btnSendMail As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancelProcess As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btnStop As System.Windows.Forms.Button
    ''' <summary>
    ''' Windows Forms controls, including ListBox1 and both progress bars, may only be changed on
    ''' the thread that created them. BackgroundWorker1's ProgressChanged event is one route back to
    ''' that thread.
    ''' </summary>
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' BackgroundWorker1 runs its DoWork handler on a thread-pool thread. It raises ProgressChanged
    ''' and RunWorkerCompleted on the thread that called RunWorkerAsync when that thread has a
    ''' synchronization context, as the UI thread does. ReportProgress throws
    ''' InvalidOperationException unless WorkerReportsProgress is True, and CancelAsync throws
    ''' unless WorkerSupportsCancellation is True. CancelAsync only sets CancellationPending, which
    ''' DoWork has to poll itself. An exception thrown in DoWork arrives as e.Error in
    ''' RunWorkerCompleted instead of escaping on the worker thread.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' CrystalReportViewer1 shows whatever ReportDocument or report file path is assigned to its
    ''' ReportSource. Assigning a new source replaces the report on screen.
    ''' </summary>
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents chkEval As System.Windows.Forms.CheckBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ccbendPeriod As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccbstartPeriod As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents ChkResing As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents gbStartdate As System.Windows.Forms.GroupBox
    Friend WithEvents ChkIn As System.Windows.Forms.CheckBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents dtpIN2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpIN1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents chkaddSP As System.Windows.Forms.CheckBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents ChkRePF As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents calen1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtPosition As System.Windows.Forms.TextBox
    Friend WithEvents txtPayer As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents ccbPay As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents chkColumn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckPass As System.Windows.Forms.CheckBox
    Friend WithEvents txtvoucher As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents GrpBaseSalary As System.Windows.Forms.GroupBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum. Assigning a value outside
    ''' that range in code throws ArgumentOutOfRangeException, while text typed by the user is
    ''' clamped into the range when it is validated.
    ''' </summary>
    Friend WithEvents BaseSalary1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents BaseSalary As System.Windows.Forms.NumericUpDown
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkPaycomplete As System.Windows.Forms.CheckBox
    Friend WithEvents chkshowresign As System.Windows.Forms.CheckBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents txtcheck1 As System.Windows.Forms.TextBox
    Friend WithEvents Lblcheck1 As System.Windows.Forms.Label
    Friend WithEvents txtcheck2 As System.Windows.Forms.TextBox
    Friend WithEvents Lblcheck2 As System.Windows.Forms.Label
    Friend WithEvents txtProvider As System.Windows.Forms.TextBox
    Friend WithEvents LblPro As System.Windows.Forms.Label
    Friend WithEvents txtcheck3 As System.Windows.Forms.TextBox
    Friend WithEvents Lblcheck3 As System.Windows.Forms.Label
    Friend WithEvents btntaxbonus As System.Windows.Forms.Button
    Friend WithEvents ChkBank As System.Windows.Forms.CheckBox
    Friend WithEvents txtDateApprove As System.Windows.Forms.TextBox
    Friend WithEvents txtfeebonus As System.Windows.Forms.TextBox
    Friend WithEvents chkExcelnew As System.Windows.Forms.CheckBox
    Friend WithEvents mcc_GroupReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ChkHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents chkold As System.Windows.Forms.CheckBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtpath As System.Windows.Forms.TextBox
    Friend WithEvents rbmac As System.Windows.Forms.RadioButton
    Friend WithEvents rbElect As System.Windows.Forms.RadioButton
    Friend WithEvents mcc_Company As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents gbSSFYear As System.Windows.Forms.GroupBox
    Friend WithEvents chkChage As System.Windows.Forms.CheckBox
    Friend WithEvents lblThai As System.Windows.Forms.Label
    Friend WithEvents chkEmpPFALL As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    ''' <summary>
    ''' OpenFileDialog1.ShowDialog returns DialogResult.OK only when the user confirms a choice.
    ''' FileName then holds the first chosen path, and FileNames holds all of them when Multiselect
    ''' is True.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ChkNoEmp As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' file_path is declared without bounds, so it is Nothing until it is assigned or sized with
    ''' ReDim. Reading its Length before then raises NullReferenceException.
    ''' </summary>
    Public file_path() As String
    Public File1 As String

    Private highestPercentageReached As Integer
    Private numberToCompute As Integer
    Private TmpIncomeEng As String
    Private PeriodStr As String
    ''' <summary>
    ''' A class-level Dim is Private, so daPP, dsPP and every other Dim field below are visible only
    ''' inside this class, the same as the fields marked Private.
    ''' </summary>
    Dim daPP As Mydata, dsPP As DataSet
    Dim da As Mydata, ds As DataSet
    Public TmpHReportPF As String
    Private rr As Regex
    Private LoadTableMaster As ConnLoadTableMaster
    Private ds_Table As DataSet, da_Table As Mydata
    Dim dr As DataRow, _Group() As String
    ''' <summary>
    ''' _NGroup and _SGroup are Integer arrays, and _Group on the line above is a String array. None
    ''' has bounds yet, so each needs ReDim or an assignment before use, and a ReDim without
    ''' Preserve clears any elements already stored.
    ''' </summary>
    Dim _NGroup() As Integer, _SGroup() As Integer
    Public rpt_Name As String
    ''' <summary>
    ''' The trailing underscore keeps the name distinct from the reserved word Case, which could
    ''' otherwise be used as a name only inside brackets.
    ''' </summary>
    Public Case_ As Integer
    Private TmpAge As String

    ''' <summary>
    ''' ds_ is Public, so any code holding a reference to this form can read it or replace the data
    ''' set it holds.
    ''' </summary>
    Public ds_ As DataSet
    Public ck() As Boolean
    ''' <summary>
    ''' S_W is a two-dimensional String array with no bounds yet, so it must be sized with ReDim,
    ''' for example ReDim S_W(2, 3) for 3 by 4 elements, before any element is touched. _TorE on the
    ''' same line is a plain String.
    ''' </summary>
    Private S_W(,) As String, _TorE As String
    Dim GroupOrderby() As String
    Dim TYY As String, TPP As String, TMM As String, TMM2 As String
    Private daConfigReportPR As Mydata, dsConfigReportPR As DataSet, drConfigReportPR As DataRow
    Private daConfigReportPR_M As Mydata, dsConfigReportPR_M As DataSet
    Private PaperSize As String
    Private NColumn As Integer
    Private ReportNameT As String, ReportNameE As String, ReportType As String
    ''' <summary>
    ''' dtPayment is declared apart from dsPayment, so holding it here does not place it in that
    ''' data set. A DataTable can belong to only one DataSet at a time, and adding one that already
    ''' sits in another set throws ArgumentException.
    ''' </summary>
    Dim dtPayment As DataTable, daPayment As Mydata, dsPayment As DataSet, drPayment As DataRow
    Private WhYMPPayment As String
    Private WhYMPTimeSheet As String
    Private ds_Table2 As DataSet, da_Table2 As Mydata
    Dim fr1 As FrmReportView
    Dim NameSP1 As String, NameSP2 As String, NameSP3 As String, Wh As String
    Public TmpWhReport As String
    ''' <summary>
    ''' VB identifiers ignore case, so NAmeOT3 and NameOT3 name the same field and can be written
    ''' either way.
    ''' </summary>
    Dim NameOT1 As String, NameOT2 As String, NAmeOT3 As String, NameOT4 As String, NameOT5 As String
    Public CkIncome As String, Y As String, M As String, P As String
    Public IncomeName As String
    Private CkGroup As String
    Private ColPayment() As String, TmpCompanyName As String, FC1 As String, FC2 As String
    Dim f As Func(Of String, Object)
    Private showdate As Boolean
    Public ckcombo As Boolean
    Public ckNoweb As Boolean
    Public sqlwhere As String
    ''' <summary>
    ''' ckCash is an Integer, while the six ckB fields after it and the two on the next line are
    ''' Strings. Numeric work with those eight needs a conversion, and comparisons between them
    ''' follow Option Compare Text.
    ''' </summary>
    Private ckCash As Integer, ckB1000 As String, ckB500 As String, ckB100 As String, ckB50 As String, ckB20 As String, ckB10 As String
    Private ckB5 As String, ckB1 As String
    Private IncomeAutosaving As String, IncomeAutosavingcom As String, IncomeAutofee As String
    Private daBranchPF As Mydata, dsBranchPF As DataSet
    Public acc2 As Boolean
    Public Oth As Boolean
    Public chkvan As String
    ''' <summary>
    ''' ckLoad is a Boolean on a line otherwise made of Strings, so it starts False while
    ''' TmpkeyIncome and TmpkeyDeduct start as Nothing.
    ''' </summary>
    Private TmpkeyIncome As String, TmpkeyDeduct As String, ckLoad As Boolean
    Private dsI As DataSet
    Dim Previod As String

    ''' <summary>
    ''' Date_Tax through Date_De2 are DateTime structures, so they never hold Nothing. An unassigned
    ''' one equals the default DateTime value, and in VB writing = Nothing against it compares with
    ''' that default.
    ''' </summary>
    Public Date_Tax As DateTime
    Public Date_SSF As DateTime
    Public Date_PF As DateTime
    Public Date_De1 As DateTime
    Public Date_De2 As DateTime
    Public EvaP_Year As String
    Public EvaP_Month As String
    Public EvaP_Excel As String
    Public mit As Integer

    Dim daRe As Mydata
    Dim chkNameRPT As String, innital As String, c As Func(Of String, Object)
    Dim f2 As Func(Of String, Object)
    Private daWrite As Mydata, dsWrite As DataSet
    ''' <summary>
    ''' PgBar is a Long array declared without bounds, so it stays Nothing until a ReDim or an
    ''' assignment gives it elements.
    ''' </summary>
    Dim i As Integer, PgBar() As Long, Cnt As Integer, Row As Integer, RowExcel As Integer, Col As Integer, cnt2 As Integer, k As Integer, aa As String

    Dim captionName As String
    ''' <summary>
    ''' Both hash tables are created with the form, so entries can be added without a Nothing check.
    ''' Hashtable matches keys with Equals and GetHashCode, not with VB comparison operators, so
    ''' string keys stay case-sensitive despite Option Compare Text: "A" and "a" are two different
    ''' keys.
    ''' </summary>
    Dim captionListT As New Hashtable
    Dim captionListE As New Hashtable
    ''' <summary>
    ''' Only IncomeList and incomenot are created with New on this line. weeks stays Nothing until
    ''' assigned, and count_ starts at 0.
    ''' </summary>
    Dim IncomeList As New Hashtable, weeks As Hashtable, incomenot As New Hashtable, count_ As Integer
    ''' <summary>
    ''' ItemList here and nametyetmp on the next line are declared without New, so unlike the hash
    ''' tables above they are Nothing until something assigns them.
    ''' </summary>
    Dim ItemList As ArrayList
    Dim nametyetmp As Hashtable
    Dim countnametyetmp_ As Integer, nname As Object, DText As String
    Private TmpYMP As String, TmpYmpN As String
    ''' <summary>
    ''' sumCostSec1 to sumCostSec39 are thirty-nine separate Double fields, each 0 when the form is
    ''' created. They keep their values between event handlers, so a total built during one run
    ''' still holds that value when a later run starts unless it is set back to zero.
    ''' </summary>
    Private sumCostSec1 As Double, sumCostSec2 As Double, sumCostSec3 As Double, sumCostSec4 As Double, sumCostSec5 As Double
    Private sumCostSec6 As Double, sumCostSec7 As Double, sumCostSec8 As Double, sumCostSec9 As Double, sumCostSec10 As Double
    Private sumCostSec11 As Double, sumCostSec12 As Double, sumCostSec13 As Double, sumCostSec14 As Double, sumCostSec15 As Double
    Private sumCostSec16 As Double, sumCostSec17 As Double, sumCostSec18 As Double, sumCostSec19 As Double, sumCostSec20 As Double
    Private sumCostSec21 As Double, sumCostSec22 As Double, sumCostSec23 As Double, sumCostSec24 As Double, sumCostSec25 As Double
    Private sumCostSec26 As Double, sumCostSec27 As Double, sumCostSec28 As Double, sumCostSec29 As Double, sumCostSec30 As Double
    Private sumCostSec31 As Double, sumCostSec32 As Double, sumCostSec33 As Double, sumCostSec34 As Double, sumCostSec35 As Double
    Private sumCostSec36 As Double, sumCostSec37 As Double, sumCostSec38 As Double, sumCostSec39 As Double

    ''' <summary>
    ''' sumDiv1 to sumDiv39 follow the same pattern. With no array behind them, each field has to be
    ''' named in code and a loop index cannot pick one.
    ''' </summary>
    Private sumDiv1 As Double, sumDiv2 As Double, sumDiv3 As Double, sumDiv4 As Double, sumDiv5 As Double
    Private sumDiv6 As Double, sumDiv7 As Double, sumDiv8 As Double, sumDiv9 As Double, sumDiv10 As Double
    Private sumDiv11 As Double, sumDiv12 As Double, sumDiv13 As Double, sumDiv14 As Double, sumDiv15 As Double
    Private sumDiv16 As Double, sumDiv17 As Double, sumDiv18 As Double, sumDiv19 As Double, sumDiv20 As Double
    Private sumDiv21 As Double, sumDiv22 As Double, sumDiv23 As Double, sumDiv24 As Double, sumDiv25 As Double
    Private sumDiv26 As Double, sumDiv27 As Double, sumDiv28 As Double, sumDiv29 As Double, sumDiv30 As Double
    Private sumDiv31 As Double, sumDiv32 As Double, sumDiv33 As Double, sumDiv34 As Double, sumDiv35 As Double
    Private sumDiv36 As Double, sumDiv37 As Double, sumDiv38 As Double, sumDiv39 As Double

    ''' <summary>
    ''' Adding Doubles is binary floating point, so a sum such as 0.1 + 0.2 gives
    ''' 0.30000000000000004 rather than exactly 0.3. Displayed totals in these fields depend on the
    ''' rounding applied when they are shown.
    ''' </summary>
    Private sumCode1 As Double, sumCode2 As Double, sumCode3 As Double, sumCode4 As Double, sumCode5 As Double
    Private sumCode6 As Double, sumCode7 As Double, sumCode8 As Double, sumCode9 As Double, sumCode10 As Double
    Private sumCode11 As Double, sumCode12 As Double, sumCode13 As Double, sumCode14 As Double, sumCode15 As Double
    Private sumCode16 As Double, sumCode17 As Double, sumCode18 As Double, sumCode19 As Double, sumCode20 As Double
    Private sumCode21 As Double, sumCode22 As Double, sumCode23 As Double, sumCode24 As Double, sumCode25 As Double
    Private sumCode26 As Double, sumCode27 As Double, sumCode28 As Double, sumCode29 As Double, sumCode30 As Double
    Private sumCode31 As Double, sumCode32 As Double, sumCode33 As Double, sumCode34 As Double, sumCode35 As Double
    Private sumCode36 As Double, sumCode37 As Double, sumCode38 As Double, sumCode39 As Double

    ''' <summary>
    ''' sumTotal1 to sumTotal39 complete four families of thirty-nine Doubles each, 156 fields in
    ''' all. Every field is independent, so changing one family updates none of the others.
    ''' </summary>
    Private sumTotal1 As Double, sumTotal2 As Double, sumTotal3 As Double, sumTotal4 As Double, sumTotal5 As Double
    Private sumTotal6 As Double, sumTotal7 As Double, sumTotal8 As Double, sumTotal9 As Double, sumTotal10 As Double
    Private sumTotal11 As Double, sumTotal12 As Double, sumTotal13 As Double, sumTotal14 As Double, sumTotal15 As Double
    Private sumTotal16 As Double, sumTotal17 As Double, sumTotal18 As Double, sumTotal19 As Double, sumTotal20 As Double
    Private sumTotal21 As Double, sumTotal22 As Double, sumTotal23 As Double, sumTotal24 As Double, sumTotal25 As Double
    Private sumTotal26 As Double, sumTotal27 As Double, sumTotal28 As Double, sumTotal29 As Double, sumTotal30 As Double
    Private sumTotal31 As Double, sumTotal32 As Double, sumTotal33 As Double, sumTotal34 As Double, sumTotal35 As Double
    Private sumTotal36 As Double, sumTotal37 As Double, sumTotal38 As Double, sumTotal39 As Double

    ''' <summary>
    ''' tmpincomeAuto_1 to tmpincomeAuto_40 are forty String fields, one more than each numbered
    ''' Double family above, and each starts as Nothing.
    ''' </summary>
    Private tmpincomeAuto_1 As String, tmpincomeAuto_2 As String, tmpincomeAuto_3 As String, tmpincomeAuto_4 As String, tmpincomeAuto_5 As String
    Private tmpincomeAuto_6 As String, tmpincomeAuto_7 As String, tmpincomeAuto_8 As String, tmpincomeAuto_9 As String, tmpincomeAuto_10 As String
    Private tmpincomeAuto_11 As String, tmpincomeAuto_12 As String, tmpincomeAuto_13 As String, tmpincomeAuto_14 As String, tmpincomeAuto_15 As String
    Private tmpincomeAuto_16 As String, tmpincomeAuto_17 As String, tmpincomeAuto_18 As String, tmpincomeAuto_19 As String, tmpincomeAuto_20 As String
    Private tmpincomeAuto_21 As String, tmpincomeAuto_22 As String, tmpincomeAuto_23 As String, tmpincomeAuto_24 As String, tmpincomeAuto_25 As String
    Private tmpincomeAuto_26 As String, tmpincomeAuto_27 As String, tmpincomeAuto_28 As String, tmpincomeAuto_29 As String, tmpincomeAuto_30 As String
    Private tmpincomeAuto_31 As String, tmpincomeAuto_32 As String, tmpincomeAuto_33 As String, tmpincomeAuto_34 As String, tmpincomeAuto_35 As String
    Private tmpincomeAuto_36 As String, tmpincomeAuto_37 As String, tmpincomeAuto_38 As String, tmpincomeAuto_39 As String, tmpincomeAuto_40 As String
    ''' <summary>
    ''' HColF1 to HColF40 are another forty separate String fields. Reaching one from a computed
    ''' number takes code such as a Select Case or reflection, not an index.
    ''' </summary>
    Private HColF1 As String, HColF2 As String, HColF3 As String, HColF4 As String, HColF5 As String
    Private HColF6 As String, HColF7 As String, HColF8 As String, HColF9 As String, HColF10 As String
    Private HColF11 As String, HColF12 As String, HColF13 As String, HColF14 As String, HColF15 As String
    Private HColF16 As String, HColF17 As String, HColF18 As String, HColF19 As String, HColF20 As String
    Private HColF21 As String, HColF22 As String, HColF23 As String, HColF24 As String, HColF25 As String
    Private HColF26 As String, HColF27 As String, HColF28 As String, HColF29 As String, HColF30 As String
    Private HColF31 As String, HColF32 As String, HColF33 As String, HColF34 As String, HColF35 As String
    Private HColF36 As String, HColF37 As String, HColF38 As String, HColF39 As String, HColF40 As String
    ''' <summary>
    ''' IsError is Public and starts False, so any code holding the form object can read it or set
    ''' it.
    ''' </summary>
    Public IsError As Boolean
    Private W1 As System.IO.StreamWriter
    Private ds_wp As DataSet, da_wp As Mydata
    Private da1 As Mydata, ds1 As DataSet
    Dim daName2 As Mydata, dsName2 As DataSet
    Dim sql1 As String, sql2 As String, chkRPT_Code As String
    ''' <summary>
    ''' txtCompany and txtMonth are Strings, not TextBox controls, so they have no Text property and
    ''' no events.
    ''' </summary>
    Dim txtCompany As String, txtMonth As String
    Dim txtRPT_PathAttach As String
    Dim txtRPT_Code As String
    Dim SPath As String, txtRPT_Spath As String
    ''' <summary>
    ''' txtRPT_ID and txtNum are Integers that start at 0 despite their prefix, and chkY is a
    ''' String, not a CheckBox.
    ''' </summary>
    Dim txtRPT_ID As Integer, txtNum As Integer, chkY As String
End Class
