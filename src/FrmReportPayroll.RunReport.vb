Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Globalization

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the selected report. It checks the grouping choice, builds the period keys, SQL period
    ''' filters, language and sort order, then sets up cry1 for the chosen report and runs it. The
    ''' thread culture is swapped in places so Format and Year() produce the chosen language.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try


            Dim tAdvance As String
            Dim TmpPeriod As String
            ' Under Option Compare Text this comparison ignores case, but the trailing space must
            ' match exactly. Only that string skips the grouping check. Every other report needs a
            ' grouping row picked, and a blank one stops here before any field is changed.
            If rpt_Name = "รายงานกองทุนสำรองเลี้ยงชีพ RenvenexNew " Then
            Else
                If Trim(mcc_GroupReport.Text) = "" Then
                    MsgBox("เลือกรูปแบบการจัดกลุ่มรายงาน")
                    Exit Sub
                End If
            End If

            fr1._ReportFile = New ReportClass
            ' Saved before Lang is overwritten at 81, 86 and 91, and written back after the Select
            ' completes. Any exit added between here and there leaves Lang changed.
            Dim OldLang As String = Lang
            ' The month is zero-padded to two characters, so 3 becomes "03". The period keys and
            ' SQL filters rely on that width.
            TMM = Trim(mccMonth.Value).PadLeft(2, "0"c)
            ' DateTime.Year is always Gregorian, whatever the thread culture. This keeps the
            ' period keys and SQL filters the same even when a branch later switches to th-TH.
            TYY = ccmYear.Value.Year
            TPP = ccmPeriod.Text
            Dim TmpPeriod1 As String
            ' This period key feeds the YMP formula. It is year only, year+month, or
            ' year+month+period, depending on the checkboxes. For month 3 and period "1", the full
            ' key is the year followed by "031".
            If ChkYearAll.Checked = True Then
                TmpPeriod1 = TYY
            ElseIf chkmonth.Checked = True Then
                TmpPeriod1 = TYY & TMM
            Else
                TmpPeriod1 = TYY & TMM & TPP
            End If

            Dim TMM2 As String
            Dim TYY2 As String
            Dim TPP2 As String
            Dim TmpPeriod2 As String
            TMM2 = Trim(MccMonth2.Value).PadLeft(2, "0"c)
            TYY2 = ccmYear2.Value.Year
            TPP2 = cmbPeriod2.Text
            ' This is built with the same granularity rule as TmpPeriod1, so YMP and YMP2 always
            ' compare like with like. The CkType formula at 1169 follows the same three cases.
            If ChkYearAll.Checked = True Then
                TmpPeriod2 = TYY2
            ElseIf chkmonth.Checked = True Then
                TmpPeriod2 = TYY2 & TMM2
            Else
                TmpPeriod2 = TYY2 & TMM2 & TPP2
            End If

            ' Both period filters are built from the Gregorian values above, with quotes doubled
            ' by SqlText. They are assigned before _Wh() and every GetQuery call below, so either
            ' sees the current period if it reads them.
            WhYMPPayment = " and PRT_Payment.PayPeriod='" & SqlText(TPP) & "' " & _
             " and PRT_Payment.PayMonth='" & SqlText(TMM) & "' " & _
             " and PRT_Payment.PayYear='" & SqlText(TYY) & "'"

            WhYMPTimeSheet = " and PRT_TimeSheet.tsPeriod='" & SqlText(TPP) & "' " & _
                          " and PRT_TimeSheet.TSMonth='" & SqlText(TMM) & "' " & _
                          " and PRT_TimeSheet.TSYear='" & SqlText(TYY) & "'"

            ' Wh is built once per click. Only the customer rewrite at 1343 changes it afterwards.
            Wh = _Wh()

            Dim Detail As Integer
            If ck_Detail.Checked = True Then
                Detail = 1
            Else
                Detail = 2
            End If

            ' _TorE records the user's language choice and is not changed later. Lang is
            ' overwritten and only put back at the end of the Try, from OldLang. TmpCompanyName is
            ' chosen to match the radio button, not the forced Lang at 91.
            If rdoTorE.Checked = True Then
                _TorE = "T"
                TmpLangP = Lang
                Lang = "T"
                TmpCompanyName = CompanyNameT
            Else
                _TorE = "E"
                TmpLangP = Lang
                Lang = "E"
                TmpCompanyName = CompanyNameE
            End If

            ' Lang is forced to Thai for these two reports after _TorE has already been set from
            ' the radio button. From here on, Lang and _TorE can disagree. Branches that test
            ' "Lang = E Or _TorE = E" take the English path if either one says E.
            If rpt_Name = Report_Name.รายงานนำจ่ายค่าคอมมิชชั่น Or rpt_Name = Report_Name.รายงานเงินจ่ายล่วงหน้า Then
                Lang = "T"
            End If

            ' CmbTable is "T" only for the comparison report and the process-structure report. All
            ' others use "C".
            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Then
                CmbTable = "T"
            Else
                CmbTable = "C"
            End If

            ' Each level reads a column from the row currently selected in the grouping dropdown
            ' grid. An empty result means no group at that level, which decides _SGroup below.
            _Group(1) = _getGroupFomulareport(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group1"))
            _Group(2) = _getGroupFomulareport(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group2"))
            _Group(3) = _getGroupFomulareport(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group3"))

            ' _NGroup holds 2 when the matching checkbox is checked, otherwise 1.
            If cknewp1.Checked = True Then
                _NGroup(1) = 2
            Else
                _NGroup(1) = 1
            End If

            If cknewp2.Checked = True Then
                _NGroup(2) = 2
            Else
                _NGroup(2) = 1
            End If

            If cknewp3.Checked = True Then
                _NGroup(3) = 2
            Else
                _NGroup(3) = 1
            End If

            ' _SGroup holds 2 when the level has no group and 1 when it has one. Level 1 is not
            ' set here.
            If _Group(2) = "" Then
                _SGroup(2) = 2
            Else
                _SGroup(2) = 1
            End If

            If _Group(3) = "" Then
                _SGroup(3) = 2
            Else
                _SGroup(3) = 1
            End If

            GroupOrderby(1) = _getGroupOrderby(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group1"))
            GroupOrderby(2) = _getGroupOrderby(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group2"))
            GroupOrderby(3) = _getGroupOrderby(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group3"))

            ' Non-empty sort columns are joined with commas, and PersonCode is always added as the
            ' last key. For example, "X", "" and "Z" give " Order by  X,Z, Pnt_Person.PersonCode".
            ' With no columns, PersonCode alone is used.
            Dim obySum As String = GroupOrderby(1)
            If GroupOrderby(2) <> "" Then obySum &= "," & GroupOrderby(2) & ""
            If GroupOrderby(3) <> "" Then obySum &= "," & GroupOrderby(3) & ""
            obySum = obySum.TrimStart(","c)

            If obySum <> "" Then
                GroupOrderby(1) = " Order by  " & obySum & ", Pnt_Person.PersonCode"
            Else
                GroupOrderby(1) = " Order by   Pnt_Person.PersonCode "
            End If

            Dim ggo As String
            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน Then
                ' This strip depends on the exact shape built above: one leading space, "Order",
                ' one space, "by". Trim shifts the found space back by one, so Mid lands on the
                ' space before "by" and then on the spaces after it. For example, " Order by  X,
                ' Pnt_Person.PersonCode" becomes " by  X, Pnt_Person.PersonCode" and then "  X,
                ' Pnt_Person.PersonCode". Changing the spacing at 143 or 145 breaks the strip.
                ggo = Mid(GroupOrderby(1), InStr(1, Trim(GroupOrderby(1)), " ") + 1, Len(GroupOrderby(1)))
                ggo = Mid(ggo, InStr(1, Trim(ggo), " ") + 1, Len(ggo))
                ' Here the site company is made the first sort key, ahead of the grouping columns
                ' and PersonCode.
                GroupOrderby(1) = " Order by PRT_PaymentSite.CompanyID , " & ggo
            End If

            If rpt_Name = Report_Name.รายงานตรวจสอบการทำงาน Then
                ' This is the same two-step strip as at 150. It keeps only the column list, so the
                ' re-added " Order by  " is not doubled.
                ggo = Mid(GroupOrderby(1), InStr(1, Trim(GroupOrderby(1)), " ") + 1, Len(GroupOrderby(1)))
                ggo = Mid(ggo, InStr(1, Trim(ggo), " ") + 1, Len(ggo))

                GroupOrderby(1) = " Order by  " & ggo
            End If


            cry1.Connect = "dsn=SyrilioSybase;uid=" & TUID & ";pwd=" & TPW

            ' Every branch sets its file name, formulas and query before Action = 1, which is
            ' always its last report step. Formula slot numbers are fixed per .rpt file, so adding
            ' a formula means using a slot that the chosen file expects.
            Select Case rpt_Name
                Case Report_Name.รายงานรายได้รายหักประจำ
                    ReportNameT = Report_Name.รายงานรายได้รายหักประจำ & " (" & MccInDe.Text & " )" & TmpPeriod

                    cry1.Formulas(1) = "TXT_ReportName = '" & ReportNameT & "' "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' With rdbTaxX checked, the "Decuct" file and Detail "H" are used. Otherwise
                    ' the "Deduct" file and Detail "S" are used. The two file names differ by one
                    ' letter, so keep both spellings.
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\IncomeDecuctFix.rpt"
                        cry1.Formulas(20) = "Detail = 'H'  "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\IncomeDeductFix.rpt"
                        cry1.Formulas(20) = "Detail = 'S'  "
                    End If

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานตรวจสอบการทำงาน
                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    ' Format and the VB Year() function both read the thread's CurrentCulture.
                    ' Under th-TH the year comes out in the Buddhist era (Gregorian + 543) and
                    ' month abbreviations are in Thai. The swap only happens when the current
                    ' culture is exactly th-TH or en-US, so any other culture is left as it is.
                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If

                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        If Trim(MccMonth2.Text) = "" Then
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        Else
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        End If
                    End If

                    ' The culture is restored right after the last Format/Year call of this
                    ' branch. Everything built after this is plain concatenation and does not
                    ' depend on culture.
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ReportNameT = Report_Name.รายงานตรวจสอบการทำงาน
                    If Lang = "E" Or _TorE = "E" Then
                        ReportNameT = ReportNameE & " " & TmpPeriod
                    Else
                        ReportNameT = ReportNameT & " " & TmpPeriod
                    End If
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    If Lang = "E" Or _TorE = "E" Then
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    Else
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    End If
                    ' YMP carries the period key from 38. HR1 to HR3 carry NameSP1 to NameSP3
                    ' unchanged.
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\CheckPayrollReportSite2.rpt"
                    _GGroup()
                    If chkWork.Checked = True Then
                        cry1.Formulas(12) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(12) = "CKWork = 'H'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานPlanOT
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTPlanSum.rpt"
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTPlanDetail.rpt"
                    End If

                    ' The overtime plan title is a fixed English text whatever the language.
                    ReportNameT = "Monthly Overtime Budget Comparison "
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    If Lang = "E" Or _TorE = "E" Then
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    Else
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    End If
                    If rdbTaxX.Checked = True Then
                        cry1.Formulas(20) = "Detail = 'H' "
                    Else
                        cry1.Formulas(20) = "Detail = 'S' "
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานสิทธิการเปลี่ยนแปลงอัตราสะสมกองทุนสำรองเลี้ยงชีพ
                    ' The rights-change report always formats its dates under en-US if the thread
                    ' is th-TH. The #...# literals at 275 and 276 therefore carry English month
                    ' abbreviations and a Gregorian year.
                    Dim mCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If mCulDateTime = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If

                    Dim cMText As String
                    cMText = Report_Name.รายงานสิทธิการเปลี่ยนแปลงอัตราสะสมกองทุนสำรองเลี้ยงชีพ

                    cry1.Formulas(1) = "TXT_ReportName = '" & cMText & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "NoDetail = 'N' "
                    If chkNoSal.Checked = True Then
                        cry1.Formulas(21) = "CkSalry = 'N' "
                    Else
                        cry1.Formulas(21) = "CkSalry = 'Y' "
                    End If
                    cry1.Formulas(30) = "CurDate = #" & Format(clcSDate.Value.Date, "dd/MMM/yyyy") & "# "
                    cry1.Formulas(31) = "ToDate = #" & Format(clcEDate.Value.Date, "dd/MMM/yyyy") & "# "
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentSelmedorRequest.rpt "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                    ' The culture is restored only after Action = 1, so the report run happens
                    ' with the switched culture still in place.
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(mCulDateTime)


                Case Report_Name.รายงานนำจ่ายค่าคอมมิชชั่น, Report_Name.รายงานเงินจ่ายล่วงหน้า
                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    ' The culture is switched to th-TH no matter which language is picked,
                    ' matching Lang being forced to "T" at 91. ChangeMonthNameL still gets _TorE,
                    ' so the month name follows the radio button.
                    If TMPTHCulDateTime = "en-US" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                    End If

                    If Trim(MccMonth2.Text) = "" Then
                        tAdvance = " เดือน " & ChangeMonthNameL(mccMonth.Value, _TorE) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    Else
                        tAdvance = " เดือน " & ChangeMonthNameL(mccMonth.Value, _TorE) & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    End If


                    ' Concatenating a Date uses the current culture's short date pattern. These
                    ' two slots are set before the restore at 303, so they follow the th-TH
                    ' culture chosen above.
                    cry1.Formulas(30) = "FDate = '" & clcSDate.Value.Date & "'"
                    cry1.Formulas(31) = "TDate = '" & clcEDate.Value.Date & "'"

                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)

                    If rpt_Name = Report_Name.รายงานเงินจ่ายล่วงหน้า Then
                        If Lang = "E" Or _TorE = "E" Then
                            ReportNameT = Report_Name.รายงานเงินจ่ายล่วงหน้า & " " & tAdvance
                        Else
                            ReportNameT = Report_Name.รายงานเงินจ่ายล่วงหน้า & " " & tAdvance
                        End If
                    Else
                        If Lang = "E" Or _TorE = "E" Then
                            ReportNameT = Report_Name.รายงานนำจ่ายค่าคอมมิชชั่น & " " & tAdvance
                        Else
                            ReportNameT = Report_Name.รายงานนำจ่ายค่าคอมมิชชั่น & " " & tAdvance
                        End If
                    End If

                    cry1.Formulas(1) = "TXT_ReportName = '" & ReportNameT & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    If rpt_Name = Report_Name.รายงานเงินจ่ายล่วงหน้า Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\WELVELIAAdvance.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\WELVELIACommission.rpt "
                    End If
                    ' In this branch the Detail flag follows the language radio button, not the
                    ' tax radio used by other reports.
                    If rdoTorE.Checked = True Then
                        cry1.Formulas(22) = "Detail = 'H' "
                    Else
                        cry1.Formulas(22) = "Detail = 'S' "
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานสรุปค่าจ้างและค่าล่วงเวลา
                    ' The title is built under en-US when the thread was th-TH. "MMMM , yyyy"
                    ' gives the full English month name, a comma, and the Gregorian year.
                    Dim mCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If mCulDateTime = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If


                    Dim mText0 As String
                    mText0 = "Wage and OT AS OF " & Format(Me.calenPayDate.Value, "MMMM , yyyy")

                    cry1.Formulas(1) = "TXT_ReportName = '" & mText0 & "'"
                    ' This report always uses the English company name, whatever language is
                    ' selected.
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\SumPayrollReportG.rpt "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(mCulDateTime)

                Case Report_Name.รายงานสรุปการจ่ายเงินเดือน
                    Dim strDate As String = HeadDate("N")
                    Dim mText As String
                    mText = Report_Name.รายงานสรุปการจ่ายเงินเดือน & " (" & MccInDe.Text & " )" & strDate

                    cry1.Formulas(1) = "TXT_ReportName = '" & mText & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\SumPayrollReport.rpt "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    gexLoanDetail.MoveFirst()
                    ' The grid rows become one header line: Column1 text, two spaces, Column4
                    ' text, five spaces, for each row. Rows ("A","10") and ("B","20") give "A  10
                    ' B  20     ". An empty grid leaves just the period text.
                    Dim row_LoanDetail As Janus.Windows.GridEX.GridEXRow() = gexLoanDetail.GetRows
                    Dim _IncomeHeader As String = ""
                    For Each _Row As Janus.Windows.GridEX.GridEXRow In row_LoanDetail
                        _IncomeHeader = _IncomeHeader & _Row.Cells("Column1").Text & "  "
                        _IncomeHeader = _IncomeHeader & _Row.Cells("Column4").Text & "     "

                    Next

                    mText = " งวด  " & txtHeadReport.Text & "  " & _IncomeHeader
                    cry1.Formulas(3) = "HCond = '" & mText & "'"
                    cry1.Action = 1

                Case Report_Name.รายงานรายได้รายหักแต่ละรายการ
                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        If Trim(MccMonth2.Text) = "" Then
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        Else
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        End If
                    End If

                    ReportNameT = Report_Name.รายงานรายได้รายหักแต่ละรายการ & " (" & MccInDe.Text & " )" & TmpPeriod
                    cry1.Formulas(1) = "TXT_ReportName = '" & ReportNameT & "' "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"

                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\IncomeDeductEach.rpt "
                        cry1.Formulas(20) = "Detail = 'H'  "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\IncomeDeductEach.rpt"
                        cry1.Formulas(20) = "Detail = 'S'  "
                    End If

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานประวัติการปรับรายได้รายหักประจำ
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\HistoryAllwance.rpt"
                    ReportNameT = Report_Name.รายงานประวัติการปรับรายได้รายหักประจำ
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    If Lang = "E" Or _TorE = "E" Then
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    Else
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานจำนวนวันขาดลามาสายออกก่อน
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ALLBReport.rpt "
                    ReportNameT = Report_Name.รายงานจำนวนวันขาดลามาสายออกก่อน
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    If Lang = "E" Or _TorE = "E" Then
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    Else
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานจำนวนชั่วโมงโอที
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTReport.rpt "
                    ReportNameT = Report_Name.รายงานจำนวนชั่วโมงโอที
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    If Lang = "E" Or _TorE = "E" Then
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    Else
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    _GGroup()
                    cry1.Action = 1

                ' GetCol1 and GetHCol run before any formula is set. The file name comes from
                ' GetFileReportProject, not from a fixed path.
                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite
                    GetCol1()
                    GetHCol()

                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If

                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        If Trim(MccMonth2.Text) = "" Then
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        Else
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        End If
                    End If


                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    If Lang = "E" Or _TorE = "E" Then
                        ReportNameT = ReportNameE & " " & TmpPeriod
                    Else
                        ReportNameT = ReportNameT & " " & TmpPeriod
                    End If
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    If Lang = "E" Or _TorE = "E" Then
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    Else
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    End If
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.ReportFileName = GetFileReportProject()
                    _GGroup()
                    If chkWork.Checked = True Then
                        ' CKWork is set after _GGroup. Keep that order so that anything _GGroup
                        ' puts in slot 12 is replaced by the work flag.
                        cry1.Formulas(12) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(12) = "CKWork = 'H'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานรายละเอียดกองทุนสำรองเลี้ยงชีพ
                    Dim mCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If mCulDateTime = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If


                    Dim cMText As String
                    cMText = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ & " ( วันที่คิดกองทุน " & Format(Me.calenPayDate.Value.Date, "dd/MMM/yyyy") & " ) "

                    cry1.Formulas(1) = "TXT_ReportName = '" & cMText & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "NoDetail = 'N' "
                    If chkNoSal.Checked = True Then
                        cry1.Formulas(21) = "CkSalry = 'N' "
                    Else
                        cry1.Formulas(21) = "CkSalry = 'Y' "
                    End If
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.Formulas(30) = "CurDate = #" & Format(Me.calenPayDate.Value.Date, "dd/MMM/yyyy") & "# "
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentFSelmedor.rpt "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(mCulDateTime)

                Case Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานแสดงค่าลดหย่อนพนักงาน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    ' "F" and "D" pick their own form files. Any other TmpFrm value falls through
                    ' to the SP form.
                    If TmpFrm = "F" Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PersonReduceForm.rpt "
                    ElseIf TmpFrm = "D" Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PersonReduceFormData.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PersonReduceFormSP.rpt "
                    End If

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานประวัติพนักงาน
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานประวัติพนักงาน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Cmb1 = '" & LabelT(0) & "'"
                    cry1.Formulas(21) = "Cmb2 = '" & LabelT(1) & "'"
                    cry1.Formulas(22) = "Cmb3 = '" & LabelT(2) & "'"
                    cry1.Formulas(23) = "Cmb4 = '" & LabelT(3) & "'"
                    cry1.Formulas(24) = "Cmb5 = '" & LabelT(4) & "'"
                    cry1.Formulas(25) = "Cmb6 = '" & LabelT(5) & "'"
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PersonPR.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานประวัติพนักงานทั่วไป
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานประวัติพนักงานทั่วไป & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Cmb1 = '" & LabelT(0) & "'"
                    cry1.Formulas(21) = "Cmb2 = '" & LabelT(1) & "'"
                    cry1.Formulas(22) = "Cmb3 = '" & LabelT(2) & "'"
                    cry1.Formulas(23) = "Cmb4 = '" & LabelT(3) & "'"
                    cry1.Formulas(24) = "Cmb5 = '" & LabelT(4) & "'"
                    cry1.Formulas(25) = "Cmb6 = '" & LabelT(5) & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PersonOrganize.rpt "
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PersonCheckPF.rpt "
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1


                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ
                    GetCol()
                    GetHCol()

                    Dim HeadCompany As String

                    If Not CkGroup = "" Then
                        HeadCompany = CompanyNameE
                    Else
                        HeadCompany = CompanyNameE
                    End If

                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If

                    ' In both languages the PayDate formula uses numeric "dd/MM/yyyy" under the
                    ' switched culture. Under th-TH this puts the Buddhist-era year in the text.
                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MM/yyyy")
                        TmpPeriod = ChangeMonthName(mccMonth.Value)
                        cry1.Formulas(125) = "PayDate = '" & Format(Me.calenPayDate.Value, "dd/MM/yyyy") & "'"
                    Else
                        If Trim(MccMonth2.Text) = "" Then
                            TmpPeriod = ChangeMonthName(mccMonth.Value)
                        Else
                            TmpPeriod = ChangeMonthName(mccMonth.Value)
                        End If
                        cry1.Formulas(125) = "PayDate = '" & Format(Me.calenPayDate.Value, "dd/MM/yyyy") & "'"
                    End If

                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ' The title always uses ReportNameE and ends with CkGroup, in both languages.
                    If Lang = "E" Or _TorE = "E" Then
                        ReportNameT = " : " & TmpPeriod & " " & ReportNameE & " - " & CkGroup
                    Else
                        ReportNameT = " : " & TmpPeriod & " " & ReportNameE & " - " & CkGroup
                    End If

                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    If Lang = "E" Or _TorE = "E" Then
                        cry1.Formulas(2) = "TXT_Company = '" & HeadCompany & "'"
                    Else
                        cry1.Formulas(2) = "TXT_Company = '" & HeadCompany & "'"
                    End If
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    ' With rdbTaxA the PayrollReportSP file is used. Otherwise the
                    ' FPayrollReportSP file is used.
                    If rdbTaxA.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportSP.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportSP.rpt "
                    End If
                    _GGroup()
                    If chkWork.Checked = True Then
                        cry1.Formulas(12) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(12) = "CKWork = 'H'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานการตั้งค่างวดการประมวลผล
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการตั้งค่างวดการประมวลผล & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ConfigPeriod.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.Action = 1

                Case Report_Name.รายงานการตั้งค่ารายการได้รายการหัก
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการตั้งค่ารายการได้รายการหัก & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ConfigIncome.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานรายได้รายหักแต่ละคน
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานรายได้รายหักแต่ละคน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' The Thai file is chosen if either Lang or _TorE is "T". After the forcing at
                    ' 91, both can differ.
                    If Lang = "T" Or _TorE = "T" Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\IncomeDeduct.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\IncomeDeductE.rpt "
                    End If
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)

                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานการจ่ายเงินเดือน
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการจ่ายเงินเดือน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReport.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.Action = 1

                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง, Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล
                    GetCol1()
                    GetHCol()
                    GetFileReport()

                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If

                    If Lang = "E" Or _TorE = "E" Then
                        If Trim(MccMonth2.Text) = "" Then
                            TmpPeriod = " Month " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        Else
                            TmpPeriod = " Month " & ChangeMonthName(mccMonth.Value) & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value) & "  ( PayDate  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        End If
                    Else
                        If Trim(MccMonth2.Text) = "" Then
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        Else
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        End If
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)

                    If Lang = "E" Or _TorE = "E" Then
                        ReportNameT = ReportNameE & " " & TmpPeriod
                    Else
                        ReportNameT = ReportNameT & " " & TmpPeriod
                    End If

                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    If Lang = "E" Or _TorE = "E" Then
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    Else
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    End If

                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"

                    ' The file name is taken from this second GetFileReport call. The call at 698
                    ' only runs it earlier, before the culture switch.
                    cry1.ReportFileName = GetFileReport()
                    _GGroup()
                    If chkWork.Checked = True Then
                        cry1.Formulas(12) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(12) = "CKWork = 'H'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานนำส่งธนาคาร
                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If

                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        If Trim(MccMonth2.Text) = "" Then
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        Else
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        End If
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)

                    If Lang = "E" Or _TorE = "E" Then
                        ReportNameT = Report_Name.รายงานนำส่งธนาคาร & " " & TmpPeriod
                    Else
                        ReportNameT = Report_Name.รายงานนำส่งธนาคาร & " " & TmpPeriod
                    End If
                    cry1.Formulas(1) = "TXT_ReportName = '" & ReportNameT & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"

                    ' The fee and detail formulas are set only for disk type "A". Val of a blank
                    ' or non-numeric fee gives 0, which picks the file without a fee column. Any
                    ' non-zero value, such as "12.5", picks the fee file.
                    If ChkDiskBank = "A" Then
                        If Val(txtFee.Text & "") = 0 Then
                            cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ReportToBank.rpt "
                            cry1.Formulas(21) = "Fee = " & Val(txtFee.Text) & " "

                            If chkNoDetail.Checked = True Then
                                cry1.Formulas(22) = "Detail = 'H' "

                            Else
                                cry1.Formulas(22) = "Detail = 'S' "
                            End If
                        Else
                            cry1.Formulas(21) = "Fee = " & Val(txtFee.Text) & " "

                            If chkNoDetail.Checked = True Then
                                cry1.Formulas(22) = "Detail = 'H' "

                            Else
                                cry1.Formulas(22) = "Detail = 'S' "
                            End If
                            cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ReportToBankFee.rpt "
                        End If

                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ReportToBankS.rpt "
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานใบแจ้งเงินเดือน
                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If
                    ' The slip number formula is just the pay date formatted in the chosen
                    ' language's culture. The culture is restored before Action = 1 in this
                    ' branch.
                    TmpPeriod = Format(Me.calenPayDate.Value, "dd/MMM/yyyy")

                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานใบแจ้งเงินเดือน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Hno = '" & TmpPeriod & "'"
                    cry1.Formulas(40) = "HCmb1 = '" & LabelT(1) & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Slip.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    cry1.Action = 1

                ' Unlike the slip at 818, this branch restores the culture only after Action = 1
                ' at 908.
                Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง
                    GetCol()
                    If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then Exit Select
                    GetHCol()

                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If

                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        TmpPeriod = "ประจำวันที่  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy")
                    End If

                    ' ReportNameT is not reassigned in this branch. The pay-date text is appended
                    ' to whatever value it already holds.
                    ReportNameT = ReportNameT & " " & TmpPeriod
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    If Lang = "T" Or _TorE = "T" Then
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    Else
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    End If
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "PayDate = '" & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & "'"

                    If Lang = "T" Or _TorE = "T" Then
                        ' For Thai, the month text goes through unchanged. For English, the text
                        ' is read as a number first. Val gives 0 for non-numeric text before
                        ' ChangeMonthName is applied.
                        cry1.Formulas(122) = "MM = '" & mccMonth.Text & "'"
                    Else
                        cry1.Formulas(122) = "MM = '" & ChangeMonthName(CInt(Val(mccMonth.Text))) & "'"
                    End If
                    cry1.ReportFileName = GetFileReportSlip()


                    ' The dates are passed only when both are set. If either one is blank, both
                    ' slots are emptied.
                    If clcSDate.IsNullDate = False And clcEDate.IsNullDate = False Then
                        cry1.Formulas(134) = "SDate = '" & Format(Me.clcSDate.Value, "dd/MMM/yyyy") & "'"
                        cry1.Formulas(135) = "EDate = '" & Format(Me.clcEDate.Value, "dd/MMM/yyyy") & "'"

                    Else
                        cry1.Formulas(134) = ""
                        cry1.Formulas(135) = ""
                    End If

                    _GGroup()


                    cry1.Formulas(125) = "HOT1 = '" & NameOT1 & "'"
                    cry1.Formulas(126) = "HOT2 = '" & NameOT2 & "'"
                    cry1.Formulas(127) = "HOT3 = '" & NAmeOT3 & "'"
                    cry1.Formulas(128) = "HOT4 = '" & NameOT4 & "'"
                    cry1.Formulas(129) = "HOT5 = '" & NameOT5 & "'"
                    cry1.Formulas(130) = "Lang = '" & _TorE & "'"
                    ' The "SP" slip form gets an empty slot 141 instead of the first combo label.
                    If CkFormSlip = "SP" Then
                        cry1.Formulas(141) = ""
                    Else
                        cry1.Formulas(141) = "HCmb1 = '" & LabelT(1) & "'"
                    End If

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)

                Case Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
                    TmpPeriod = "  เดือน " & mccMonth.Text & " งวด   " & ccmPeriod.Text & " "
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานใบแสดงวิธีคำนวณภาษี & TmpPeriod & "' "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PRCalTaxX.rpt"
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PRCalTaxA.rpt"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ

                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    ' This report switches to en-US from th-TH unconditionally. The CurDate
                    ' literal at 955 is formatted under that culture, and the original culture is
                    ' put back only after Action = 1 at 972.
                    If TMPTHCulDateTime = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If

                    Dim cMText As String

                    ' Only this customer branch sets a title formula (slot 33). The other path
                    ' builds cMText but sets no title slot.
                    If ChkCust = "ci" Then
                        cMText = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ & " เดือน " & mccMonth.Text & "  " & ccmYear.Text
                        GetPeriod_Ci(Startdate, EndDate)
                        ' The dates are formatted with CIEN rather than the thread culture. They
                        ' become a Crystal date(y,m,d) call with two-digit month and day, so 5
                        ' March gives the year followed by ",03,05". GetPeriod_Ci runs first so
                        ' that Startdate and EndDate hold this period.
                        cry1.Formulas(31) = "StartPeriod = date(" & CDate(Startdate).ToString("yyyy,MM,dd", CIEN) & ") "
                        cry1.Formulas(32) = "EndPeriod = date(" & CDate(EndDate).ToString("yyyy,MM,dd", CIEN) & ") "
                        cry1.Formulas(33) = "TXT_ReportName-CI = '" & cMText & "'"
                    Else
                        cMText = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ & " ( วันที่คิดกองทุน " & Format(Me.calenPayDate.Value.Date, "dd/MMM/yyyy") & " ) "
                    End If


                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    If rdbTaxX.Checked = True Then
                        cry1.Formulas(20) = "NoDetail = 'Y' "
                    Else
                        cry1.Formulas(20) = "NoDetail = 'N' "
                    End If
                    If chkNoSal.Checked = True Then
                        cry1.Formulas(21) = "CkSalry = 'N' "
                    Else
                        cry1.Formulas(21) = "CkSalry = 'Y' "
                    End If

                    cry1.Formulas(30) = "CurDate = #" & Format(Me.calenPayDate.Value.Date, "dd/MMM/yyyy") & "# "
                    If ChkCust = "PWCIAS" Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentF_Ovr_pwcias.rpt "
                    ElseIf ChkCust = "ci" Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentF_Ovr_Ci.rpt "
                    Else
                        ' Only the generic file takes PFCode_E. It is "N" when the employee-code
                        ' option is chosen.
                        If rbEmpCode.Checked = True Then
                            cry1.Formulas(22) = "PFCode_E = 'N' "
                        Else
                            cry1.Formulas(22) = "PFCode_E = 'Y' "
                        End If
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentF_Ovr.rpt "
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)

                Case Report_Name.รายงานกท20
                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If


                    ' The English period includes the pay period text. The Thai period has only
                    ' month and year, with the year taken by Year() under th-TH, so it is a
                    ' Buddhist-era year.
                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "  as " & mccMonth.Text & "   " & ccmPeriod.Text & " , " & Year(ccmYear.Value)
                    Else
                        TmpPeriod = " เดือน " & mccMonth.Text & " ปี " & Year(ccmYear.Value)
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ReportNameT = Report_Name.รายงานกท20 & " " & TmpPeriod
                    cry1.Formulas(1) = "TXT_ReportName = '" & ReportNameT & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "' "
                    ' Val of a blank limit or rate box gives 0. The numbers go into the formulas
                    ' unquoted.
                    cry1.Formulas(20) = "Limited = " & Val(TxtInc.Text) & " "
                    cry1.Formulas(21) = "Rate = " & Val(txtRate.Text) & " "
                    ' When chkYear is unchecked the plain yearly file is used. When it is checked
                    ' the year-to-date file is used.
                    If chkYear.Checked = False Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\SSFYear.rpt "

                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\SSFYearYTD.rpt "
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานแสดงค่าลดหย่อนพนักงาน
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานแสดงค่าลดหย่อนพนักงาน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PersonReduce.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานตรวจสอบเลขที่บัตร
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานตรวจสอบเลขที่บัตร & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PersonCardID.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสะสม
                    GetCol1()
                    GetHCol()
                    GetFileReport()

                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If

                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        TmpPeriod = " เดือน " & mccMonth.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ReportNameT = ReportNameT & " " & TmpPeriod
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                    cry1.ReportFileName = GetFileReport()
                    _GGroup()
                    If chkWork.Checked = True Then
                        cry1.Formulas(12) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(12) = "CKWork = 'H'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานควบคุมการจ่ายเงินเดือน
                    TmpPeriod = " เดือน " & mccMonth.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานควบคุมการจ่ายเงินเดือน & TmpPeriod & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' The NS and Detail flags are "S" to show and "H" to hide, from separate
                    ' checkboxes.
                    If chkNS.Checked = True Then
                        cry1.Formulas(20) = "NS = 'S' "
                    Else
                        cry1.Formulas(20) = "NS = 'H' "
                    End If
                    ' The Detail flag comes from chkNoDetail, so checking "no detail" sends "H".
                    If chkNoDetail.Checked = True Then
                        cry1.Formulas(22) = "Detail = 'H' "

                    Else
                        cry1.Formulas(22) = "Detail = 'S' "
                    End If
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\RecievePayment.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานการจ่ายโบนัส
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการจ่ายโบนัส & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\TmpBonus.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี
                    GetCol1()
                    GetHCol()
                    GetFileReport()

                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If

                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        If Trim(MccMonth2.Text) = "" Then
                            TmpPeriod = " เดือน " & mccMonth.Text & "  " & Year(ccmYear.Value)
                        Else
                            TmpPeriod = " เดือน " & mccMonth.Text & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value)
                        End If
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ReportNameT = ReportNameT & " " & TmpPeriod
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                    ' The year-end summary takes its file from GetFileReport2, while the
                    ' cumulative report uses GetFileReport.
                    cry1.ReportFileName = GetFileReport2()
                    _GGroup()
                    If chkWork.Checked = True Then
                        cry1.Formulas(12) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(12) = "CKWork = 'H'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                ' Only the second pass of GetFileReport2 at 1176 sets the file. The call at 1140
                ' runs before the culture switch and its result is not used.
                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ
                    GetCol1()
                    GetHCol()
                    GetFileReport2()
                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If Lang = "E" Or _TorE = "E" Then
                        If TMPTHCulDateTime = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If TMPTHCulDateTime = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If

                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        TmpPeriod = " เดือน " & MccMonth2.Text & "  " & Year(ccmYear2.Value) & " ถึง เดือน  " & mccMonth.Text & "  " & Year(ccmYear.Value)
                        TmpPeriod = ""
                        TmpPeriod = " รายงานเปรียบเทียบการจ่ายเงินเดือนระหว่างงวด   เดือน " & MccMonth2.Text & "  " & Year(ccmYear2.Value) & " ถึง เดือน  " & mccMonth.Text & "  " & Year(ccmYear.Value)
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ' This report's title is only the period text, not a report name.
                    ReportNameT = TmpPeriod
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "YMP2 = '" & TmpPeriod2 & "'"
                    cry1.Formulas(122) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(123) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(124) = "HR3 = '" & NameSP3 & "'"
                    If ChkYearAll.Checked = True Then
                        cry1.Formulas(125) = "CkType = 'Y'"
                    ElseIf chkmonth.Checked = True Then
                        cry1.Formulas(125) = "CkType = 'M'"
                    Else
                        cry1.Formulas(125) = "CkType = 'P'"
                    End If
                    cry1.ReportFileName = GetFileReport2()
                    _GGroup()
                    If chkWork.Checked = True Then
                        cry1.Formulas(12) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(12) = "CKWork = 'H'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล1
                    GetName()
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล1 & "  เดือน " & mccMonth.Text & " งวด  " & ccmPeriod.Text & "" & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(122) = "T26 = '" & NameSP1 & "'"
                    cry1.Formulas(123) = "T27 = '" & NameSP2 & "'"
                    cry1.Formulas(124) = "T28 = '" & NameSP3 & "'"
                    cry1.Formulas(125) = "T_OT1 = '" & NameOT1 & "'"
                    cry1.Formulas(126) = "T_OT2 = '" & NameOT2 & "'"
                    cry1.Formulas(127) = "T_OT3 = '" & NAmeOT3 & "'"
                    cry1.Formulas(128) = "T_OT4 = '" & NameOT4 & "'"
                    cry1.Formulas(129) = "T_OT5 = '" & NameOT5 & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\BeforeProcess1.rpt"
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล
                    GetName()
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล1 & "  เดือน " & mccMonth.Text & " งวด  " & ccmPeriod.Text & "" & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' Slots 122 to 124 carry T25 to T27 here but T26 to T28 in the other
                    ' before-process reports. The formula names follow each .rpt file, so copying
                    ' slot lines between branches needs the file's own names.
                    cry1.Formulas(122) = "T25 = '" & NameSP1 & "'"
                    cry1.Formulas(123) = "T26 = '" & NameSP2 & "'"
                    cry1.Formulas(124) = "T27 = '" & NameSP3 & "'"
                    cry1.Formulas(125) = "T_OT1 = '" & NameOT1 & "'"
                    cry1.Formulas(126) = "T_OT2 = '" & NameOT2 & "'"
                    cry1.Formulas(127) = "T_OT3 = '" & NAmeOT3 & "'"
                    cry1.Formulas(128) = "T_OT4 = '" & NameOT4 & "'"
                    cry1.Formulas(129) = "T_OT5 = '" & NameOT5 & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\BeforeProcessAll.rpt"
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานตรวจสอบเงินกู้
                    ' The title is a Crystal string expression joining a Thai literal and
                    ' IncomeName, not a single quoted value.
                    cry1.Formulas(1) = "TXT_ReportName = 'รายงานจำนวนเงิน -  ' & '" & IncomeName & "'   "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    If chkNoDetail.Checked = True Then
                        cry1.Formulas(22) = "Detail = 'H' "

                    Else
                        cry1.Formulas(22) = "Detail = 'S' "
                    End If

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\CheckLoanReport.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผลจำนวนเงิน
                    GetName()
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล1 & "  เดือน " & mccMonth.Text & " งวด  " & ccmPeriod.Text & "" & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(122) = "T26 = '" & NameSP1 & "'"
                    cry1.Formulas(123) = "T27 = '" & NameSP2 & "'"
                    cry1.Formulas(124) = "T28 = '" & NameSP3 & "'"
                    cry1.Formulas(125) = "T_OT1 =  '" & NameOT1 & "'"
                    cry1.Formulas(126) = "T_OT2 = '" & NameOT2 & "'"
                    cry1.Formulas(127) = "T_OT3 = '" & NAmeOT3 & "'"
                    cry1.Formulas(128) = "T_OT4 = '" & NameOT4 & "'"
                    cry1.Formulas(129) = "T_OT5 = '" & NameOT5 & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\BeforeProcessM.rpt"
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานการจ่ายเงินสด
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการจ่ายเงินสด & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\CashReport.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานตรวจสอบข้อมูลเงินเดือน
                    ' One customer setting gets a fixed salary-adjustment-history title instead of
                    ' the report name.
                    If ChkCust = "tnk" Then
                        cry1.Formulas(1) = "TXT_ReportName = 'ประวัติการปรับเงินเดือน' "
                    Else
                        cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานตรวจสอบข้อมูลเงินเดือน & "'"
                    End If

                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PersonCheck.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานกองทุนสำรองเลี้ยงชีพTiscoNew
                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    ' The rights-change report switches th-TH to en-US whatever language is
                    ' picked. Its dates then use English month abbreviations and the Gregorian
                    ' year.
                    If TMPTHCulDateTime = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If
                    ' This report always shows the English company name.
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    If rdbTaxX.Checked = True Then
                        cry1.Formulas(20) = "NoDetail = 'Y' "
                    Else
                        cry1.Formulas(20) = "NoDetail = 'N' "
                    End If

                    ' Both calls run before the fund tables in ds are read below.
                    SaveTxtP()
                    getPFTis()

                    cry1.Formulas(200) = "Paydate = '" & Format(Me.calenPayDate.Value.Date, "dd/MMM/yyyy") & "' "
                    cry1.Formulas(201) = "FundName = '" & txtFee.Text & "' "
                    cry1.Formulas(202) = "PFComCode = '" & txtVat.Text & "' "

                    ' Each fund slot is read from its own table. If the table is missing or has no
                    ' rows, the exception is swallowed and the slot gets an empty code and ID 0,
                    ' so the report still runs with fewer funds. Val turns a non-numeric ID into 0
                    ' as well.
                    Try
                        cry1.Formulas(203) = "NPF1 = '" & Trim(ds.Tables("PFRenvenex_1").Rows(0).Item("PFRenvenex_Code") & "") & "' "
                        cry1.Formulas(204) = "NPFID1 = " & Val(ds.Tables("PFRenvenex_1").Rows(0).Item("PFRenvenex_ID") & "") & ""
                    Catch ex As Exception
                        cry1.Formulas(203) = "NPF1 = '' "
                        cry1.Formulas(204) = "NPFID1 = 0 "

                    End Try
                    Try
                        cry1.Formulas(205) = "NPF2 = '" & Trim(ds.Tables("PFRenvenex_2").Rows(0).Item("PFRenvenex_Code") & "") & "' "
                        cry1.Formulas(206) = "NPFID2 = " & Val(ds.Tables("PFRenvenex_2").Rows(0).Item("PFRenvenex_ID") & "") & ""
                    Catch ex As Exception
                        cry1.Formulas(205) = "NPF2 = '' "
                        cry1.Formulas(206) = "NPFID2 = 0 "

                    End Try
                    Try
                        cry1.Formulas(207) = "NPF3 = '" & Trim(ds.Tables("PFRenvenex_3").Rows(0).Item("PFRenvenex_Code") & "") & "' "
                        cry1.Formulas(208) = "NPFID3 = " & Val(ds.Tables("PFRenvenex_3").Rows(0).Item("PFRenvenex_ID") & "") & ""
                    Catch ex As Exception
                        cry1.Formulas(207) = "NPF3 = '' "
                        cry1.Formulas(208) = "NPFID3 = 0 "

                    End Try
                    Try
                        cry1.Formulas(209) = "NPF4 = '" & Trim(ds.Tables("PFRenvenex_4").Rows(0).Item("PFRenvenex_Code") & "") & "' "
                        cry1.Formulas(210) = "NPFID4 = " & Val(ds.Tables("PFRenvenex_4").Rows(0).Item("PFRenvenex_ID") & "") & ""
                    Catch ex As Exception
                        cry1.Formulas(209) = "NPF4 = '' "
                        cry1.Formulas(210) = "NPFID4 = 0 "

                    End Try
                    Try
                        ' Slot 212 is used by IDShow, so fund 5's ID goes to slot 213. Keep these
                        ' indexes as they are when adding funds.
                        cry1.Formulas(211) = "NPF5 = '" & Trim(ds.Tables("PFRenvenex_5").Rows(0).Item("PFRenvenex_Code") & "") & "' "
                        cry1.Formulas(213) = "NPFID5 = " & Val(ds.Tables("PFRenvenex_5").Rows(0).Item("PFRenvenex_ID") & "") & ""
                    Catch ex As Exception
                        cry1.Formulas(211) = "NPF5 = '' "
                        cry1.Formulas(213) = "NPFID5 = 0 "

                    End Try

                    If ChkPFID.Checked = True Then
                        TmpIDShow = ChkPFID.Checked
                    Else
                        TmpIDShow = ChkPFID.Checked

                    End If
                    ' A VB Boolean concatenates as "True" or "False", which the formula receives
                    ' as a boolean literal. Both branches above store the checkbox state.
                    cry1.Formulas(212) = "IDShow = " & TmpIDShow & ""
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentF_RenvenexNew.rpt "

                    ' For this customer setting, the combined filter is turned into an ID list on
                    ' the person table. This must happen before GetQuery at 1383, which receives
                    ' the rewritten Wh.
                    If ChkCust = "stdcan" Then
                        Dim Call_per As String = ""
                        If Wh <> "" Then
                            'create condition and combination from DropDown
                            If Wh.IndexOf("Cmb1Code") > 0 Then
                                ChkCMB("PNM_CMB1", "cmb1Code", "cmb1ID", Wh, Call_per)
                                Wh = " and PNT_Person.CMB1ID in (" & Call_per & ")"
                            ElseIf Wh.IndexOf("Cmb2Code") > 0 Then
                                ChkCMB("PNM_CMB2", "cmb2Code", "cmb2ID", Wh, Call_per)
                                Wh = " and PNT_Person.CMB2ID in (" & Call_per & ")"
                            ElseIf Wh.IndexOf("Cmb3Code") > 0 Then
                                ChkCMB("PNM_CMB3", "cmb3Code", "cmb3ID", Wh, Call_per)
                                Wh = " and PNT_Person.CMB3ID in (" & Call_per & ")"
                            ElseIf Wh.IndexOf("Cmb4Code") > 0 Then
                                ChkCMB("PNM_CMB4", "cmb4Code", "cmb4ID", Wh, Call_per)
                                Wh = " and PNT_Person.CMB4ID in (" & Call_per & ")"
                            ElseIf Wh.IndexOf("Cmb5Code") > 0 Then
                                ChkCMB("PNM_CMB5", "cmb5Code", "cmb5ID", Wh, Call_per)
                                Wh = " and PNT_Person.CMB5ID in (" & Call_per & ")"
                            ElseIf Wh.IndexOf("Cmb6Code") > 0 Then
                                ChkCMB("PNM_CMB6", "cmb6Code", "cmb6ID", Wh, Call_per)
                                Wh = " and PNT_Person.CMB6ID in (" & Call_per & ")"
                            ElseIf Wh.IndexOf("PositionCode") > 0 Then
                                ChkCMB("PNM_Position", "PositionCode", "PositionID", Wh, Call_per)
                                Wh = " and PNT_Person.PositionID in (" & Call_per & ")"
                            ElseIf Wh.IndexOf("LevelCode") > 0 Then
                                ChkCMB("PNM_Level", "LevelCode", "LevelID", Wh, Call_per)
                                Wh = " and PNT_Person.LevelID in (" & Call_per & ")"
                            ElseIf Wh.IndexOf("ContractT") > 0 Then
                                ChkCMB("PNM_Contract", "ContractT", "ContractID", Wh, Call_per)
                                Wh = " and PNT_Person.ContractID in (" & Call_per & ")"
                            ElseIf Wh.IndexOf("EmpTypeCode") > 0 Then
                                ChkCMB("PNM_EmpType", "EmpTypeCode", "EmpTypeID", Wh, Call_per)
                                Wh = " and PNT_Person.EmpTypeID in (" & Call_per & ")"
                            ElseIf Wh.IndexOf("TypeProcessSalaryName") > 0 Then
                                ' A processing-type filter keeps Wh exactly as _Wh() built it.
                                Wh = Wh
                            End If
                        End If
                    End If

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Formulas(214) = "CoPerson = '" & CoPerson & "' "
                    cry1.Action = 1
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                ' The reports this screen's own routines serve, each named in its routine's code.
                Case "SlipNewVersion", Report_Name.รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่
                    SlipNewVersion(Wh)
                Case "PayrollReportNew"
                    PayrollReport(Wh)
                Case "SlipAllLang"
                    SlipAll_Lang(Wh)
                Case Report_Name.รายงานนำส่งภาษีลาว, Report_Name.รายงานนำส่งประกันสังคมลาว
                    GetReportLoaos_CrNewversion(TmpPeriod1)
                Case Report_Name.Resignation_LeaveDetail_NoSSIncome
                    Export_POS_NoSSIncome(Wh)
                Case Report_Name.Zero_Negative_Net_Pay_Reconcilliation
                    Export_POS_ZeroNegativenetpay(Wh)
                Case Report_Name.รายงานSalaryAllocationแบบรายละเอียด, Report_Name.รายงานSalaryAllocationแยกตามJOB
                    Button12_Click(sender, e)
            End Select

            Lang = OldLang

        Catch ex As Exception
            MsgBox(ex.Message & Err.Description)

        End Try

    End Sub

End Class
