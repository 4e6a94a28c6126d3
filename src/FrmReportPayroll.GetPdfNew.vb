' Builds one of two Crystal Reports payroll reports from the form's filter controls, exports it to
' PDF, encrypts it with iTextSharp and uploads it over FTP. GetPDF_New picks the .rpt file and
' fills its formula fields and table queries according to rpt_Name. It then runs a shared tail
' that creates the company and report-code folders, exports, encrypts and uploads under a
' GUID-based name, and on success calls SaveTMP_PayrollWorkplaze. GetConfigReport copies the
' chosen configuration row into form-level fields, so it has to run after drConfigReportPR is
' loaded and before the report title is built. The thread culture is switched so dates format in
' the report's language, and it is restored at the end. Option Compare Text makes the = and <>
' comparisons and Select Case labels in this file case-insensitive, so a Lang of e matches E.
Option Compare Text

Imports System.tExt
Imports System.data
Imports System.data.OleDb
Imports System.io
Imports System.Net
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices
Imports System.Security.Principal

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region " Method Connect PDFSever"


    ''' <summary>
    ''' Runs the whole export for the report named by rpt_Name; only the two Case labels load a
    ''' report, and both end in the same upload section. Nothing is returned: the outcome is the
    ''' uploaded file, the SPath field and whatever SaveTMP_PayrollWorkplaze records, or a message
    ''' box when something fails.
    ''' </summary>
    Sub GetPDF_New()
        Dim rp As New ReportClass
        ' Captured before either case can switch cultures, so the last line can put the thread
        ' back exactly as the caller had it, whichever branch ran.
        Dim CultureOrig As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim SelectionFm As String
        Dim strSQLChk As String
        Dim ZoomMax As Integer
        Dim MccM1, MccY1 As String
        Dim TitleText, MSG2 As String
        Dim Order As String
        Dim FromT As String
        Dim Where As String
        Dim r, r1, r2 As Integer
        Dim MonthName As String
        Dim CultureInfo As String
        Dim CultureInfoBack As String
        Dim MonthName2 As String
        Dim ReportNo As String
        Dim ReportISO As String
        Dim ReportName As String
        ' An rpt_Name matching neither label falls to the empty Case Else, which leaves rp with no
        ' report loaded when the shared upload section below runs.
        Select Case rpt_Name
            Case "รายงานกองทุนสำรองเลี้ยงชีพ"
                ' The report file is read from the ReportPayroll folder beside the executable;
                ' every formula field name set below has to exist in ProvidentF.rpt.
                rp.Load(Application.StartupPath & "\ReportPayroll\ProvidentF.rpt")
                rp.Refresh()
                CultureInfoBack = Globalization.CultureInfo.CurrentCulture.Name
                ' th-TH formats years on the Thai Buddhist calendar, 543 above the Gregorian year,
                ' with Thai month abbreviations. Switching to en-US keeps every dd/MMM/yyyy below
                ' in Gregorian years with English month names. Any other culture is left as it is.
                If CultureInfoBack = "th-TH" Then
                    Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                End If
                ' chkPersonOut adds the text of mccBankName to the title, and rdoTorE picks the
                ' Thai title built from Report_Name or the fixed English one, giving four title
                ' forms in all.
                If chkPersonOut.Checked = True Then
                    If rdoTorE.Checked = True Then
                        TitleText = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ & " (" & mccBankName.Text & ")" & "  วันที่คิดกองทุน " & Format(calenPayDate.Value.Date, "dd/MMM/yyyy")
                    Else
                        TitleText = "Provident Fund Contribution Report " & " (" & mccBankName.Text & ")" & "  Dated as of " & Format(calenPayDate.Value.Date, "dd/MMM/yyyy")
                    End If

                Else
                    If rdoTorE.Checked = True Then
                        TitleText = "" & Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ & " ( วันที่คิดกองทุน " & Format(calenPayDate.Value.Date, "dd/MMM/yyyy") & " ) "
                    Else
                        TitleText = "Provident Fund Contribution Report " & "( Dated as of " & Format(calenPayDate.Value.Date, "dd/MMM/yyyy") & " ) "
                    End If
                End If
                ' RadioButton2 selects the English company name; otherwise TmpCompanyName is used.
                ' Both pass through FormulaText and are wrapped in single quotes so Crystal reads
                ' them as string literals.
                If RadioButton2.Checked = True Then
                    rp.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameE) & "'"
                Else
                    rp.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(TmpCompanyName) & "'"
                End If

                rp.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & TitleText & "'"
                ' Prepending '' & makes this Crystal formula a string concatenation with the
                ' formula text in _Group(1), while the _SGroup and _NGroup entries are passed in
                ' as raw formula text. The second case sets the same six fields again.
                rp.DataDefinition.FormulaFields("_Group1").Text = "'' & " & _Group(1) & ""
                rp.DataDefinition.FormulaFields("_SGroup2").Text = "" & _SGroup(2) & ""
                rp.DataDefinition.FormulaFields("_SGroup3").Text = "" & _SGroup(3) & ""
                rp.DataDefinition.FormulaFields("_NGroup1").Text = "" & _NGroup(1) & ""
                rp.DataDefinition.FormulaFields("_NGroup2").Text = "" & _NGroup(2) & ""
                rp.DataDefinition.FormulaFields("_NGroup3").Text = "" & _NGroup(3) & ""
                ' rdbTaxX and chkNoSal become 'Y' or 'N' flags for the report. CkSalry is
                ' inverted: a checked chkNoSal sends 'N'.
                If rdbTaxX.Checked = True Then
                    rp.DataDefinition.FormulaFields("NoDetail").Text = "'Y'"
                Else
                    rp.DataDefinition.FormulaFields("NoDetail").Text = "'N'"
                End If
                If chkNoSal.Checked = True Then
                    rp.DataDefinition.FormulaFields("CkSalry").Text = "'N'"
                Else
                    rp.DataDefinition.FormulaFields("CkSalry").Text = "'Y'"
                End If
                ' Crystal date literals use # delimiters. Because the culture was moved off th-TH
                ' above, the month abbreviation here is English and the year Gregorian.
                rp.DataDefinition.FormulaFields("CurDate").Text = "#" & Format(calenPayDate.Value.Date, "dd/MMM/yyyy") & "#"

                If mccBankName.Text <> "" Then
                    Where = " and PRT_DataPay.BranchPFID  = '" & Replace(mccBankName.Text, "'", "''") & "' "
                Else
                    Where = " "
                End If
                SelectionFm = _Wh()
                If chkold.Checked = True Then
                    rp.DataDefinition.FormulaFields("IDCard").Text = "'Y'"
                Else
                    rp.DataDefinition.FormulaFields("IDCard").Text = "'N'"
                End If

                ' Report and ISO numbers are looked up by the same rpt_Name that chose this case,
                ' and are sent to TigerNo and ISONo as quoted strings.
                ReportNo = FindReportNo(rpt_Name)
                ReportISO = FindReportISO(rpt_Name)
                rp.DataDefinition.FormulaFields("TigerNo").Text = "'" & ReportNo & "'"
                rp.DataDefinition.FormulaFields("ISONo").Text = "'" & ReportISO & "'"
                Order = " PNT_Person INNER JOIN PNM_Cmb1 ON  PNT_Person.Cmb1ID =  PNM_Cmb1.Cmb1ID INNER JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID INNER JOIN  PNM_Cmb3 ON  PNT_Person.Cmb3ID =  PNM_Cmb3.Cmb3ID INNER JOIN PNM_Cmb4 ON  PNT_Person.Cmb4ID =  PNM_Cmb4.Cmb4ID INNER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID =  PNM_Cmb5.Cmb5ID INNER JOIN  PNM_Cmb6 ON  PNT_Person.cmb6ID =  PNM_Cmb6.cmb6ID INNER JOIN PNM_Initial ON  PNT_Person.InitialID = PNM_Initial.InitialID "
                ' The Lang formula receives _TorE, not the form's Lang value.
                rp.DataDefinition.FormulaFields("Lang").Text = "'" & _TorE & "'"
                Dim PeriodShow(2) As Integer
                PeriodShow(1) = ccmYear.Value.Year + mccMonth.Value + Val(ccmPeriod.Text)
                ' _Master_Table gets the lookup tables as one comma-separated list, while each
                ' _Table call below pairs a single table with its own SELECT text. PRT_DataPay,
                ' PNT_Person, COM_Company and PRT_Payment are the tables filtered by the form.
                rp._Master_Table("PNM_Cmb1,PNM_Cmb2,PNM_Cmb3,PNM_Cmb4,PNM_Cmb5,PNM_Cmb6,PNM_Initial,Pnm_Emptype,PRM_BankName,PRM_BranchBank,PNM_EmpType,PNM_Position,PRM_PayType,PR_ConfigProvidentFund,PRM_CostCenter")
                If mccBankName.Text <> "" Then
                    ' Single quotes in the chosen branch are doubled before going into the SQL
                    ' literal, so A'B becomes A''B. With no branch chosen, every PRT_DataPay row
                    ' with ChkPF = 1 is used.
                    strSQLChk = "SELECT  *  FROM PRT_DataPay LEFT OUTER JOIN        PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID  where  PRT_DataPay.ChkPF = 1 and PRT_DataPay.BranchPFID='" & Replace(mccBankName.Text, "'", "''") & "' "
                    rp._Table("PRT_DataPay", strSQLChk)
                Else
                    strSQLChk = "SELECT  *  FROM PRT_DataPay where  PRT_DataPay.ChkPF = 1"
                    rp._Table("PRT_DataPay", strSQLChk)
                End If

                ' Only persons of the current CompanyID whose ResignStatus is 1 are supplied.
                strSQLChk = "SELECT *,PNT_Person.salary, PNT_Person.PFID, PNT_Person.IdentityID, PNT_Person.PassDate ,PNT_Person.StartDate,PNT_Person.BirthDate, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PersonID  FROM PNT_Person where companyid = " & CompanyID & " and ResignStatus = 1   "
                rp._Table("PNT_Person", strSQLChk)
                strSQLChk = "SELECT top 10 *  FROM COM_Company where  COM_Company.ID_Company = " & CompanyID & ""
                rp._Table("COM_Company", strSQLChk)
                ' Payments are narrowed to the form's period, month and year, all compared as
                ' text. Period and month are trimmed and left-padded with 0 to two characters, so
                ' 3 becomes 03, and the year is the four-digit year of ccmYear. Only rows whose
                ' incomeauto is E8 or A22 and whose NoTawi50 is 0 or null are kept, and their
                ' person and DataPay rows must pass the same company, ResignStatus and ChkPF
                ' filters.
                strSQLChk = "SELECT  *  FROM         PRT_Payment INNER JOIN PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID " & _
                            "where    PRT_Payment.PayPeriod='" & Trim(Replace(ccmPeriod.Text, "'", "''")).PadLeft(2, "0") & "' and (prt_payment.incomeauto = 'E8'  or prt_payment.incomeauto = 'A22' ) and (prt_payment.NoTawi50 = 0 or prt_payment.NoTawi50 is null )" & _
                            " and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PNT_Person.companyid = " & CompanyID & " and PNT_Person.ResignStatus = 1      and (PRT_DataPay.ChkPF = 1) "
                rp._Table("PRT_Payment", strSQLChk)

            Case "รายงานการจ่ายเงินเดือนสร้างเอง"
                ' This is a user-defined layout whose columns and headings come from one
                ' PRT_ConfigPayrollReport row, chosen by MccConfigReport.
                dsConfigReportPR.Clear()
                sqlstr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
                ' On the first run the named table does not exist yet, so Tables(...) returns
                ' Nothing and Clear throws; the empty Catch lets that first call through.
                Try
                    dsConfigReportPR.Tables("ConfigReportPR").Clear()
                Catch ex As Exception

                End Try
                daConfigReportPR.GetDataset(dsConfigReportPR, sqlstr, "ConfigReportPR")
                ' With no configuration row there is no layout to fill, so the report is disposed
                ' and the method leaves. This happens before any culture change, so nothing needs
                ' restoring. When several rows match, only the first is used.
                If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
                    MsgBox("ตั้งค่ารายงานก่อน")
                    rp.Dispose()
                    Exit Sub
                Else
                    drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
                End If

                ' This call must come after drConfigReportPR is set. It reloads ReportNameT and
                ' ReportNameE from the row, which is why the title built further down does not
                ' keep growing across repeated exports even though it appends to ReportNameT.
                GetConfigReport()
                rp.Load(Application.StartupPath & "\ReportPayroll\PayrollReportA42L.rpt")
                rp.Refresh()
                ' Each of the 40 report columns follows one pattern: FindFC fills the shared FC1
                ' and FC2 fields from the configured field name, and they are copied out before
                ' the next FindFC overwrites them. Config column ColumnRNfield feeds FColR0N and
                ' FCR0N_1 for N up to 9, and FColRN for 10 to 20, so Column113field feeds FCol113
                ' and Column25field feeds FCol205. Any exception silently skips every remaining
                ' assignment in this block, the E variants included.
                Try
                    FindFC(GetFCol1(drConfigReportPR("Column11field") & ""))
                    rp.DataDefinition.FormulaFields("FCol101").Text = FC1
                    rp.DataDefinition.FormulaFields("FC101_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column12field") & ""))
                    rp.DataDefinition.FormulaFields("FCol102").Text = FC1
                    rp.DataDefinition.FormulaFields("FC102_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column13field") & ""))
                    rp.DataDefinition.FormulaFields("FCol103").Text = FC1
                    rp.DataDefinition.FormulaFields("FC103_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column14field") & ""))
                    rp.DataDefinition.FormulaFields("FCol104").Text = FC1
                    rp.DataDefinition.FormulaFields("FC104_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column15field") & ""))
                    rp.DataDefinition.FormulaFields("FCol105").Text = FC1
                    rp.DataDefinition.FormulaFields("FC105_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column16field") & ""))
                    rp.DataDefinition.FormulaFields("FCol106").Text = FC1
                    rp.DataDefinition.FormulaFields("FC106_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column17field") & ""))
                    rp.DataDefinition.FormulaFields("FCol107").Text = FC1
                    rp.DataDefinition.FormulaFields("FC107_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column18field") & ""))
                    rp.DataDefinition.FormulaFields("FCol108").Text = FC1
                    rp.DataDefinition.FormulaFields("FC108_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column19field") & ""))
                    rp.DataDefinition.FormulaFields("FCol109").Text = FC1
                    rp.DataDefinition.FormulaFields("FC109_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column110field") & ""))
                    rp.DataDefinition.FormulaFields("FCol110").Text = FC1
                    rp.DataDefinition.FormulaFields("FC110_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column111field") & ""))
                    rp.DataDefinition.FormulaFields("FCol111").Text = FC1
                    rp.DataDefinition.FormulaFields("FC111_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column112field") & ""))
                    rp.DataDefinition.FormulaFields("FCol112").Text = FC1
                    rp.DataDefinition.FormulaFields("FC112_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column113field") & ""))
                    rp.DataDefinition.FormulaFields("FCol113").Text = FC1
                    rp.DataDefinition.FormulaFields("FC113_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column114field") & ""))
                    rp.DataDefinition.FormulaFields("FCol114").Text = FC1
                    rp.DataDefinition.FormulaFields("FC114_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column115field") & ""))
                    rp.DataDefinition.FormulaFields("FCol115").Text = FC1
                    rp.DataDefinition.FormulaFields("FC115_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column116field") & ""))
                    rp.DataDefinition.FormulaFields("FCol116").Text = FC1
                    rp.DataDefinition.FormulaFields("FC116_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column117field") & ""))
                    rp.DataDefinition.FormulaFields("FCol117").Text = FC1
                    rp.DataDefinition.FormulaFields("FC117_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column118field") & ""))
                    rp.DataDefinition.FormulaFields("FCol118").Text = FC1
                    rp.DataDefinition.FormulaFields("FC118_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column119field") & ""))
                    rp.DataDefinition.FormulaFields("FCol119").Text = FC1
                    rp.DataDefinition.FormulaFields("FC119_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column120field") & ""))
                    rp.DataDefinition.FormulaFields("FCol120").Text = FC1
                    rp.DataDefinition.FormulaFields("FC120_1").Text = FC2

                    ' The second row of columns, Column21field through Column220field, feeds the
                    ' FCol2xx and FC2xx_1 formulas.
                    FindFC(GetFCol1(drConfigReportPR("Column21field") & ""))
                    rp.DataDefinition.FormulaFields("FCol201").Text = FC1
                    rp.DataDefinition.FormulaFields("FC201_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column22field") & ""))
                    rp.DataDefinition.FormulaFields("FCol202").Text = FC1
                    rp.DataDefinition.FormulaFields("FC202_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column23field") & ""))
                    rp.DataDefinition.FormulaFields("FCol203").Text = FC1
                    rp.DataDefinition.FormulaFields("FC203_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column24field") & ""))
                    rp.DataDefinition.FormulaFields("FCol204").Text = FC1
                    rp.DataDefinition.FormulaFields("FC204_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column25field") & ""))
                    rp.DataDefinition.FormulaFields("FCol205").Text = FC1
                    rp.DataDefinition.FormulaFields("FC205_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column26field") & ""))
                    rp.DataDefinition.FormulaFields("FCol206").Text = FC1
                    rp.DataDefinition.FormulaFields("FC206_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column27field") & ""))
                    rp.DataDefinition.FormulaFields("FCol207").Text = FC1
                    rp.DataDefinition.FormulaFields("FC207_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column28field") & ""))
                    rp.DataDefinition.FormulaFields("FCol208").Text = FC1
                    rp.DataDefinition.FormulaFields("FC208_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column29field") & ""))
                    rp.DataDefinition.FormulaFields("FCol209").Text = FC1
                    rp.DataDefinition.FormulaFields("FC209_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column210field") & ""))
                    rp.DataDefinition.FormulaFields("FCol210").Text = FC1
                    rp.DataDefinition.FormulaFields("FC210_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column211field") & ""))
                    rp.DataDefinition.FormulaFields("FCol211").Text = FC1
                    rp.DataDefinition.FormulaFields("FC211_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column212field") & ""))
                    rp.DataDefinition.FormulaFields("FCol212").Text = FC1
                    rp.DataDefinition.FormulaFields("FC212_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column213field") & ""))
                    rp.DataDefinition.FormulaFields("FCol213").Text = FC1
                    rp.DataDefinition.FormulaFields("FC213_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column214field") & ""))
                    rp.DataDefinition.FormulaFields("FCol214").Text = FC1
                    rp.DataDefinition.FormulaFields("FC214_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column215field") & ""))
                    rp.DataDefinition.FormulaFields("FCol215").Text = FC1
                    rp.DataDefinition.FormulaFields("FC215_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column216field") & ""))
                    rp.DataDefinition.FormulaFields("FCol216").Text = FC1
                    rp.DataDefinition.FormulaFields("FC216_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column217field") & ""))
                    rp.DataDefinition.FormulaFields("FCol217").Text = FC1
                    rp.DataDefinition.FormulaFields("FC217_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column218field") & ""))
                    rp.DataDefinition.FormulaFields("FCol218").Text = FC1
                    rp.DataDefinition.FormulaFields("FC218_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column219field") & ""))
                    rp.DataDefinition.FormulaFields("FCol219").Text = FC1
                    rp.DataDefinition.FormulaFields("FC219_1").Text = FC2
                    FindFC(GetFCol1(drConfigReportPR("Column220field") & ""))
                    rp.DataDefinition.FormulaFields("FCol220").Text = FC1
                    rp.DataDefinition.FormulaFields("FC220_1").Text = FC2

                    ' English variants are prefixed with a double quote, Crystal's other
                    ' string-literal delimiter. The closing quote is appended to the row value
                    ' before GetFCol1 receives it. Column order matches the FCol formulas above.
                    rp.DataDefinition.FormulaFields("FCol101E").Text = """" & GetFCol1(drConfigReportPR("Column11fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol102E").Text = """" & GetFCol1(drConfigReportPR("Column12fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol103E").Text = """" & GetFCol1(drConfigReportPR("Column13fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol104E").Text = """" & GetFCol1(drConfigReportPR("Column14fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol105E").Text = """" & GetFCol1(drConfigReportPR("Column15fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol106E").Text = """" & GetFCol1(drConfigReportPR("Column16fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol107E").Text = """" & GetFCol1(drConfigReportPR("Column17fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol108E").Text = """" & GetFCol1(drConfigReportPR("Column18fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol109E").Text = """" & GetFCol1(drConfigReportPR("Column19fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol110E").Text = """" & GetFCol1(drConfigReportPR("Column110fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol111E").Text = """" & GetFCol1(drConfigReportPR("Column111fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol112E").Text = """" & GetFCol1(drConfigReportPR("Column112fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol113E").Text = """" & GetFCol1(drConfigReportPR("Column113fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol114E").Text = """" & GetFCol1(drConfigReportPR("Column114fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol115E").Text = """" & GetFCol1(drConfigReportPR("Column115fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol116E").Text = """" & GetFCol1(drConfigReportPR("Column116fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol117E").Text = """" & GetFCol1(drConfigReportPR("Column117fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol118E").Text = """" & GetFCol1(drConfigReportPR("Column118fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol119E").Text = """" & GetFCol1(drConfigReportPR("Column119fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol120E").Text = """" & GetFCol1(drConfigReportPR("Column120fieldE") & """")

                    rp.DataDefinition.FormulaFields("FCol201E").Text = """" & GetFCol1(drConfigReportPR("Column21fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol202E").Text = """" & GetFCol1(drConfigReportPR("Column22fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol203E").Text = """" & GetFCol1(drConfigReportPR("Column23fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol204E").Text = """" & GetFCol1(drConfigReportPR("Column24fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol205E").Text = """" & GetFCol1(drConfigReportPR("Column25fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol206E").Text = """" & GetFCol1(drConfigReportPR("Column26fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol207E").Text = """" & GetFCol1(drConfigReportPR("Column27fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol208E").Text = """" & GetFCol1(drConfigReportPR("Column28fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol209E").Text = """" & GetFCol1(drConfigReportPR("Column29fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol210E").Text = """" & GetFCol1(drConfigReportPR("Column210fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol211E").Text = """" & GetFCol1(drConfigReportPR("Column211fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol212E").Text = """" & GetFCol1(drConfigReportPR("Column212fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol213E").Text = """" & GetFCol1(drConfigReportPR("Column213fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol214E").Text = """" & GetFCol1(drConfigReportPR("Column214fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol215E").Text = """" & GetFCol1(drConfigReportPR("Column215fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol216E").Text = """" & GetFCol1(drConfigReportPR("Column216fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol217E").Text = """" & GetFCol1(drConfigReportPR("Column217fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol218E").Text = """" & GetFCol1(drConfigReportPR("Column218fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol219E").Text = """" & GetFCol1(drConfigReportPR("Column219fieldE") & """")
                    rp.DataDefinition.FormulaFields("FCol220E").Text = """" & GetFCol1(drConfigReportPR("Column220fieldE") & """")
                Catch ex As Exception

                End Try
                ' Column headings come from the NameE or NameT columns of the same row, chosen by
                ' Lang alone, and are quoted as string literals. A null heading yields ''.
                If Lang = "E" Then
                    rp.DataDefinition.FormulaFields("HCol101").Text = "'" & drConfigReportPR("Column11NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol102").Text = "'" & drConfigReportPR("Column12NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol103").Text = "'" & drConfigReportPR("Column13NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol104").Text = "'" & drConfigReportPR("Column14NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol105").Text = "'" & drConfigReportPR("Column15NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol106").Text = "'" & drConfigReportPR("Column16NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol107").Text = "'" & drConfigReportPR("Column17NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol108").Text = "'" & drConfigReportPR("Column18NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol109").Text = "'" & drConfigReportPR("Column19NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol110").Text = "'" & drConfigReportPR("Column110NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol111").Text = "'" & drConfigReportPR("Column111NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol112").Text = "'" & drConfigReportPR("Column112NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol113").Text = "'" & drConfigReportPR("Column113NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol114").Text = "'" & drConfigReportPR("Column114NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol115").Text = "'" & drConfigReportPR("Column115NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol116").Text = "'" & drConfigReportPR("Column116NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol117").Text = "'" & drConfigReportPR("Column117NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol118").Text = "'" & drConfigReportPR("Column118NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol119").Text = "'" & drConfigReportPR("Column119NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol120").Text = "'" & drConfigReportPR("Column120NameE") & "'"

                    rp.DataDefinition.FormulaFields("HCol201").Text = "'" & drConfigReportPR("Column21NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol202").Text = "'" & drConfigReportPR("Column22NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol203").Text = "'" & drConfigReportPR("Column23NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol204").Text = "'" & drConfigReportPR("Column24NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol205").Text = "'" & drConfigReportPR("Column25NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol206").Text = "'" & drConfigReportPR("Column26NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol207").Text = "'" & drConfigReportPR("Column27NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol208").Text = "'" & drConfigReportPR("Column28NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol209").Text = "'" & drConfigReportPR("Column29NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol210").Text = "'" & drConfigReportPR("Column210NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol211").Text = "'" & drConfigReportPR("Column211NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol212").Text = "'" & drConfigReportPR("Column212NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol213").Text = "'" & drConfigReportPR("Column213NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol214").Text = "'" & drConfigReportPR("Column214NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol215").Text = "'" & drConfigReportPR("Column215NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol216").Text = "'" & drConfigReportPR("Column216NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol217").Text = "'" & drConfigReportPR("Column217NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol218").Text = "'" & drConfigReportPR("Column218NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol219").Text = "'" & drConfigReportPR("Column219NameE") & "'"
                    rp.DataDefinition.FormulaFields("HCol220").Text = "'" & drConfigReportPR("Column220NameE") & "'"

                Else
                    rp.DataDefinition.FormulaFields("HCol101").Text = "'" & drConfigReportPR("Column11NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol102").Text = "'" & drConfigReportPR("Column12NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol103").Text = "'" & drConfigReportPR("Column13NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol104").Text = "'" & drConfigReportPR("Column14NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol105").Text = "'" & drConfigReportPR("Column15NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol106").Text = "'" & drConfigReportPR("Column16NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol107").Text = "'" & drConfigReportPR("Column17NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol108").Text = "'" & drConfigReportPR("Column18NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol109").Text = "'" & drConfigReportPR("Column19NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol110").Text = "'" & drConfigReportPR("Column110NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol111").Text = "'" & drConfigReportPR("Column111NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol112").Text = "'" & drConfigReportPR("Column112NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol113").Text = "'" & drConfigReportPR("Column113NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol114").Text = "'" & drConfigReportPR("Column114NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol115").Text = "'" & drConfigReportPR("Column115NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol116").Text = "'" & drConfigReportPR("Column116NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol117").Text = "'" & drConfigReportPR("Column117NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol118").Text = "'" & drConfigReportPR("Column118NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol119").Text = "'" & drConfigReportPR("Column119NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol120").Text = "'" & drConfigReportPR("Column120NameT") & "'"

                    rp.DataDefinition.FormulaFields("HCol201").Text = "'" & drConfigReportPR("Column21NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol202").Text = "'" & drConfigReportPR("Column22NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol203").Text = "'" & drConfigReportPR("Column23NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol204").Text = "'" & drConfigReportPR("Column24NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol205").Text = "'" & drConfigReportPR("Column25NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol206").Text = "'" & drConfigReportPR("Column26NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol207").Text = "'" & drConfigReportPR("Column27NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol208").Text = "'" & drConfigReportPR("Column28NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol209").Text = "'" & drConfigReportPR("Column29NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol210").Text = "'" & drConfigReportPR("Column210NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol211").Text = "'" & drConfigReportPR("Column211NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol212").Text = "'" & drConfigReportPR("Column212NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol213").Text = "'" & drConfigReportPR("Column213NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol214").Text = "'" & drConfigReportPR("Column214NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol215").Text = "'" & drConfigReportPR("Column215NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol216").Text = "'" & drConfigReportPR("Column216NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol217").Text = "'" & drConfigReportPR("Column217NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol218").Text = "'" & drConfigReportPR("Column218NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol219").Text = "'" & drConfigReportPR("Column219NameT") & "'"
                    rp.DataDefinition.FormulaFields("HCol220").Text = "'" & drConfigReportPR("Column220NameT") & "'"
                End If
                ' Unlike the first case, this switch goes both ways. English output (Lang or _TorE
                ' is E) moves th-TH to en-US, and Thai output moves en-US to th-TH, so Format with
                ' dd/MMM/yyyy below gives either English months with Gregorian years or Thai
                ' months with Buddhist-era years. A thread in any other culture is left unchanged.
                CultureInfo = Globalization.CultureInfo.CurrentCulture.Name()
                If Lang = "E" Or _TorE = "E" Then
                    If CultureInfo = "th-TH" Then
                        Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

                    End If
                Else
                    If CultureInfo = "en-US" Then
                        Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")

                    End If
                End If
                ' A blank MccMonth2 means a single month. Otherwise the title shows mccMonth to
                ' MccMonth2, both in the year of ccmYear, followed by the pay date in the culture
                ' just set.
                If Lang = "E" Or _TorE = "E" Then
                    If Trim(MccMonth2.Text) = "" Then
                        MonthName = " of " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    Else
                        MonthName = " of " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    End If
                Else
                    If Trim(MccMonth2.Text) = "" Then
                        MonthName = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    Else
                        MonthName = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    End If

                End If
                ' rdbSumP replaces the configured name with a fixed summary title. The English
                ' branch also stores into ReportNameT, which from here on holds the title in
                ' whichever language was chosen.
                If Lang = "E" Or _TorE = "E" Then
                    If rdbSumP.Checked = True Then
                        ReportNameT = " Payment Summary  " & MonthName
                    Else
                        ReportNameT = ReportNameE & " " & MonthName
                    End If
                Else
                    If rdbSumP.Checked = True Then
                        ReportNameT = "ใบสำคัญจ่าย " & MonthName
                    Else
                        ReportNameT = ReportNameT & " " & MonthName
                    End If
                End If
                ' The company name follows Lang or _TorE here, not the RadioButton2 choice used by
                ' the first case.
                If Lang = "E" Or _TorE = "E" Then
                    rp.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameE) & "'"
                Else
                    rp.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameT) & "'"
                End If
                ' A date-range suffix is added only when the two period controls show different
                ' text; equal text leaves the title as ReportNameT alone.
                If ccbstartPeriod.Text <> ccbendPeriod.Text Then
                    If Lang = "E" Or _TorE = "E" Then
                        MonthName2 = " from date " & Format(ccbstartPeriod.Value, "dd/MMM/yyyy") & " to " & Format(ccbendPeriod.Value, "dd/MMM/yyyy")
                        rp.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & ReportNameT & MonthName2 & "'"
                    Else
                        MonthName2 = " ประจำงวดวันที่  " & Format(ccbstartPeriod.Value, "dd/MMM/yyyy") & " ถึงวันที่  " & Format(ccbendPeriod.Value, "dd/MMM/yyyy")
                        rp.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & ReportNameT & MonthName2 & "'"
                    End If
                Else
                    rp.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & ReportNameT & "' "
                End If
                rp.DataDefinition.FormulaFields("YMP").Text = "'" & MSG2 & "'"
                ' The three NameSP values pass through FormulaText before being quoted, like the
                ' company name.
                rp.DataDefinition.FormulaFields("HR1").Text = "'" & FormulaText(NameSP1) & "'"
                rp.DataDefinition.FormulaFields("HR2").Text = "'" & FormulaText(NameSP2) & "'"
                rp.DataDefinition.FormulaFields("HR3").Text = "'" & FormulaText(NameSP3) & "'"
                rp.DataDefinition.FormulaFields("Lang").Text = "'" & _TorE & "'"
                ' When chkWork is checked, CKWork gets 'S'; otherwise it gets 'H'.
                If chkWork.Checked = True Then
                    rp.DataDefinition.FormulaFields("CKWork").Text = "'S'"
                Else
                    rp.DataDefinition.FormulaFields("CKWork").Text = "'H'"
                End If
                rp.DataDefinition.FormulaFields("_Group1").Text = "'' & " & _Group(1) & ""
                rp.DataDefinition.FormulaFields("_SGroup2").Text = "" & _SGroup(2) & ""
                rp.DataDefinition.FormulaFields("_SGroup3").Text = "" & _SGroup(3) & ""
                rp.DataDefinition.FormulaFields("_NGroup1").Text = "" & _NGroup(1) & ""
                rp.DataDefinition.FormulaFields("_NGroup2").Text = "" & _NGroup(2) & ""
                rp.DataDefinition.FormulaFields("_NGroup3").Text = "" & _NGroup(3) & ""

                ReportNo = FindReportNo(rpt_Name)
                ReportISO = FindReportISO(rpt_Name)
                rp.DataDefinition.FormulaFields("TigerNo").Text = "'" & ReportNo & "'"
                rp.DataDefinition.FormulaFields("ISONo").Text = "'" & ReportISO & "'"
                rp.DataDefinition.FormulaFields("Lang").Text = "'" & _TorE & "'"
                ' PRT_DataPay, PNT_Person and COM_Company are in the master list for this layout,
                ' so only PR_ConfigIncome and PRT_Payment get their own SELECT text here.
                rp._Master_Table("PRT_DataPay,PRM_PayType,PNM_EmpType,PNT_Person,COM_Company,PNM_Initial,PNM_Position,PRM_BankName,PRM_BranchBank,PRM_CostCenter,PNM_Cmb1,PNM_Cmb2,PNM_Cmb3,PNM_Cmb4,PNM_Cmb5,PNM_Cmb6")
                strSQLChk = "SELECT  *  FROM PR_ConfigIncome where  Id_company = " & CompanyID
                rp._Table("PR_ConfigIncome", strSQLChk)
                ' WhereUser is placed in front of the other conditions and joined with and, so it
                ' must be a complete boolean SQL condition. Period and month use the same
                ' two-character padding as the first case. Unlike that case, no incomeauto,
                ' ResignStatus or ChkPF filter is applied.
                strSQLChk = "SELECT *  FROM         PRT_Payment INNER JOIN PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID  " & _
                            "where    " & WhereUser & " and PRT_Payment.PayPeriod='" & Trim(Replace(ccmPeriod.Text, "'", "''")).PadLeft(2, "0") & "' and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PNT_Person.companyid = " & CompanyID
                rp._Table("PRT_Payment", strSQLChk)
            Case Else

        End Select

        ' This shared tail runs for both cases. The company folder is created first because the
        ' second MakeDirectory names a path inside it. Errors such as the folder already existing
        ' are swallowed, so the upload goes ahead either way.
        Dim C As String = "" & txtRPT_PathAttach & txtCompany
        Dim request As FtpWebRequest
        Try
            request = CType(WebRequest.Create(C), FtpWebRequest)

            request.Proxy = Nothing
            request.Method = WebRequestMethods.Ftp.MakeDirectory
            Dim responseMakeDir As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
            responseMakeDir.Close()

        Catch ex As Exception

        End Try
        ' C now holds the report-code folder and keeps that value; the upload path below is built
        ' from it.
        C = "" & txtRPT_PathAttach & txtCompany & "/" & txtRPT_Code
        Dim request2 As FtpWebRequest
        Try
            request2 = CType(WebRequest.Create(C), FtpWebRequest)
            request2.Proxy = Nothing
            request2.Method = WebRequestMethods.Ftp.MakeDirectory
            Dim responseMakeDir As FtpWebResponse = CType(request2.GetResponse(), FtpWebResponse)
            responseMakeDir.Close()

        Catch ex As Exception

        End Try


        ' Any failure from here on, in export, reading, encryption, naming, upload or
        ' SaveTMP_PayrollWorkplaze, ends in the same FTP error message, and the record is not
        ' written.
        Dim s As System.IO.MemoryStream
        Try
            ' The report is rendered to PDF in memory and read back by iTextSharp so it can be
            ' rewritten, encrypted, into os.
            s = rp.ExportToStream(ExportFormatType.PortableDocFormat)

            Dim reader As New iTextSharp.text.pdf.PdfReader(s)
            Dim os As New System.IO.MemoryStream

            'Create and set the user password here

            Dim userpassword As String = ""
            ' The open password comes from the first TMP_RptWorkplaze row in dsName2. With no row,
            ' or a null RPT_PWS_Open, it stays empty.
            If dsName2.Tables("TMP_RptWorkplaze").Rows.Count <> 0 Then
                If IsDBNull(dsName2.Tables("TMP_RptWorkplaze").Rows(0).Item("RPT_PWS_Open")) = False Then
                    userpassword = dsName2.Tables("TMP_RptWorkplaze").Rows(0).Item("RPT_PWS_Open")
                Else
                    userpassword = ""
                End If

            End If


            ' True selects 128-bit encryption. No owner password is passed, and printing is the
            ' only permission granted.
            iTextSharp.text.pdf.PdfEncryptor.Encrypt(reader, os, True, userpassword, Nothing,
             iTextSharp.text.pdf.PdfWriter.ALLOW_PRINTING)

            Dim FilePath As Byte()
            FilePath = os.ToArray

            Dim FileNamePDF As String
            ' An upper-case GUID keeps each uploaded name unique even when the prefix repeats.
            FileNamePDF = "" & Guid.NewGuid.ToString.ToUpper & ""

            'Save File to Server FTP

            Dim SaveF As String = "" & C & "/" & chkY & txtMonth & Trim(ccmPeriod.Text).PadLeft(2, "0") & "" & lblNum.Text + 1 & "_" & FileNamePDF & ".pdf"
            ' SPath repeats the same folder and file name under txtRPT_Spath instead of
            ' txtRPT_PathAttach, and is set before SaveTMP_PayrollWorkplaze runs.
            SPath = "" & txtRPT_Spath & txtCompany & "/" & txtRPT_Code & "/" & chkY & txtMonth & Trim(ccmPeriod.Text).PadLeft(2, "0") & "" & lblNum.Text + 1 & "_" & FileNamePDF & ".pdf"

            Dim request3 As FtpWebRequest = DirectCast(WebRequest.Create(SaveF), FtpWebRequest)

            request3.Proxy = Nothing
            ' Binary mode keeps the PDF bytes unaltered. UsePassive False uses active-mode FTP,
            ' and KeepAlive False closes the control connection once this request finishes.
            request3.UseBinary = True

            request3.UsePassive = False
            request3.KeepAlive = False
            request3.Method = WebRequestMethods.Ftp.UploadFile

            Using stm_w As Stream = request3.GetRequestStream()
                stm_w.Write(FilePath, 0, FilePath.Length)
                stm_w.Close()
            End Using
            ' GetResponse completes the upload and throws on a failed transfer, so
            ' SaveTMP_PayrollWorkplaze runs only after the server accepts the file.
            request3.GetResponse.Close()
            SaveTMP_PayrollWorkplaze()
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถส่งไฟล์ไปยัง ftp ได้", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' These cleanup lines run whether or not the upload succeeded.
        rp.Close()
        rp.Dispose()
        ' This undoes whichever culture switch either case made.
        Threading.Thread.CurrentThread.CurrentCulture = CultureOrig
    End Sub


#End Region

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollDiff.
    Public Sub GetConfigReport()

        ' Copies five settings from drConfigReportPR into form-level fields. The & "" turns a null
        ' column into an empty string rather than failing. GetPDF_New relies on ReportNameT and
        ' ReportNameE being reset here before it appends the month text.
        PaperSize = drConfigReportPR("PeperType") & ""
        NColumn = drConfigReportPR("nLine") & ""
        ReportNameT = drConfigReportPR("ReportNameT") & ""
        ReportNameE = drConfigReportPR("ReportNameE") & ""
        ReportType = drConfigReportPR("ReportType") & ""
    End Sub
End Class
