' Turns the choices made on the payroll report form into a single Crystal report run.
' Button1_Click reads the period, language, grouping and sort controls into shared fields, then
' picks one Case by rpt_Name to fill cry1's numbered formula slots, file name and query, and
' finally sets Action. Column-driven layouts take their slots from GetCol1 and GetHCol, which
' share the row stored in drConfigReportPR. Their file path comes from GetFileReport,
' GetFileReport2, GetFileReportProject or GetFileReportSlip, chosen by PaperSize, NColumn, the tax
' option, ChkCust and ChkModify. Option Compare Text makes every = and Select Case string test
' here ignore letter case.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Globalization

Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the selected report from start to finish. Shared setup comes first and covers the
    ''' period keys, language, grouping, the ORDER BY text and the connect string. After that, one
    ''' Case picked by rpt_Name configures cry1 and starts it. If rpt_Name matches no Case, nothing
    ''' runs and only Lang is put back. Every Case sets the company in slot 2, and all but two of
    ''' them also set the title in slot 1. An exception lands in the Catch at the bottom, and the
    ''' restore steps after the failing line are not run.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try


            Dim tAdvance As String
            Dim TmpPeriod As String
            ' The report whose title equals this literal, trailing space included, skips the
            ' grouping check. Every other report needs a grouping style chosen in mcc_GroupReport.
            ' Without one, the click stops here with a prompt, before any field, culture or
            ' formula has been changed.
            If rpt_Name = "รายงานกองทุนสำรองเลี้ยงชีพ RenvenexNew " Then
            Else
                If Trim(mcc_GroupReport.Text) = "" Then
                    MsgBox("เลือกรูปแบบการจัดกลุ่มรายงาน")
                    Exit Sub
                End If
            End If

            ' fr1._ReportFile receives a new ReportClass on every click, before any
            ' report-specific work and even for reports that never touch it afterwards.
            fr1._ReportFile = New ReportClass
            ' Lang is changed for the run below and written back from OldLang after the Select. If
            ' any step throws, control jumps to the Catch and Lang keeps the value set for the
            ' run.
            Dim OldLang As String = Lang
            ' TMM is the month padded to two digits, so a month value of 9 becomes 09 and 11 stays
            ' 11. TMM, TYY and TPP feed both the period keys and the payment and timesheet filter
            ' fragments further down.
            TMM = Trim(mccMonth.Value).PadLeft(2, "0"c)
            TYY = ccmYear.Value.Year
            TPP = ccmPeriod.Text
            Dim TmpPeriod1 As String
            ' TmpPeriod1 is the period key sent to several layouts as YMP. ChkYearAll is tested
            ' before chkmonth, so it wins when both are ticked. The key is the year alone, the
            ' year and month, or the year, month and period text. With month 9 and period text 2
            ' the three forms are the year, the year followed by 09, and the year followed by 092.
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
            ' The second set of period controls follows the same rules and precedence. TmpPeriod2
            ' reaches a report only in the comparison Case, where it is sent as YMP2 beside YMP
            ' from the first set.
            TMM2 = Trim(MccMonth2.Value).PadLeft(2, "0"c)
            TYY2 = ccmYear2.Value.Year
            TPP2 = cmbPeriod2.Text
            If ChkYearAll.Checked = True Then
                TmpPeriod2 = TYY2
            ElseIf chkmonth.Checked = True Then
                TmpPeriod2 = TYY2 & TMM2
            Else
                TmpPeriod2 = TYY2 & TMM2 & TPP2
            End If

            ' Filter fragments for the payment table and the timesheet table, built from the same
            ' three period values. Each value passes through SqlText, so an apostrophe in the
            ' period text is doubled instead of closing the SQL literal. Typed text a'b is sent as
            ' a''b.
            WhYMPPayment = " and PRT_Payment.PayPeriod='" & SqlText(TPP) & "' " & _
             " and PRT_Payment.PayMonth='" & SqlText(TMM) & "' " & _
             " and PRT_Payment.PayYear='" & SqlText(TYY) & "'"

            ' This fragment uses the timesheet's own column names, tsPeriod, TSMonth and TSYear,
            ' with the same values as the payment fragment above.
            WhYMPTimeSheet = " and PRT_TimeSheet.tsPeriod='" & SqlText(TPP) & "' " & _
                          " and PRT_TimeSheet.TSMonth='" & SqlText(TMM) & "' " & _
                          " and PRT_TimeSheet.TSYear='" & SqlText(TYY) & "'"

            ' Wh is recomputed from _Wh() at the start of every click. The one Case that rewrites
            ' Wh further down therefore affects only the current run.
            Wh = _Wh()

            Dim Detail As Integer
            If ck_Detail.Checked = True Then
                Detail = 1
            Else
                Detail = 2
            End If

            ' The language radio sets _TorE, Lang and the company name that most Cases put in
            ' TXT_Company. Cases test Lang = "E" Or _TorE = "E", so English output follows if
            ' either flag is E.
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

            ' For these two reports Lang is forced to T. _TorE keeps the radio's value, so the
            ' English tests inside their Case still see E through _TorE. ChangeMonthNameL is also
            ' given _TorE rather than Lang.
            If rpt_Name = Report_Name.รายงานนำจ่ายค่าคอมมิชชั่น Or rpt_Name = Report_Name.รายงานเงินจ่ายล่วงหน้า Then
                Lang = "T"
            End If

            ' CmbTable is T for exactly these two report names and C for every other report, and
            ' it is set before any Case runs.
            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Then
                CmbTable = "T"
            Else
                CmbTable = "C"
            End If

            ' Each of the three group levels is taken from the Group1, Group2 and Group3 cells of
            ' the row currently selected in the mcc_GroupReport drop-down grid.
            ' _getGroupFomulareport turns each cell into a group value.
            _Group(1) = _getGroupFomulareport(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group1"))
            _Group(2) = _getGroupFomulareport(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group2"))
            _Group(3) = _getGroupFomulareport(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group3"))

            ' For each of the three levels, _NGroup(n) is 2 when the matching cknewp box is
            ' checked and 1 when it is not.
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

            ' _SGroup is set for levels 2 and 3 only: 2 when that level has no group value and 1
            ' when it has one. Level 1's entry is not touched here.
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

            ' The single ORDER BY term for each level is collected first. GroupOrderby(1) is then
            ' overwritten with the complete clause, while GroupOrderby(2) and GroupOrderby(3) keep
            ' their single terms.
            GroupOrderby(1) = _getGroupOrderby(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group1"))
            GroupOrderby(2) = _getGroupOrderby(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group2"))
            GroupOrderby(3) = _getGroupOrderby(CType(Me.mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group3"))

            ' Non-empty terms are joined with commas, and TrimStart removes any leading commas.
            ' That matters when level 1 is blank: blank, b and blank give ",b", which is trimmed
            ' to b. The terms a, blank and c give a,c.
            Dim obySum As String = GroupOrderby(1)
            If GroupOrderby(2) <> "" Then obySum &= "," & GroupOrderby(2) & ""
            If GroupOrderby(3) <> "" Then obySum &= "," & GroupOrderby(3) & ""
            obySum = obySum.TrimStart(","c)

            ' PersonCode is always appended as the last sort key. With terms a,c the clause
            ' becomes " Order by  a,c, Pnt_Person.PersonCode", and with no grouping it sorts by
            ' person code alone.
            If obySum <> "" Then
                GroupOrderby(1) = " Order by  " & obySum & ", Pnt_Person.PersonCode"
            Else
                GroupOrderby(1) = " Order by   Pnt_Person.PersonCode "
            End If

            Dim ggo As String
            ' For the two Site reports the clause is rebuilt so it sorts by the site's company
            ' first. Each Mid/InStr pass drops one word. InStr runs on the trimmed text, but Mid
            ' runs on the untrimmed text with its leading space, so the position found lands on
            ' the space after the word. " Order by  a, Pnt_Person.PersonCode" becomes " by  a,
            ' ..." and then "  a, Pnt_Person.PersonCode". The final clause is " Order by
            ' PRT_PaymentSite.CompanyID ,   a, Pnt_Person.PersonCode".
            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน Then
                ggo = Mid(GroupOrderby(1), InStr(1, Trim(GroupOrderby(1)), " ") + 1, Len(GroupOrderby(1)))
                ggo = Mid(ggo, InStr(1, Trim(ggo), " ") + 1, Len(ggo))
                GroupOrderby(1) = " Order by PRT_PaymentSite.CompanyID , " & ggo
            End If

            ' The same two-word strip is applied, and " Order by  " is then put back in front.
            ' This report therefore keeps the same sort keys, and only the spacing after Order by
            ' changes. With no grouping, three spaces stay before Pnt_Person.PersonCode.
            If rpt_Name = Report_Name.รายงานตรวจสอบการทำงาน Then
                ggo = Mid(GroupOrderby(1), InStr(1, Trim(GroupOrderby(1)), " ") + 1, Len(GroupOrderby(1)))
                ggo = Mid(ggo, InStr(1, Trim(ggo), " ") + 1, Len(ggo))

                GroupOrderby(1) = " Order by  " & ggo
            End If


            ' The connect string joins a fixed DSN with the TUID and TPW values. It is set once
            ' before the Select, so every Case uses the same connection.
            cry1.Connect = "dsn=SyrilioSybase;uid=" & TUID & ";pwd=" & TPW

            ' Every Case sets Action to 1 as its report-starting step, after the file name,
            ' formulas and query are assigned. In the Crystal report control, assigning 1 to
            ' Action runs the report with the properties set up to that point.
            Select Case rpt_Name
                Case Report_Name.รายงานรายได้รายหักประจำ
                    ReportNameT = Report_Name.รายงานรายได้รายหักประจำ & " (" & MccInDe.Text & " )" & TmpPeriod

                    ' In every Case that sets them, slot 1 carries TXT_ReportName and slot 2
                    ' carries TXT_Company. Each is written as a formula name, an equals sign and a
                    ' value in single quotes.
                    cry1.Formulas(1) = "TXT_ReportName = '" & ReportNameT & "' "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' With rdbTaxX checked, this report loads IncomeDecuctFix.rpt and Detail is H.
                    ' Otherwise it loads IncomeDeductFix.rpt and Detail is S. The two file names
                    ' are spelled differently, so each option needs its own file on disk.
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\IncomeDecuctFix.rpt"
                        cry1.Formulas(20) = "Detail = 'H'  "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\IncomeDeductFix.rpt"
                        cry1.Formulas(20) = "Detail = 'S'  "
                    End If

                    ' This order is shared by most Cases. GetQuery builds the SQL from rpt_Name
                    ' and Wh, _GGroup is called, and Action then starts the run.
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานตรวจสอบการทำงาน
                    ' The current culture name is saved so it can be restored. English output
                    ' switches th-TH to en-US, and Thai output switches en-US to th-TH; any other
                    ' culture is left as it is. The switch changes what Format produces for MMM
                    ' and yyyy. Under th-TH the month abbreviation is Thai and the year follows
                    ' the Buddhist calendar, which is 543 above the Gregorian year.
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
                        ' English output puts only the pay date in the title. The Thai text names
                        ' the month with ChangeMonthName, which always returns the en-US name. It
                        ' adds ccmYear's year through Year(), which is Gregorian in any culture,
                        ' and then the pay date formatted under the culture just chosen.
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        ' A blank second month gives a single-month title. When MccMonth2 shows a
                        ' value, its displayed text follows the first month's name after a dash.
                        If Trim(MccMonth2.Text) = "" Then
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        Else
                            TmpPeriod = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                        End If
                    End If

                    ' The saved culture is restored as soon as the period text is built. The title
                    ' and company lines below are assembled under the user's own culture.
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ReportNameT = Report_Name.รายงานตรวจสอบการทำงาน
                    ' English output starts from ReportNameE, and Thai output keeps the report's
                    ' own name that was just assigned. The period text is appended in both cases.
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
                    ' Slots 120 to 124 carry the period key, the three HR heading names and the T
                    ' or E language code.
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\CheckPayrollReportSite2.rpt"
                    _GGroup()
                    ' chkWork sets CKWork to S when checked and H when not. The self-built Cases
                    ' set it after _GGroup in the same way.
                    If chkWork.Checked = True Then
                        cry1.Formulas(12) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(12) = "CKWork = 'H'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานPlanOT
                    ' With rdbTaxX checked, this report loads the summary file OTPlanSum.rpt with
                    ' Detail H. Otherwise it loads OTPlanDetail.rpt with Detail S.
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTPlanSum.rpt"
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTPlanDetail.rpt"
                    End If

                    ' Unlike most Cases, the title here is a fixed English text for both
                    ' languages. Only the company line follows the E or T choice.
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
                    ' Only th-TH is switched, to en-US. The CurDate and ToDate literals below then
                    ' carry English month abbreviations and Gregorian years inside #...#. The
                    ' user's culture comes back only after Action, so the run starts under en-US.
                    Dim mCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If mCulDateTime = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If

                    Dim cMText As String
                    ' The title here is the report's own name with no period text added.
                    cMText = Report_Name.รายงานสิทธิการเปลี่ยนแปลงอัตราสะสมกองทุนสำรองเลี้ยงชีพ

                    cry1.Formulas(1) = "TXT_ReportName = '" & cMText & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' NoDetail is fixed at N in this Case. CkSalry is N when chkNoSal is checked
                    ' and Y otherwise.
                    cry1.Formulas(20) = "NoDetail = 'N' "
                    If chkNoSal.Checked = True Then
                        cry1.Formulas(21) = "CkSalry = 'N' "
                    Else
                        cry1.Formulas(21) = "CkSalry = 'Y' "
                    End If
                    ' .Date drops the time part, so only the day of clcSDate and clcEDate is
                    ' formatted into the range literals.
                    cry1.Formulas(30) = "CurDate = #" & Format(clcSDate.Value.Date, "dd/MMM/yyyy") & "# "
                    cry1.Formulas(31) = "ToDate = #" & Format(clcEDate.Value.Date, "dd/MMM/yyyy") & "# "
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentSelmedorRequest.rpt "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(mCulDateTime)


                Case Report_Name.รายงานนำจ่ายค่าคอมมิชชั่น, Report_Name.รายงานเงินจ่ายล่วงหน้า
                    ' Here the switch goes only from en-US to th-TH, whatever the language radio
                    ' says. The title's pay date and the FDate and TDate strings then follow the
                    ' th-TH calendar.
                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If TMPTHCulDateTime = "en-US" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                    End If

                    ' ChangeMonthNameL gives the Thai month name unless _TorE is E. The pay date
                    ' is formatted under the culture chosen just above.
                    If Trim(MccMonth2.Text) = "" Then
                        tAdvance = " เดือน " & ChangeMonthNameL(mccMonth.Value, _TorE) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    Else
                        tAdvance = " เดือน " & ChangeMonthNameL(mccMonth.Value, _TorE) & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    End If


                    ' Joining a Date to a string converts it with the current culture. Because
                    ' .Date sets the time to midnight, only the short date is written. When th-TH
                    ' is active, that is the th-TH short date pattern with a Buddhist year.
                    cry1.Formulas(30) = "FDate = '" & clcSDate.Value.Date & "'"
                    cry1.Formulas(31) = "TDate = '" & clcEDate.Value.Date & "'"

                    ' The culture is restored before the title is assembled; tAdvance already
                    ' holds its formatted text.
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

                    ' For both reports the title is the report's own name followed by tAdvance,
                    ' and TmpCompanyName supplies the company line.
                    cry1.Formulas(1) = "TXT_ReportName = '" & ReportNameT & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' The advance report and the commission report each load their own layout
                    ' file.
                    If rpt_Name = Report_Name.รายงานเงินจ่ายล่วงหน้า Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\WELVELIAAdvance.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\WELVELIACommission.rpt "
                    End If
                    If rdoTorE.Checked = True Then
                        cry1.Formulas(22) = "Detail = 'H' "
                    Else
                        cry1.Formulas(22) = "Detail = 'S' "
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานสรุปค่าจ้างและค่าล่วงเวลา
                    ' Only th-TH is switched to en-US. MMMM then gives an English month name and
                    ' yyyy a Gregorian year for the English-only title below.
                    Dim mCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If mCulDateTime = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If


                    Dim mText0 As String
                    ' The title reads "Wage and OT AS OF", then the pay date's full month name, a
                    ' comma and the year. In this Case the company line is always the English
                    ' name.
                    mText0 = "Wage and OT AS OF " & Format(Me.calenPayDate.Value, "MMMM , yyyy")

                    cry1.Formulas(1) = "TXT_ReportName = '" & mText0 & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\SumPayrollReportG.rpt "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(mCulDateTime)

                Case Report_Name.รายงานสรุปการจ่ายเงินเดือน
                    ' HeadDate("N") supplies the date text appended after MccInDe's text in
                    ' parentheses.
                    Dim strDate As String = HeadDate("N")
                    Dim mText As String
                    mText = Report_Name.รายงานสรุปการจ่ายเงินเดือน & " (" & MccInDe.Text & " )" & strDate

                    cry1.Formulas(1) = "TXT_ReportName = '" & mText & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\SumPayrollReport.rpt "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    ' HCond lists every row of gexLoanDetail: Column1's text, two spaces,
                    ' Column4's text, then five spaces. Rows (A, 1) and (B, 2) give "A  1     B  2
                    ' ", which is placed after txtHeadReport's text.
                    gexLoanDetail.MoveFirst()
                    Dim row_LoanDetail As Janus.Windows.GridEX.GridEXRow() = gexLoanDetail.GetRows
                    Dim _IncomeHeader As String = ""
                    For Each _Row As Janus.Windows.GridEX.GridEXRow In row_LoanDetail
                        _IncomeHeader = _IncomeHeader & _Row.Cells("Column1").Text & "  "
                        _IncomeHeader = _IncomeHeader & _Row.Cells("Column4").Text & "     "

                    Next

                    ' mText is reused. After serving as the title it is overwritten with the
                    ' heading text for HCond, which is assigned after _GGroup and before the run.
                    mText = " งวด  " & txtHeadReport.Text & "  " & _IncomeHeader
                    cry1.Formulas(3) = "HCond = '" & mText & "'"
                    cry1.Action = 1

                Case Report_Name.รายงานรายได้รายหักแต่ละรายการ
                    ' This Case switches no culture, so the pay date in the title is formatted
                    ' with whatever culture the thread already has.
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

                    ' Both options load IncomeDeductEach.rpt. rdbTaxX decides only Detail: H when
                    ' checked and S when not.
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

                ' This and the next two Cases share one shape: a fixed file, the report's own name
                ' as title, the company name by language, then the query, _GGroup and the run.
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
                    ' The OT report also receives the language code in slot 124, set after the
                    ' query.
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite
                    ' GetCol1 has to come first. It loads the configuration row into
                    ' drConfigReportPR and fills the column formulas, and GetHCol then reads the
                    ' same row for the headings.
                    GetCol1()
                    GetHCol()

                    ' Same culture switch as the checking report above, and it is undone once
                    ' TmpPeriod is built.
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


                    ' For Thai output ReportNameT is extended with the period instead of being
                    ' reset, so it keeps whatever text it held when this Case began.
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
                    ' GetCol1 filled slots 120 to 124 with column formulas a moment ago. The YMP,
                    ' HR and Lang assignments here replace them, and the outcome depends on them
                    ' staying after the GetCol1 call.
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    ' The layout comes from GetFileReportProject, which chooses by PaperSize,
                    ' NColumn and rdbTaxX and picks Site files for this report.
                    cry1.ReportFileName = GetFileReportProject()
                    _GGroup()
                    If chkWork.Checked = True Then
                        cry1.Formulas(12) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(12) = "CKWork = 'H'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานรายละเอียดกองทุนสำรองเลี้ยงชีพ
                    ' Only th-TH is switched to en-US, so the CurDate literal and the title's date
                    ' get English month abbreviations and a Gregorian year.
                    Dim mCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If mCulDateTime = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If


                    Dim cMText As String
                    ' The title names the fund calculation date from calenPayDate. The same date
                    ' goes to CurDate as a #...# literal.
                    cMText = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ & " ( วันที่คิดกองทุน " & Format(Me.calenPayDate.Value.Date, "dd/MMM/yyyy") & " ) "

                    cry1.Formulas(1) = "TXT_ReportName = '" & cMText & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' NoDetail is fixed at N in this Case, and the language code goes to slot 124.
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

                ' TmpFrm picks the layout: F loads PersonReduceForm.rpt, D loads
                ' PersonReduceFormData.rpt, and any other value loads PersonReduceFormSP.rpt.
                Case Report_Name.แบบแจ้งรายการเพื่อหักค่าลดหย่อน
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานแสดงค่าลดหย่อนพนักงาน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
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
                    ' Slots 20 to 25 pass the six labels LabelT(0) to LabelT(5) as Cmb1 to Cmb6.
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
                    ' This Case sets the same six label slots as the one above but loads
                    ' PersonOrganize.rpt.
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

                ' This Case uses a fixed file and title, the language code in slot 124, then the
                ' query, _GGroup and the run.
                Case Report_Name.รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานตรวจสอบการเข้ากองทุนสำรองเลี้ยงชีพ & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PersonCheckPF.rpt "
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1


                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ
                    ' Here GetCol is called where the other self-built Cases call GetCol1. GetHCol
                    ' then reads drConfigReportPR for the headings.
                    GetCol()
                    GetHCol()

                    Dim HeadCompany As String

                    If Not CkGroup = "" Then
                        HeadCompany = CompanyNameE
                    Else
                        HeadCompany = CompanyNameE
                    End If

                    ' Same culture switch pattern. It governs the dd/MM/yyyy pay date written to
                    ' slot 125.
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
                        TmpPeriod = "PayDate " & Format(Me.calenPayDate.Value, "dd/MM/yyyy")
                        TmpPeriod = ChangeMonthName(mccMonth.Value)
                        ' PayDate in slot 125 uses the all-digit dd/MM/yyyy form under the culture
                        ' just chosen, so th-TH gives a Buddhist year.
                        cry1.Formulas(125) = "PayDate = '" & Format(Me.calenPayDate.Value, "dd/MM/yyyy") & "'"
                    Else
                        If Trim(MccMonth2.Text) = "" Then
                            TmpPeriod = ChangeMonthName(mccMonth.Value)
                        Else
                            TmpPeriod = ChangeMonthName(mccMonth.Value)
                        End If
                        cry1.Formulas(125) = "PayDate = '" & Format(Me.calenPayDate.Value, "dd/MM/yyyy") & "'"
                    End If

                    ' The culture is restored before the title is built.
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ' The title joins a colon, the English month name, ReportNameE, a dash and
                    ' CkGroup. With month 3 it starts " : March ".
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
                    ' rdbTaxA checked loads PayrollReportSP.rpt, and any other tax option loads
                    ' FPayrollReportSP.rpt.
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
                    ' This configuration listing makes no _GGroup call. Its language slot is set
                    ' after the query.
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการตั้งค่างวดการประมวลผล & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ConfigPeriod.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.Action = 1

                ' This Case sets neither a language slot nor a _GGroup call.
                Case Report_Name.รายงานการตั้งค่ารายการได้รายการหัก
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการตั้งค่ารายการได้รายการหัก & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ConfigIncome.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานรายได้รายหักแต่ละคน
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานรายได้รายหักแต่ละคน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' The Thai file is chosen when either Lang or _TorE is T; otherwise the E file
                    ' is used.
                    If Lang = "T" Or _TorE = "T" Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\IncomeDeduct.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\IncomeDeductE.rpt "
                    End If
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)

                    _GGroup()
                    cry1.Action = 1

                ' This Case uses a fixed PayrollReport.rpt. The language code goes to slot 124
                ' after _GGroup.
                Case Report_Name.รายงานการจ่ายเงินเดือน
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการจ่ายเงินเดือน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReport.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"
                    cry1.Action = 1

                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง, Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล
                    ' GetFileReport is called here once without its result being used. Only its
                    ' effects on showdate and chkNameRPT remain from this call, and the path comes
                    ' from the second call below.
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

                    ' For these two reports the English period text has the same shape as the Thai
                    ' one, with Month and PayDate in place of the Thai words.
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
                    ' The culture is restored once the period text is built and before the title
                    ' is chosen.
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

                    ' As in the Site Case, these assignments replace what GetCol1 wrote into slots
                    ' 120 to 124.
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                    cry1.Formulas(124) = "Lang = '" & _TorE & "'"

                    ' The second GetFileReport call supplies the layout path actually used.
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
                    ' Same culture switch, used for the pay date inside the bank title.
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

                    ' With ChkDiskBank A, a fee of zero loads ReportToBank.rpt and any other fee
                    ' loads ReportToBankFee.rpt. Val reads the leading number, so blank or
                    ' non-numeric text counts as 0 and 15.50 gives 15.5. Any other ChkDiskBank
                    ' value loads ReportToBankS.rpt with no Fee or Detail formula.
                    If ChkDiskBank = "A" Then
                        If Val(txtFee.Text & "") = 0 Then
                            cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ReportToBank.rpt "
                            cry1.Formulas(21) = "Fee = " & Val(txtFee.Text) & " "

                            ' In both fee layouts, chkNoDetail checked sends Detail H and
                            ' unchecked sends S.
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
                        ' This Case sets no Fee or Detail slot, so the layout runs with only the
                        ' title and company formulas set in this Case.
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ReportToBankS.rpt "
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                ' The slip formats only the pay date under the switched culture.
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
                    ' Hno is the pay date formatted under the culture just chosen. The culture is
                    ' restored before Action here, whereas the self-built slip below restores it
                    ' only after Action.
                    TmpPeriod = Format(Me.calenPayDate.Value, "dd/MMM/yyyy")

                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานใบแจ้งเงินเดือน & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Hno = '" & TmpPeriod & "'"
                    ' HCmb1 takes the second label, LabelT(1).
                    cry1.Formulas(40) = "HCmb1 = '" & LabelT(1) & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Slip.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    cry1.Action = 1

                ' The self-built slip fills columns with GetCol and then reads headings with
                ' GetHCol.
                Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง
                    GetCol()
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

                    ' The period text is appended to ReportNameT as it stands, for both languages.
                    ReportNameT = ReportNameT & " " & TmpPeriod
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    If Lang = "T" Or _TorE = "T" Then
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                    Else
                        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    End If
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    ' PayDate uses dd/MMM/yyyy under the switched culture, so Thai output gets a
                    ' Thai month abbreviation and a Buddhist year.
                    cry1.Formulas(121) = "PayDate = '" & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & "'"

                    ' Thai output sends the month control's displayed text. English output sends
                    ' the en-US name of its numeric value, so 3 gives March.
                    If Lang = "T" Or _TorE = "T" Then
                        cry1.Formulas(122) = "MM = '" & mccMonth.Text & "'"
                    Else
                        cry1.Formulas(122) = "MM = '" & ChangeMonthName(CInt(Val(mccMonth.Text))) & "'"
                    End If
                    ' GetFileReportSlip also sets CkFormSlip, which the test further down reads.
                    ' The file must therefore be chosen before that test.
                    cry1.ReportFileName = GetFileReportSlip()


                    ' SDate and EDate are sent only when both date boxes hold a date. Otherwise
                    ' both slots receive empty strings.
                    If clcSDate.IsNullDate = False And clcEDate.IsNullDate = False Then
                        cry1.Formulas(134) = "SDate = '" & Format(Me.clcSDate.Value, "dd/MMM/yyyy") & "'"
                        cry1.Formulas(135) = "EDate = '" & Format(Me.clcEDate.Value, "dd/MMM/yyyy") & "'"

                    Else
                        cry1.Formulas(134) = ""
                        cry1.Formulas(135) = ""
                    End If

                    _GGroup()


                    ' NameOT1 to NameOT5 are filled only by GetName, which this Case does not
                    ' call. They hold whatever an earlier GetName call left, or are empty if none
                    ' has run.
                    cry1.Formulas(125) = "HOT1 = '" & NameOT1 & "'"
                    cry1.Formulas(126) = "HOT2 = '" & NameOT2 & "'"
                    cry1.Formulas(127) = "HOT3 = '" & NAmeOT3 & "'"
                    cry1.Formulas(128) = "HOT4 = '" & NameOT4 & "'"
                    cry1.Formulas(129) = "HOT5 = '" & NameOT5 & "'"
                    cry1.Formulas(130) = "Lang = '" & _TorE & "'"
                    ' For the SP slip form, which GetFileReportSlip chooses for PaperSize 3, slot
                    ' 141 is cleared. The other forms get HCmb1 from LabelT(1).
                    If CkFormSlip = "SP" Then
                        cry1.Formulas(141) = ""
                    Else
                        cry1.Formulas(141) = "HCmb1 = '" & LabelT(1) & "'"
                    End If

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1
                    ' The culture comes back only after Action, so the run itself starts under the
                    ' switched culture.
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)

                Case Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
                    ' The tax sheet title adds the month text and period text with no culture
                    ' switch.
                    TmpPeriod = "  เดือน " & mccMonth.Text & " งวด   " & ccmPeriod.Text & " "
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานใบแสดงวิธีคำนวณภาษี & TmpPeriod & "' "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' rdbTaxX checked loads PRCalTaxX.rpt and any other option loads
                    ' PRCalTaxA.rpt. This Case makes no _GGroup call.
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PRCalTaxX.rpt"
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PRCalTaxA.rpt"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ

                    ' Only th-TH is switched to en-US for this fund report. The user's culture is
                    ' restored after Action.
                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If TMPTHCulDateTime = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If

                    Dim cMText As String

                    ' For one customer code the title goes to slot 33, and GetPeriod_Ci receives
                    ' Startdate and EndDate before they are turned into the StartPeriod and
                    ' EndPeriod formulas.
                    If ChkCust = "ci" Then
                        cMText = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ & " เดือน " & mccMonth.Text & "  " & ccmYear.Text
                        GetPeriod_Ci(Startdate, EndDate)
                        ' CDate parses the stored text under the thread culture, which is en-US
                        ' here if it was th-TH. ToString with CIEN then writes yyyy,MM,dd in
                        ' Gregorian digits, so the slot reads date(YYYY,MM,DD) whatever the thread
                        ' culture.
                        cry1.Formulas(31) = "StartPeriod = date(" & CDate(Startdate).ToString("yyyy,MM,dd", CIEN) & ") "
                        cry1.Formulas(32) = "EndPeriod = date(" & CDate(EndDate).ToString("yyyy,MM,dd", CIEN) & ") "
                        cry1.Formulas(33) = "TXT_ReportName-CI = '" & cMText & "'"
                    Else
                        cMText = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ & " ( วันที่คิดกองทุน " & Format(Me.calenPayDate.Value.Date, "dd/MMM/yyyy") & " ) "
                    End If


                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' rdbTaxX checked sends NoDetail Y. chkNoSal checked sends CkSalry N.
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

                    ' CurDate is written as a #dd/MMM/yyyy# literal under en-US when the thread
                    ' was th-TH.
                    cry1.Formulas(30) = "CurDate = #" & Format(Me.calenPayDate.Value.Date, "dd/MMM/yyyy") & "# "
                    ' Two customer codes have their own layouts. Every other customer gets
                    ' ProvidentF_Ovr.rpt plus PFCode_E, which is N when rbEmpCode is checked and Y
                    ' otherwise.
                    If ChkCust = "PWCIAS" Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentF_Ovr_pwcias.rpt "
                    ElseIf ChkCust = "ci" Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentF_Ovr_Ci.rpt "
                    Else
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

                ' This Case uses the same two-way culture switch, undone before the title is
                ' assembled.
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


                    ' The English text uses the month text, the period text and the Gregorian year
                    ' from Year(). The Thai text uses the month text and the year.
                    If Lang = "E" Or _TorE = "E" Then
                        TmpPeriod = "  as " & mccMonth.Text & "   " & ccmPeriod.Text & " , " & Year(ccmYear.Value)
                    Else
                        TmpPeriod = " เดือน " & mccMonth.Text & " ปี " & Year(ccmYear.Value)
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ReportNameT = Report_Name.รายงานกท20 & " " & TmpPeriod
                    cry1.Formulas(1) = "TXT_ReportName = '" & ReportNameT & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "' "
                    ' Limited and Rate are sent as bare numbers from Val. Blank boxes send 0, and
                    ' 750abc sends 750.
                    cry1.Formulas(20) = "Limited = " & Val(TxtInc.Text) & " "
                    cry1.Formulas(21) = "Rate = " & Val(txtRate.Text) & " "
                    ' chkYear unchecked loads SSFYear.rpt, and checked loads SSFYearYTD.rpt.
                    If chkYear.Checked = False Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\SSFYear.rpt "

                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\SSFYearYTD.rpt "
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                ' This Case and the next use a fixed file and the report's own name, then the
                ' query, _GGroup and the run.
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
                    ' Same preparation as the other self-built Cases: GetCol1, then GetHCol, then
                    ' a GetFileReport call whose result is not kept. The layout comes from the
                    ' later call.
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
                        ' The Thai title uses the month control's displayed text rather than
                        ' ChangeMonthName.
                        TmpPeriod = " เดือน " & mccMonth.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ReportNameT = ReportNameT & " " & TmpPeriod
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' Slots 120 to 123 replace GetCol1's column formulas there. This Case sets no
                    ' Lang slot, so slot 124 keeps the FCol207 formula GetCol1 wrote.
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
                    ' No culture switch here, so the pay date follows the thread culture.
                    TmpPeriod = " เดือน " & mccMonth.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(Me.calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานควบคุมการจ่ายเงินเดือน & TmpPeriod & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' chkNS checked sends NS S, and chkNoDetail checked sends Detail H.
                    If chkNS.Checked = True Then
                        cry1.Formulas(20) = "NS = 'S' "
                    Else
                        cry1.Formulas(20) = "NS = 'H' "
                    End If
                    If chkNoDetail.Checked = True Then
                        cry1.Formulas(22) = "Detail = 'H' "

                    Else
                        cry1.Formulas(22) = "Detail = 'S' "
                    End If
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\RecievePayment.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                ' This Case uses a fixed bonus layout, the report's own name, then the query,
                ' _GGroup and the run.
                Case Report_Name.รายงานการจ่ายโบนัส
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการจ่ายโบนัส & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\TmpBonus.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี
                    ' Same preparation as the other self-built Cases, but the layout is taken from
                    ' GetFileReport2, which has year-end and comparison variants.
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
                        ' The Thai year-end title shows the month range from the two month
                        ' controls' text and the Gregorian year.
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
                    ' As in the accumulated Case, slots 120 to 123 are replaced and slot 124 keeps
                    ' GetCol1's entry.
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                    ' GetFileReport2 chooses the year-end layout, including its _new variants when
                    ' totals rows exist.
                    cry1.ReportFileName = GetFileReport2()
                    _GGroup()
                    If chkWork.Checked = True Then
                        cry1.Formulas(12) = "CKWork = 'S'"
                    Else
                        cry1.Formulas(12) = "CKWork = 'H'"
                    End If
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Action = 1

                Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ
                    ' GetFileReport2 is called here once without its result being kept, and the
                    ' path used comes from the later call.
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
                        ' The Thai period spans from the second controls' month and year to the
                        ' first controls' month and year.
                        TmpPeriod = " เดือน " & MccMonth2.Text & "  " & Year(ccmYear2.Value) & " ถึง เดือน  " & mccMonth.Text & "  " & Year(ccmYear.Value)
                        TmpPeriod = ""
                        TmpPeriod = " รายงานเปรียบเทียบการจ่ายเงินเดือนระหว่างงวด   เดือน " & MccMonth2.Text & "  " & Year(ccmYear2.Value) & " ถึง เดือน  " & mccMonth.Text & "  " & Year(ccmYear.Value)
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
                    ' The title is the period text alone, with no report name in front.
                    ReportNameT = TmpPeriod
                    cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' YMP and YMP2 carry the two period keys, and the HR names move to slots 122
                    ' to 124. Together with CkType in slot 125, all of slots 120 to 125 hold this
                    ' Case's values instead of GetCol1's.
                    cry1.Formulas(120) = "YMP = '" & TmpPeriod1 & "'"
                    cry1.Formulas(121) = "YMP2 = '" & TmpPeriod2 & "'"
                    cry1.Formulas(122) = "HR1 = '" & NameSP1 & "'"
                    cry1.Formulas(123) = "HR2 = '" & NameSP2 & "'"
                    cry1.Formulas(124) = "HR3 = '" & NameSP3 & "'"
                    ' CkType follows the same precedence used to build TmpPeriod1 and TmpPeriod2:
                    ' Y with ChkYearAll, M with chkmonth, and P otherwise.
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
                    ' GetName runs first so the OT headings hold the company's values before they
                    ' are copied into slots 125 to 129.
                    GetName()
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล1 & "  เดือน " & mccMonth.Text & " งวด  " & ccmPeriod.Text & "" & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    ' This layout takes the three HR names as T26 to T28. BeforeProcessAll.rpt
                    ' below takes them as T25 to T27.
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
                    ' GetName refreshes the OT headings here as well. With no company row it
                    ' leaves the previous values in place.
                    GetName()
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานตรวจสอบข้อมูลก่อนประมวลผล1 & "  เดือน " & mccMonth.Text & " งวด  " & ccmPeriod.Text & "" & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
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
                    ' The title is a Crystal expression: a quoted literal joined with & to
                    ' IncomeName's quoted value.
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
                    ' Same heading slots as the first before-processing Case, but this one loads
                    ' BeforeProcessM.rpt.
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

                ' This Case uses a fixed cash layout and the report's own name, then the query,
                ' _GGroup and the run.
                Case Report_Name.รายงานการจ่ายเงินสด
                    cry1.Formulas(1) = "TXT_ReportName = '" & Report_Name.รายงานการจ่ายเงินสด & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\CashReport.rpt "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()
                    cry1.Action = 1

                Case Report_Name.รายงานตรวจสอบข้อมูลเงินเดือน
                    ' One customer code gets a different fixed title; all others get the report's
                    ' own name.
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
                    ' Only th-TH is switched to en-US for this fund layout, and the culture is
                    ' restored after Action.
                    Dim TMPTHCulDateTime As String = CultureInfo.CurrentCulture.Name

                    If TMPTHCulDateTime = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If
                    ' The company line here is always the English name.
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                    If rdbTaxX.Checked = True Then
                        cry1.Formulas(20) = "NoDetail = 'Y' "
                    Else
                        cry1.Formulas(20) = "NoDetail = 'N' "
                    End If

                    ' SaveTxtP rewrites the comment text file from the five text boxes before
                    ' getPFTis is called.
                    SaveTxtP()
                    getPFTis()

                    ' Slots 200 to 202 carry the pay date, txtFee's text as FundName and txtVat's
                    ' text as PFComCode.
                    cry1.Formulas(200) = "Paydate = '" & Format(Me.calenPayDate.Value.Date, "dd/MMM/yyyy") & "' "
                    cry1.Formulas(201) = "FundName = '" & txtFee.Text & "' "
                    cry1.Formulas(202) = "PFComCode = '" & txtVat.Text & "' "

                    ' Each of the five Try blocks reads row 0 of one numbered table. A missing
                    ' table, a missing row or a failed read drops to its Catch, which sends an
                    ' empty code and id 0. Val turns the id text into a number, so 12 gives 12 and
                    ' blank gives 0.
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
                    ' IDShow receives the Boolean as text, True or False, taken from ChkPFID.
                    cry1.Formulas(212) = "IDShow = " & TmpIDShow & ""
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\ProvidentF_RenvenexNew.rpt "

                    ' For one customer code the filter is rewritten. The first code name found in
                    ' Wh decides which lookup table and columns ChkCMB is given. Wh is then
                    ' replaced by an in-list on the person's matching ID column, built from
                    ' Call_per.
                    If ChkCust = "stdcan" Then
                        Dim Call_per As String = ""
                        ' The checks run in this order and stop at the first hit. A filter
                        ' mentioning both Cmb1Code and PositionCode therefore becomes only the
                        ' CMB1ID in-list, and no other condition in Wh survives the rewrite.
                        If Wh <> "" Then
                            'create condition and combination from DropDown
                            If Wh.IndexOf("Cmb1Code") > 0 Then
                                ChkCMB("PNM_CMB1", "cmb1Code", "cmb1ID", Wh, Call_per)
                                ' The rewritten Wh holds only this in-list. GetQuery below
                                ' receives it, and the next click rebuilds Wh from _Wh().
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
                                Wh = Wh
                            End If
                        End If
                    End If

                    ' The query is built from Wh as possibly rewritten above. CoPerson goes to
                    ' slot 214 after it.
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    cry1.Formulas(214) = "CoPerson = '" & CoPerson & "' "
                    cry1.Action = 1
                    System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(TMPTHCulDateTime)
            End Select

            ' Lang returns to its value from before the click, undoing the radio and forced-T
            ' changes.
            Lang = OldLang

        Catch ex As Exception
            ' Any exception from the steps above ends here in a single message box. Steps after
            ' the failing one, including the Lang and culture restores, do not run.
            MsgBox(ex.Message & Err.Description)

        End Try

    End Sub

    ''' <summary>
    ''' Turns any value into SQL literal text by doubling single quotes. Nothing and DBNull give an
    ''' empty string, and a'b gives a''b. The surrounding quotes are not added here; the callers
    ''' write them.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll, FrmReportPayrollDiff, FrmReportPayrollPerInout, FrmReportPayrollnew.
    Public IncomeName As String
    ''' <summary>
    ''' NameOT1 to NameOT5 are OT heading texts filled by GetName and read by the slip and
    ''' before-processing Cases. Until GetName finds a row they are Nothing, which joins as empty
    ''' text.
    ''' </summary>
    Dim NameOT1 As String
    Dim NameOT2 As String
    Dim NAmeOT3 As String
    Dim NameOT4 As String
    Dim NameOT5 As String
    ''' <summary>
    ''' This holds the company name for slot 2, set from CompanyNameT or CompanyNameE by the
    ''' language radio at the start of every click.
    ''' </summary>
    Private TmpCompanyName As String
    ''' <summary>
    ''' Loads the PRT_ConfigPayrollReport row for the id in MccConfigReport into drConfigReportPR
    ''' and turns its 40 column field texts into Crystal formulas. Each field text becomes a pair of
    ''' slots from FindFC, a first part and an overflow part, in slots 22 to 69 and 120 to 151.
    ''' English field texts go unsplit to slots 152 to 191, leaving 70 to 119 for GetHCol's
    ''' headings. An empty result shows a prompt and returns, leaving drConfigReportPR and every
    ''' slot as they were.
    ''' </summary>
    Private Sub GetCol1()  ''หัวลดท้ายลด,ท้ายเพิ่ม,รวมเต็ม,รายการแปลกๆ
        ' The whole dataset is cleared first, so no row from a previous report id can be read.
        Me.dsConfigReportPR.Clear()
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        ' The table may not exist on the first call. Any exception from clearing it is ignored.
        Try
            Me.dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try
        ' GetDataset fills the ConfigReportPR table from sqlStr.
        Me.daConfigReportPR.GetDataset(Me.dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With no configuration row the method stops here. The caller carries on with whatever
        ' drConfigReportPR and the slots already held.
        If Me.dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If

        ' Only row 0 is used. GetConfigReport runs next, and the field texts below are read from
        ' this same row.
        drConfigReportPR = Me.dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        GetConfigReport()

        ' For the 20 first-group columns, column 1m of the row goes to slots 22+2(m-1) and
        ' 23+2(m-1), so Column15field lands in slots 30 and 31. FindFC sets FC1 and FC2, which are
        ' read straight away, so each FindFC call must stay right before its pair of assignments.
        FindFC(GetFCol1(drConfigReportPR("Column11field") & ""))
        Cry1.Formulas(22) = "FCol101  =" & FC1
        Cry1.Formulas(23) = "FC101_1 = " & FC2
        FindFC(GetFCol1(drConfigReportPR("Column12field") & ""))
        Cry1.Formulas(24) = "FCol102  =" & FC1
        Cry1.Formulas(25) = "FC102_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column13field") & ""))
        Cry1.Formulas(26) = "FCol103  =" & FC1
        Cry1.Formulas(27) = "FC103_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column14field") & ""))
        Cry1.Formulas(28) = "FCol104  =" & FC1
        Cry1.Formulas(29) = "FC104_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column15field") & ""))
        Cry1.Formulas(30) = "FCol105  =" & FC1
        Cry1.Formulas(31) = "FC105_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column16field") & ""))
        Cry1.Formulas(32) = "FCol106  =" & FC1
        Cry1.Formulas(33) = "FC106_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column17field") & ""))
        Cry1.Formulas(34) = "FCol107  =" & FC1
        Cry1.Formulas(35) = "FC107_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column18field") & ""))
        Cry1.Formulas(36) = "FCol108 =" & FC1
        Cry1.Formulas(37) = "FC108_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column19field") & ""))
        Cry1.Formulas(38) = "FCol109 =" & FC1
        Cry1.Formulas(39) = "FC109_1 = " & FC2

        ' Two-digit column numbers follow the same rule: Column110field is m = 10 and lands in
        ' slots 40 and 41.
        FindFC(GetFCol1(drConfigReportPR("Column110field") & ""))
        Cry1.Formulas(40) = "FCol110 =" & FC1
        Cry1.Formulas(41) = "FC110_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column111field") & ""))
        Cry1.Formulas(42) = "FCol111 =" & FC1
        Cry1.Formulas(43) = "FC111_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column112field") & ""))
        Cry1.Formulas(44) = "FCol112 =" & FC1
        Cry1.Formulas(45) = "FC112_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column113field") & ""))
        Cry1.Formulas(46) = "FCol113 =" & FC1
        Cry1.Formulas(47) = "FC113_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column114field") & ""))
        Cry1.Formulas(48) = "FCol114 =" & FC1
        Cry1.Formulas(49) = "FC114_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column115field") & ""))
        Cry1.Formulas(50) = "FCol115 =" & FC1
        Cry1.Formulas(51) = "FC115_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column116field") & ""))
        Cry1.Formulas(52) = "FCol116 =" & FC1
        Cry1.Formulas(53) = "FC116_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column117field") & ""))
        Cry1.Formulas(54) = "FCol117 =" & FC1
        Cry1.Formulas(55) = "FC117_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column118field") & ""))
        Cry1.Formulas(56) = "FCol118 =" & FC1
        Cry1.Formulas(57) = "FC118_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column119field") & ""))
        Cry1.Formulas(58) = "FCol119 =" & FC1
        Cry1.Formulas(59) = "FC119_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column120field") & ""))
        Cry1.Formulas(60) = "FCol120 =" & FC1
        Cry1.Formulas(61) = "FC120_1 = " & FC2

        ' The first four second-group columns continue at slots 62 to 69.
        FindFC(GetFCol1(drConfigReportPR("Column21field") & ""))
        Cry1.Formulas(62) = "FCol201 =" & FC1
        Cry1.Formulas(63) = "FC201_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column22field") & ""))
        Cry1.Formulas(64) = "FCol202 =" & FC1
        Cry1.Formulas(65) = "FC202_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column23field") & ""))
        Cry1.Formulas(66) = "FCol203 =" & FC1
        Cry1.Formulas(67) = "FC203_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column24field") & ""))
        Cry1.Formulas(68) = "FCol204 =" & FC1
        Cry1.Formulas(69) = "FC204_1 = " & FC2


        ' From Column25field on, the pairs jump to slot 120, with column 2m going to 120+2(m-5).
        ' Column220field ends at slots 150 and 151, so slots 70 to 119 stay free for GetHCol.
        FindFC(GetFCol1(drConfigReportPR("Column25field") & ""))
        Cry1.Formulas(120) = "FCol205 =" & FC1
        Cry1.Formulas(121) = "FC205_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column26field") & ""))
        Cry1.Formulas(122) = "FCol206 =" & FC1
        Cry1.Formulas(123) = "FC206_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column27field") & ""))
        Cry1.Formulas(124) = "FCol207 =" & FC1
        Cry1.Formulas(125) = "FC207_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column28field") & ""))
        Cry1.Formulas(126) = "FCol208 =" & FC1
        Cry1.Formulas(127) = "FC208_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column29field") & ""))
        Cry1.Formulas(128) = "FCol209 =" & FC1
        Cry1.Formulas(129) = "FC209_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column210field") & ""))
        Cry1.Formulas(130) = "FCol210 =" & FC1
        Cry1.Formulas(131) = "FC210_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column211field") & ""))
        Cry1.Formulas(132) = "FCol211 =" & FC1
        Cry1.Formulas(133) = "FC211_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column212field") & ""))
        Cry1.Formulas(134) = "FCol212 =" & FC1
        Cry1.Formulas(135) = "FC212_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column213field") & ""))
        Cry1.Formulas(136) = "FCol213 =" & FC1
        Cry1.Formulas(137) = "FC213_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column214field") & ""))
        Cry1.Formulas(138) = "FCol214 =" & FC1
        Cry1.Formulas(139) = "FC214_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column215field") & ""))
        Cry1.Formulas(140) = "FCol215 =" & FC1
        Cry1.Formulas(141) = "FC215_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column216field") & ""))
        Cry1.Formulas(142) = "FCol216 =" & FC1
        Cry1.Formulas(143) = "FC216_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column217field") & ""))
        Cry1.Formulas(144) = "FCol217 =" & FC1
        Cry1.Formulas(145) = "FC217_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column218field") & ""))
        Cry1.Formulas(146) = "FCol218 =" & FC1
        Cry1.Formulas(147) = "FC218_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column219field") & ""))
        Cry1.Formulas(148) = "FCol219 =" & FC1
        Cry1.Formulas(149) = "FC219_1 = " & FC2

        FindFC(GetFCol1(drConfigReportPR("Column220field") & ""))
        Cry1.Formulas(150) = "FCol220 =" & FC1
        Cry1.Formulas(151) = "FC220_1 = " & FC2

        ' English field texts skip FindFC. Each is wrapped in double quotes with two leading
        ' spaces and one trailing space, so A,B becomes "  A,B ". Column 1m goes to slot 151+m.
        Cry1.Formulas(152) = "FCol101E = " & """" & "  " & GetFCol1(drConfigReportPR("Column11fieldE") & "") & " " & """"
        Cry1.Formulas(153) = "FCol102E = " & """" & "  " & GetFCol1(drConfigReportPR("Column12fieldE") & "") & " " & """"
        Cry1.Formulas(154) = "FCol103E = " & """" & "  " & GetFCol1(drConfigReportPR("Column13fieldE") & "") & " " & """"
        Cry1.Formulas(155) = "FCol104E = " & """" & "  " & GetFCol1(drConfigReportPR("Column14fieldE") & "") & " " & """"
        Cry1.Formulas(156) = "FCol105E = " & """" & "  " & GetFCol1(drConfigReportPR("Column15fieldE") & "") & " " & """"
        Cry1.Formulas(157) = "FCol106E = " & """" & "  " & GetFCol1(drConfigReportPR("Column16fieldE") & "") & " " & """"
        Cry1.Formulas(158) = "FCol107E = " & """" & "  " & GetFCol1(drConfigReportPR("Column17fieldE") & "") & " " & """"
        Cry1.Formulas(159) = "FCol108E = " & """" & "  " & GetFCol1(drConfigReportPR("Column18fieldE") & "") & " " & """"
        Cry1.Formulas(160) = "FCol109E = " & """" & "  " & GetFCol1(drConfigReportPR("Column19fieldE") & "") & " " & """"
        Cry1.Formulas(161) = "FCol110E = " & """" & "  " & GetFCol1(drConfigReportPR("Column110fieldE") & "") & " " & """"
        Cry1.Formulas(162) = "FCol111E = " & """" & "  " & GetFCol1(drConfigReportPR("Column111fieldE") & "") & " " & """"
        Cry1.Formulas(163) = "FCol112E = " & """" & "  " & GetFCol1(drConfigReportPR("Column112fieldE") & "") & " " & """"
        Cry1.Formulas(164) = "FCol113E = " & """" & "  " & GetFCol1(drConfigReportPR("Column113fieldE") & "") & " " & """"
        Cry1.Formulas(165) = "FCol114E = " & """" & "  " & GetFCol1(drConfigReportPR("Column114fieldE") & "") & " " & """"
        Cry1.Formulas(166) = "FCol115E = " & """" & "  " & GetFCol1(drConfigReportPR("Column115fieldE") & "") & " " & """"
        Cry1.Formulas(167) = "FCol116E = " & """" & "  " & GetFCol1(drConfigReportPR("Column116fieldE") & "") & " " & """"
        Cry1.Formulas(168) = "FCol117E = " & """" & "  " & GetFCol1(drConfigReportPR("Column117fieldE") & "") & " " & """"
        Cry1.Formulas(169) = "FCol118E = " & """" & "  " & GetFCol1(drConfigReportPR("Column118fieldE") & "") & " " & """"
        Cry1.Formulas(170) = "FCol119E = " & """" & "  " & GetFCol1(drConfigReportPR("Column119fieldE") & "") & " " & """"
        Cry1.Formulas(171) = "FCol120E = " & """" & "  " & GetFCol1(drConfigReportPR("Column120fieldE") & "") & " " & """"

        ' Second-group English texts go to slot 171+m, so Column21fieldE lands in 172 and
        ' Column220fieldE in 191.
        Cry1.Formulas(172) = "FCol201E = " & """" & "  " & GetFCol1(drConfigReportPR("Column21fieldE") & "") & " " & """"
        Cry1.Formulas(173) = "FCol202E = " & """" & "  " & GetFCol1(drConfigReportPR("Column22fieldE") & "") & " " & """"
        Cry1.Formulas(174) = "FCol203E = " & """" & "  " & GetFCol1(drConfigReportPR("Column23fieldE") & "") & " " & """"
        Cry1.Formulas(175) = "FCol204E = " & """" & "  " & GetFCol1(drConfigReportPR("Column24fieldE") & "") & " " & """"
        Cry1.Formulas(176) = "FCol205E = " & """" & "  " & GetFCol1(drConfigReportPR("Column25fieldE") & "") & " " & """"
        Cry1.Formulas(177) = "FCol206E = " & """" & "  " & GetFCol1(drConfigReportPR("Column26fieldE") & "") & " " & """"
        Cry1.Formulas(178) = "FCol207E = " & """" & "  " & GetFCol1(drConfigReportPR("Column27fieldE") & "") & " " & """"
        Cry1.Formulas(179) = "FCol208E = " & """" & "  " & GetFCol1(drConfigReportPR("Column28fieldE") & "") & " " & """"
        Cry1.Formulas(180) = "FCol209E = " & """" & "  " & GetFCol1(drConfigReportPR("Column29fieldE") & "") & " " & """"
        Cry1.Formulas(181) = "FCol210E = " & """" & "  " & GetFCol1(drConfigReportPR("Column210fieldE") & "") & " " & """"
        Cry1.Formulas(182) = "FCol211E = " & """" & "  " & GetFCol1(drConfigReportPR("Column211fieldE") & "") & " " & """"
        Cry1.Formulas(183) = "FCol212E = " & """" & "  " & GetFCol1(drConfigReportPR("Column212fieldE") & "") & " " & """"
        Cry1.Formulas(184) = "FCol213E = " & """" & "  " & GetFCol1(drConfigReportPR("Column213fieldE") & "") & " " & """"
        Cry1.Formulas(185) = "FCol214E = " & """" & "  " & GetFCol1(drConfigReportPR("Column214fieldE") & "") & " " & """"
        Cry1.Formulas(186) = "FCol215E = " & """" & "  " & GetFCol1(drConfigReportPR("Column215fieldE") & "") & " " & """"
        Cry1.Formulas(187) = "FCol216E = " & """" & "  " & GetFCol1(drConfigReportPR("Column216fieldE") & "") & " " & """"
        Cry1.Formulas(188) = "FCol217E = " & """" & "  " & GetFCol1(drConfigReportPR("Column217fieldE") & "") & " " & """"
        Cry1.Formulas(189) = "FCol218E = " & """" & "  " & GetFCol1(drConfigReportPR("Column218fieldE") & "") & " " & """"
        Cry1.Formulas(190) = "FCol219E = " & """" & "  " & GetFCol1(drConfigReportPR("Column219fieldE") & "") & " " & """"
        Cry1.Formulas(191) = "FCol220E = " & """" & "  " & GetFCol1(drConfigReportPR("Column220fieldE") & "") & " " & """"


    End Sub
    ''' <summary>
    ''' Returns the layout path for the Site Case from PaperSize and NColumn. NColumn 0 picks a ...1
    ''' file and any other count a ...2 file, and rdbTaxX adds the F prefix. PaperSize 0 and 2 with
    ''' NColumn not zero split into ...Com files for the company-total report and ...Site files for
    ''' every other report. A PaperSize outside 0 to 6 falls to per-customer files, and when ChkCust
    ''' matches none of them tmpFile stays Nothing and Nothing is returned.
    ''' </summary>
    Public Function GetFileReportProject() As String
        Dim tmpFile As String
        Select Case PaperSize
            Case 0
                If NColumn = 0 Then
                    tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLE1L.rpt "
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLE1L.rpt "
                    End If
                Else
                    ' For the company-total report the ...Com file is chosen; any other report,
                    ' including the Site reports, gets the ...Site file.
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LCom.rpt "
                        If rdbTaxX.Checked Then
                            tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2LCom.rpt "
                        End If
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LSite.rpt "
                        If rdbTaxX.Checked Then
                            tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2LSite.rpt "
                        End If
                    End If
                End If
            ' File families by PaperSize: 0 LE...L, 1 LE...P, 2 A4...L, 3 A4...P, 4 LA...L, 5
            ' LA...P, 6 A3...L.
            Case 1
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2P.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLE1P.rpt "
                    End If
                Else
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2P.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLE2P.rpt "
                    End If
                End If

            Case 2
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA41L.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA41L.rpt "
                    End If
                Else
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then
                        If rdbTaxX.Checked Then
                            tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA42LCom.rpt "
                        Else
                            tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA42LCom.rpt "
                        End If
                    Else
                        If rdbTaxX.Checked Then
                            tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA42LSite.rpt "
                        Else
                            tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA42LSite.rpt "
                        End If
                    End If
                End If
            Case 3
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA41P.rpt"
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA41P.rpt "
                    End If
                Else
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA42P.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA42P.rpt "
                    End If
                End If
            Case 4
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1L.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLA1L.rpt"
                    End If
                Else
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLA2L.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLA2L.rpt "
                    End If
                End If
            Case 5
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1P.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLA1P.rpt"
                    End If
                Else
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLA2P.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLA2P.rpt "
                    End If
                End If

            Case 6
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA31L.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA31L.rpt"
                    End If
                Else
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA32L.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA32L.rpt "
                    End If
                End If
            ' For a PaperSize with no Case, the customer checks run one after another and each
            ' match overwrites tmpFile. One code picks between two files by ChkMZero, and another
            ' by rdbTaxX.
            Case Else
                If ChkCust = "tellefen" Then
                    If ChkMZero.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportCompareCompanyKV.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportAllComLE1L_KV.rpt "
                    End If
                End If
                If ChkCust = "mac" Then
                    tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportAllIncome_MC.rpt "
                End If
                If ChkCust = "zalvotra" Then
                    tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportAllComLE1L_zalvotra.rpt "
                End If
                If ChkCust = "foodproject" Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportAllComA41L_foodproject.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportAllComA41L_foodproject.rpt "
                    End If

                End If

        End Select
        Return tmpFile
    End Function
    ''' <summary>
    ''' Picks the slip layout from PaperSize, compared as the text "0" to "3", and records the form
    ''' in CkFormSlip as N1, N2, N3 or SP. NColumn 0 picks the plain file and any other value the F
    ''' file. Any other PaperSize leaves CkFormSlip unchanged and returns Nothing. The result is set
    ''' by assigning to the function name.
    ''' </summary>
    Public Function GetFileReportSlip() As String
        Select Case PaperSize
            Case "0"
                ' CkFormSlip is set before the path. Button1_Click reads it after this call to
                ' decide slot 141.
                CkFormSlip = "N1"
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip1new.rpt "
                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip1Fnew.rpt "
                End If

            Case "1"
                CkFormSlip = "N2"
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2new.rpt "
                    ' One customer code with ChkModify checked gets its own slip-2 layout, for
                    ' both column counts.
                    If ChkCust = "zendatro" Then
                        If ChkModify.Checked = True Then
                            GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2_zendatro.rpt"
                        End If
                    End If

                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2Fnew.rpt "
                    If ChkCust = "zendatro" Then
                        If ChkModify.Checked = True Then
                            GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2F_zendatro.rpt"
                        End If
                    End If

                End If
            Case "2"
                CkFormSlip = "N3"
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip3new.rpt "
                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip3Fnew.rpt "
                End If
            ' Only this form is marked SP, and Button1_Click clears slot 141 when it sees SP.
            Case "3"
                CkFormSlip = "SP"
                ' The SP form first checks whether SlipSpecnewF.rpt exists. Without that file both
                ' column counts fall back to SlipSpecnew.rpt, so NColumn 2 with no F file gives
                ' SlipSpecnew.rpt.
                If System.IO.File.Exists(Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt") Then
                    If NColumn = 0 Then
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                    Else
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt "
                    End If
                Else
                    If NColumn = 0 Then
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                    Else
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                    End If
                End If
        End Select
    End Function
    ''' <summary>
    ''' Sends the 40 NameT column headings from drConfigReportPR to slots 70 to 109 as single-quoted
    ''' HCol values. Column 1m goes to slot 69+m and column 2m to slot 89+m. The method reads
    ''' whatever row GetCol1 or GetCol last stored, so it has to run after one of them.
    ''' set_Formulas(n, text) and Formulas(n) = text both address cry1's numbered slots in this
    ''' file.
    ''' </summary>
    Private Sub GetHCol()
        cry1.set_Formulas(70, "HCol101 = '" & drConfigReportPR("Column11NameT") & "'")
        cry1.set_Formulas(71, "HCol102 = '" & drConfigReportPR("Column12NameT") & "'")
        cry1.set_Formulas(72, "HCol103 = '" & drConfigReportPR("Column13NameT") & "'")
        cry1.set_Formulas(73, "HCol104 = '" & drConfigReportPR("Column14NameT") & "'")
        cry1.set_Formulas(74, "HCol105 = '" & drConfigReportPR("Column15NameT") & "'")
        cry1.set_Formulas(75, "HCol106 = '" & drConfigReportPR("Column16NameT") & "'")
        cry1.set_Formulas(76, "HCol107 = '" & drConfigReportPR("Column17NameT") & "'")
        cry1.set_Formulas(77, "HCol108 = '" & drConfigReportPR("Column18NameT") & "'")
        cry1.set_Formulas(78, "HCol109 = '" & drConfigReportPR("Column19NameT") & "'")
        cry1.set_Formulas(79, "HCol110 = '" & drConfigReportPR("Column110NameT") & "'")
        cry1.set_Formulas(80, "HCol111 = '" & drConfigReportPR("Column111NameT") & "'")
        cry1.set_Formulas(81, "HCol112 = '" & drConfigReportPR("Column112NameT") & "'")
        cry1.set_Formulas(82, "HCol113 = '" & drConfigReportPR("Column113NameT") & "'")
        cry1.set_Formulas(83, "HCol114 = '" & drConfigReportPR("Column114NameT") & "'")
        cry1.set_Formulas(84, "HCol115 = '" & drConfigReportPR("Column115NameT") & "'")
        cry1.set_Formulas(85, "HCol116 = '" & drConfigReportPR("Column116NameT") & "'")
        cry1.set_Formulas(86, "HCol117 = '" & drConfigReportPR("Column117NameT") & "'")
        cry1.set_Formulas(87, "HCol118 = '" & drConfigReportPR("Column118NameT") & "'")
        cry1.set_Formulas(88, "HCol119 = '" & drConfigReportPR("Column119NameT") & "'")
        cry1.set_Formulas(89, "HCol120 = '" & drConfigReportPR("Column120NameT") & "'")
        ' The second-group headings start at slot 90, right after Column120NameT in slot 89.
        cry1.set_Formulas(90, "HCol201 = '" & drConfigReportPR("Column21NameT") & "'")
        cry1.set_Formulas(91, "HCol202 = '" & drConfigReportPR("Column22NameT") & "'")
        cry1.set_Formulas(92, "HCol203 = '" & drConfigReportPR("Column23NameT") & "'")
        cry1.set_Formulas(93, "HCol204 = '" & drConfigReportPR("Column24NameT") & "'")
        cry1.set_Formulas(94, "HCol205 = '" & drConfigReportPR("Column25NameT") & "'")
        cry1.set_Formulas(95, "HCol206 = '" & drConfigReportPR("Column26NameT") & "'")
        cry1.set_Formulas(96, "HCol207 = '" & drConfigReportPR("Column27NameT") & "'")
        cry1.set_Formulas(97, "HCol208 = '" & drConfigReportPR("Column28NameT") & "'")
        cry1.set_Formulas(98, "HCol209 = '" & drConfigReportPR("Column29NameT") & "'")
        cry1.set_Formulas(99, "HCol210 = '" & drConfigReportPR("Column210NameT") & "'")
        cry1.set_Formulas(100, "HCol211 = '" & drConfigReportPR("Column211NameT") & "'")
        cry1.set_Formulas(101, "HCol212 = '" & drConfigReportPR("Column212NameT") & "'")
        cry1.set_Formulas(102, "HCol213 = '" & drConfigReportPR("Column213NameT") & "'")
        cry1.set_Formulas(103, "HCol214 = '" & drConfigReportPR("Column214NameT") & "'")
        cry1.set_Formulas(104, "HCol215 = '" & drConfigReportPR("Column215NameT") & "'")
        cry1.set_Formulas(105, "HCol216 = '" & drConfigReportPR("Column216NameT") & "'")
        cry1.set_Formulas(106, "HCol217 = '" & drConfigReportPR("Column217NameT") & "'")
        cry1.set_Formulas(107, "HCol218 = '" & drConfigReportPR("Column218NameT") & "'")
        cry1.set_Formulas(108, "HCol219 = '" & drConfigReportPR("Column219NameT") & "'")
        cry1.set_Formulas(109, "HCol220 = '" & drConfigReportPR("Column220NameT") & "'")

    End Sub
    ''' <summary>
    ''' Overwrites a UTF-8 text file in the application folder with five lines, in this order:
    ''' txtDateApprove, txtPayer, txtPosition, txtfeebonus and txtpath. Any failure shows a message,
    ''' and the report Case that called it carries on.
    ''' </summary>
    Public Sub SaveTxtP()

        Try
            ' The file sits next to the executable, under a fixed name.
            Dim Path As String = (Application.StartupPath & "\" & "PelberoComment.Txt")
            ' Passing False for append truncates any earlier file. Encoding.UTF8 makes the writer
            ' put a byte-order mark before the first line.
            Dim sr As New System.IO.StreamWriter(Path, False, System.Text.Encoding.UTF8)

            ' Appending "" turns a Nothing text into an empty line, so the file always has five
            ' lines in this fixed order.
            sr.WriteLine(txtDateApprove.Text & "")
            sr.WriteLine(txtPayer.Text & "")
            sr.WriteLine(txtPosition.Text & "")
            sr.WriteLine(txtfeebonus.Text & "")
            sr.WriteLine(txtpath.Text & "")

            ' Close flushes the buffered lines to disk; the file's content only exists once it has
            ' run.
            sr.Close()
        Catch e As Exception
            MsgBox("ไม่สามารถสร้าง Text File ได้")
        End Try

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll, FrmReportPayrollPerInout.
    Dim FC1 As String
    ''' <summary>
    ''' FC1 and FC2 hold FindFC's output, the first part and the overflow part, each already wrapped
    ''' in double quotes. GetCol1 reads them right after each call.
    ''' </summary>
    Dim FC2 As String
    ''' <summary>
    ''' These are the five text boxes whose contents SaveTxtP writes to the text file.
    ''' </summary>
    Friend WithEvents txtDateApprove As System.Windows.Forms.TextBox
    Friend WithEvents txtfeebonus As System.Windows.Forms.TextBox
    Friend WithEvents txtpath As System.Windows.Forms.TextBox
    Friend WithEvents txtPayer As System.Windows.Forms.TextBox
    Friend WithEvents txtPosition As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Splits one column field text into two Crystal string literals for a formula pair. Text of
    ''' 250 characters or fewer goes whole into FC1, with FC2 empty. Longer text keeps its first 34
    ''' comma-separated items in FC1 and puts the rest in FC2. The first 33 items keep their commas
    ''' and the 34th loses its own, so with 35 items FC1 ends at the 34th and FC2 holds the 35th.
    ''' </summary>
    Private Sub FindFC(ByVal TmpFColumn As String)
        Dim WordArre As String
        Dim CountComa As Integer = 0
        Dim STR As String = TmpFColumn
        Dim TmpFC1 As String = ""
        Dim TmpFC2 As String = ""

        ' Both outputs start as "", so an early exit still leaves two valid empty literals.
        FC1 = """" & """"
        FC2 = """" & """"
        ' Blank or Nothing input stops here with both parts empty.
        If Trim(TmpFColumn & "") = "" Then Exit Sub

        ' With fewer than 34 commas the loop stops when no comma is left. FC1 then ends with a
        ' comma and FC2 holds the last item.
        If Len(TmpFColumn) > 250 Then
            While CountComa < 34 AndAlso InStr(STR, ",") > 0
                CountComa = CountComa + 1
                ' On the 34th comma the item is taken without its comma, and everything after that
                ' comma stays in STR for FC2.
                If CountComa = 34 Then
                    WordArre = Microsoft.VisualBasic.Mid(STR, 1, InStr(STR, ",") - 1)
                    STR = Microsoft.VisualBasic.Mid(STR, InStr(STR, ",") + 1, Len(STR))
                Else
                    WordArre = Microsoft.VisualBasic.Mid(STR, 1, InStr(STR, ","))
                    STR = Microsoft.VisualBasic.Mid(STR, InStr(STR, ",") + 1, Len(STR))
                End If
                TmpFC1 = TmpFC1 & WordArre
            End While
            ' What is left after the loop, possibly itself containing commas, becomes the overflow
            ' part.
            TmpFC2 = STR
            FC1 = """" & TmpFC1 & """"
            FC2 = """" & TmpFC2 & """"
        Else
            FC1 = """" & TmpFColumn & """"
            FC2 = """" & """"
        End If
    End Sub
    ''' <summary>
    ''' Puts a space before every apostrophe, so it's becomes it 's. Text that is not blank is
    ''' returned. Blank text falls through, and the function returns Nothing, which FindFC treats as
    ''' blank and which joins as empty text in the English slots.
    ''' </summary>
    Public Function GetFCol1(ByVal TmpF As String) As String
        ' Replace inserts the space before each apostrophe; appending "" turns a Nothing result
        ' into an empty string.
        TmpF = Replace(TmpF, "'", " '") & ""
        TmpF = TmpF
        ' Only non-blank text sets the return value; otherwise the function's default Nothing is
        ' returned.
        If Trim(TmpF) <> "" Then
            GetFCol1 = TmpF
            Return GetFCol1
        End If
    End Function
    ''' <summary>
    ''' Picks the layout path for the self-built payroll Cases. It goes by PaperSize, NColumn (0 for
    ''' the ...1 files and any other value for ...2 files), rdbTaxX (F-prefixed files), and ChkCust
    ''' with ChkModify for customer files. Several branches end with a check on
    ''' TmpTotalIncomeDeduct's row count and the configuration row's PeperType and nLine that
    ''' switches to a _new layout. That check runs inside a Try that keeps the earlier path on any
    ''' exception. It also sets showdate and chkNameRPT for some customers.
    ''' </summary>
    Function GetFileReport() As String
        Select Case PaperSize
            Case reportpublic.PaperSize.Legal
                If NColumn = 0 Then
                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L.rpt "
                    ' Every customer file in this branch needs ChkModify, and ChkCust is compared
                    ' without regard to case.
                    Select Case ChkCust
                        Case "norvivio"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_norvivio.rpt "
                            End If
                        Case "agc"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_agc.rpt "
                            End If
                        Case "briberia"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_briberia.rpt "
                            End If
                        Case "elnevio"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_Dalveza.rpt "
                            End If
                        Case "torronex"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_torronex.rpt "
                            End If
                    End Select
                    ' With rdbTaxX checked, the plain customer layouts chosen just above are
                    ' discarded. Only norvivio and torronex have tax versions in this branch.
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L.rpt "
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_norvivio.rpt "
                                End If
                            Case "torronex"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_torronex.rpt "
                                End If
                        End Select
                    End If
                Else
                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L.rpt "
                    'Modify
                    Select Case ChkCust
                        Case "norvivio"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_norvivio.rpt "
                            End If
                        Case "agc"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_agc.rpt "
                            End If
                        Case "snc"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_snc.rpt "
                            End If
                        Case "sync"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_torrerio.rpt "
                            End If
                        Case "alnonix"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_ALNONIX.rpt "
                            End If
                        Case "quavibex"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_Quavibex.rpt "
                            End If
                            ' showdate is set for quavibex even when ChkModify is unchecked, and
                            ' this function never sets it back to False.
                            showdate = True
                        Case "jallalin"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_jallalin.rpt "
                            End If
                        Case "quaranex"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_quaranex.rpt "
                            End If
                        Case "cyrenor"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_cyrenor.rpt "
                            End If
                        Case "obnedor"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_obnedor.rpt "
                            End If
                        Case "msr"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_msr.rpt "
                            End If
                        Case "kc"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_kc.rpt "
                            End If
                        Case "valvario"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_valvario.rpt "
                            End If
                        Case "rubber"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_Rubber.rpt "
                            End If
                        Case "sg_miralia"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_sg_miralia.rpt "
                            End If
                        Case "torlelin"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_torlelin.rpt "
                            End If
                        Case "garbeno"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_garbeno.rpt "
                            End If
                    End Select
                    ' With rdbSumP unchecked the _new check runs. With it checked, the layout
                    ' chosen above stays.
                    If rdbSumP.Checked = False Then
                        Try
                            ' The _new file needs rows in TmpTotalIncomeDeduct and row 0 of the
                            ' configuration table with PeperType 0 and nLine 1. A missing table or
                            ' row throws inside the Try and is ignored.
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 0 And _
                               dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 1) Then


                                    ' This replaces any customer layout picked above. Only
                                    ' renviza and msr keep a file of their own.
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_new.rpt"

                                    If Module1.ChkCust = "renviza" Then
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_renviza_new.rpt"
                                    ElseIf Module1.ChkCust = "msr" Then
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_msr_new.rpt"
                                    End If

                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    '================ popup d=1 ปริ้นท์แบบนี้====================
                    If (Ck_TypeProgram_Eco = 2) And (CkCountUser_.E_Tiger.E_TigerTypeCase_ForDatabase = 5) Then
                        ' This is reached only when Ck_TypeProgram_Eco is 2 and the database type
                        ' case is 5. With ChkModify checked, a dedicated layout then replaces any
                        ' earlier choice, the _new file included.
                        If ChkModify.Checked Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_Obrenia.rpt "
                        End If
                    End If
                    '=====================================================================
                    If rdbTaxX.Checked = True Then
                        ' The tax variant overwrites everything chosen so far in this branch,
                        ' including customer, new and Obrenia layouts. It then applies its own
                        ' customer and configuration rules.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L.rpt "
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_norvivio.rpt "
                                End If
                            Case "snc"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_snc.rpt "
                                End If
                            Case "sync"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_torrerio.rpt "
                                End If
                            Case "quavibex"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_Quavibex.rpt "
                                End If
                            Case "obnedor"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_obnedor.rpt "
                                End If
                            Case "valvario"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_valvario.rpt "
                                End If
                            Case "sg_miralia"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_sg_miralia.rpt "
                                End If
                            Case "garbeno"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_garbeno.rpt "
                                End If
                        End Select
                        Try
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 0 And _
                               dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 1) Then

                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_new.rpt"
                                    ' Only renviza keeps a customer file here. msr has one in the
                                    ' plain branch but gets FPayrollReportLE2L_new.rpt under the
                                    ' tax variant.
                                    If Module1.ChkCust = "renviza" Then
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_renviza_new.rpt"
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                End If
            ' In legal portrait only norvivio has customer layouts, and no configuration check
            ' applies.
            Case reportpublic.PaperSize.LegalPortrait
                If NColumn = 0 Then

                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P.rpt "
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P_norvivio.rpt "
                                End If
                        End Select
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1P.rpt "
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1P_norvivio.rpt "
                                End If
                        End Select
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P.rpt "
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P_norvivio.rpt "
                                End If
                        End Select
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2P.rpt "
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2P_norvivio.rpt "
                                End If
                        End Select
                    End If

                End If
            Case reportpublic.PaperSize.A4
                ' In A4 one-line, the tax and plain branches each have their own customer list.
                ' Both end with the _new check that needs PeperType 2 with nLine 0.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L.rpt "
                        Select Case ChkCust
                            Case "gen"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_gen.rpt "
                                End If
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_norvivio.rpt "
                                End If
                            Case "rb"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_rb.rpt "
                                End If
                            Case "zalbelix"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_zalbelix.rpt "
                                End If
                            Case "zalnora"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_zalnora.rpt "
                                End If
                            Case "jalsania"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportOT_talnotor.rpt "
                                End If
                            Case "lin"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_lin.rpt "
                                End If
                            Case "zenvaria"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_zenvaria.rpt"
                                End If
                            Case "evlerix"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_evlerix.rpt"
                                End If
                            Case "telretec"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_zenvaria.rpt"
                                End If
                        End Select
                        ' When TmpTotalIncomeDeduct has rows and row 0 gives PeperType 2 and nLine
                        ' 0, the tax _new file replaces any customer layout chosen above. Any
                        ' exception keeps the earlier path.
                        If rdbSumP.Checked = False Then
                            Try
                                If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                    If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 2 And _
                                     dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 0) Then
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_new.rpt"
                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                        End If
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L.rpt "
                        Select Case ChkCust
                            Case "tana"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_tana.rpt"
                                End If
                            Case "gen"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_gen.rpt"
                                End If
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_norvivio.rpt"
                                End If
                            Case "kpi"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_kpi.rpt"
                                End If
                            Case "rb"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_rb.rpt "
                                End If
                            Case "quavibex"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_Quavibex.rpt "
                                End If
                                ' As in the legal branch, showdate is set for quavibex whether or
                                ' not ChkModify is checked.
                                showdate = True
                            Case "zalnora"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_zalnora.rpt "
                                End If
                            Case "sus"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_sus.rpt "
                                End If
                            Case "jalsania"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportOT_talnotor.rpt "
                                End If
                            Case "zenvaria"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_zenvaria.rpt"
                                End If
                            Case "selrivik"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_selrivik.rpt"
                                End If
                            Case "evlerix"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_evlerix.rpt"
                                End If
                            Case "telretec"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_telretec.rpt"
                                End If
                        End Select

                        If rdbSumP.Checked = False Then
                            Try
                                If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                    If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 2 And _
                                     dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 0) Then
                                        ' This replaces every A4 one-line plain customer layout
                                        ' chosen above, including quavibex's. showdate stays as
                                        ' set.
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_new.rpt"
                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                        End If

                    End If
                Else
                    ' Here ChkModify is tested once around the whole customer Select, whereas the
                    ' one-line branch tests it inside each Case. A customer with no Case keeps the
                    ' generic two-line file.
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L.rpt "
                        If ChkModify.Checked Then
                            Select Case ChkCust
                                Case "puma"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_puma.rpt "
                                Case "gen"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_gen.rpt "
                                Case "melbevan"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_melbevan.rpt "
                                Case "norvivio"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_norvivio.rpt "
                                Case "snc"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_snc.rpt "
                                Case "quatedex"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_quatedex.rpt "
                                Case "st"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_st.rpt "
                                Case "quavibex"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_Quavibex.rpt "
                                Case "zalnora"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_zalnora.rpt "
                                Case "dallaren"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_dallaren.rpt "
                                Case "lorbevel"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_lorbevel.rpt "
                                Case "syraren"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_syraren.rpt "
                                Case "appa"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_appa.rpt "

                            End Select

                        End If
                        ' The tax two-line _new check needs PeperType 2 with nLine 1, and no
                        ' customer keeps its own file when it matches.
                        If rdbSumP.Checked = False Then
                            Try
                                If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                    If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 2 And _
                                    dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 1) Then

                                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_new.rpt"
                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                        End If
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L.rpt "
                        ' In this plain two-line list, one Case also sets showdate. It does so
                        ' only with ChkModify checked, because the whole Select sits inside that
                        ' test.
                        If ChkModify.Checked Then
                            Select Case ChkCust
                                Case "ars"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_ars.rpt "
                                Case "puma"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_puma.rpt "
                                Case "gen"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_gen.rpt "
                                Case "melbevan"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_melbevan.rpt "
                                Case "norvivio"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_norvivio.rpt "
                                Case "quavibex"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_Quavibex.rpt "
                                    showdate = True
                                Case "agc"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_agc.rpt "
                                Case "snc"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_snc.rpt "
                                Case "evrevel"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_Zenteno.rpt "
                                Case "solrario"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_Solrario.rpt "
                                Case "zalnora"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_zalnora.rpt "
                                Case "sus"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_sus.rpt "
                                Case "gartenix"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_Gartenix.rpt "
                                Case "dallaren"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_dallaren.rpt "
                                Case "galvevex"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_com.rpt "
                                Case "lorbevel"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_lorbevel.rpt "
                                Case "syraren"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_syraren.rpt "
                                Case "brasafen"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_brasafen.rpt "

                                Case "kc"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_kc.rpt "
                                Case "ant"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_ANT.rpt "
                                Case "melrorel"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_melrorel.rpt "
                                Case "appa"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_appa.rpt "
                                Case "rubber"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_Rubber.rpt "
                                Case "elriza"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_elriza.rpt "
                                Case "cymemex"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_cymemex.rpt "
                                Case "dalnevo"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_dalnevo.rpt "
                                Case "brameto"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_brameto.rpt "

                            End Select

                        End If
                        If rdbSumP.Checked = False Then
                            Try
                                If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                    ' Worked example: take kc with ChkModify checked on the plain
                                    ' A4 two-line report. It first gets PayrollReportA42L_kc.rpt.
                                    ' If income rows exist and row 0 has PeperType 2 and nLine 1,
                                    ' it ends with PayrollReportA42L_new.rpt. Only dalnevo keeps
                                    ' a file of its own.
                                    If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 2 And _
                                     dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 1) Then
                                        'A42L_new 20 rows
                                        If (ChkCust = "dalnevo") Then
                                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_new_dalnevo.rpt "
                                        Else
                                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_new.rpt"
                                        End If
                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                        End If

                    End If
                End If
            Case reportpublic.PaperSize.A4Portrait
                ' In A4 portrait only the plain one-line file has customer variants. The tax file
                ' has none.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41P.rpt"

                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41P.rpt "
                        Select Case ChkCust
                            Case "kpi"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41P_kpi.rpt"
                                End If
                            Case "Transition"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41P_Transition.rpt"
                                End If
                                ' chkNameRPT is set for this Case whether or not ChkModify is
                                ' checked, and Option Compare Text lets it match ChkCust in any
                                ' letter case.
                                chkNameRPT = "PayrollReportA41P_Transition.rpt"
                        End Select
                    End If

                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42P.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42P.rpt "
                    End If
                End If
            Case reportpublic.PaperSize.A4LANSCAPE_1L
                ' In A4 landscape only the two-line layouts have customer versions, for puma and
                ' norvivio.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        'A4LA1
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1L.rpt "
                    Else
                        'A4LA1
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA1L.rpt"
                    End If
                Else
                    'A4LA2
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2L.rpt "
                        If ChkModify.Checked Then
                            Select Case ChkCust
                                Case "puma"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2L_puma.rpt "
                                Case "norvivio"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2L_norvivio.rpt "
                            End Select
                        End If
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA2L.rpt "
                        If ChkModify.Checked Then
                            Select Case ChkCust
                                Case "puma"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA2L_puma.rpt "
                                Case "norvivio"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA2L_norvivio.rpt "

                            End Select
                        End If
                    End If


                End If
            Case reportpublic.PaperSize.A4LANDSCAPE_1P

                ' This paper size has no customer or configuration overrides; only NColumn and
                ' rdbTaxX decide.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        'A4LA1
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1P.rpt "
                    Else
                        'A4LA1
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA1P.rpt"
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        'A4LA2
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2P.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA2P.rpt "
                    End If
                End If

            ' Every A3 customer layout but fenlador's configuration layout requires ChkModify.
            Case reportpublic.PaperSize.A3
                ' Each customer test is a separate If, so a later match would replace an earlier
                ' one. ChkCust holds one value, so at most one of them takes effect.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L.rpt "
                        If ChkCust = "pririnex" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L_PririNex.rpt"
                        End If
                        If ChkCust = "fenlador" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L_fenlador.rpt"
                        End If
                        If ChkCust = "velroren" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L_velroren.rpt "
                        End If

                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L.rpt"
                        ' The plain one-line list has more customer files than the tax list above
                        ' it.
                        If ChkCust = "dorbenor" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_dorbenor.rpt"
                        End If
                        If ChkCust = "norvivio" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_norvivio.rpt"
                        End If
                        If ChkCust = "pririnex" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_PririNex.rpt"
                        End If
                        If ChkCust = "fenlador" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_fenlador.rpt"
                        End If

                        If ChkCust = "velroren" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_velroren.rpt "
                        End If
                    End If
                    ' This check sits in the one-line A3 branch and runs after both the tax and
                    ' the plain choice. It needs PeperType 6 with nLine 0.
                    If rdbSumP.Checked = False Then
                        Try
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 6 And _
                                dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 0) Then
                                    ' Only fenlador is redirected here. Other customers keep the
                                    ' layout chosen above even when the configuration matches.
                                    If Module1.ChkCust = "fenlador" Then
                                        If rdbTaxX.Checked = True Then
                                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L_fenlador_new.rpt"

                                        Else
                                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_fenlador_new.rpt"
                                        End If
                                    End If

                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    ' In A3 two-line, the customer tests are separate Ifs that each need
                    ' ChkModify. This branch has no configuration check.
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L.rpt "
                        If ChkCust = "snc" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L_snc.rpt "
                        End If
                        If ChkCust = "gen" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA3_gen.rpt "
                        End If
                        If ChkCust = "ixmedor9" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L_BPK9.rpt "
                        End If
                        If ChkCust = "cyretix" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA43L_Daldazo.rpt "
                        End If
                        If ChkCust = "meltelor" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L_meltelor.rpt "
                        End If
                        If ChkCust = "velroren" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L_velroren.rpt "
                        End If

                    Else
                        ' The plain two-line list mostly matches the tax one, but one customer's
                        ' file here also needs chkWork.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA32L.rpt "
                        If ChkCust = "snc" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA32L_snc.rpt "
                        End If

                        If ChkCust = "ixmedor9" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA32L_BPK9.rpt "
                        End If
                        If ChkCust = "cyretix" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA43L_Daldazo.rpt "
                        End If
                        ' meltelor gets this layout only when chkWork is also checked. Otherwise
                        ' it keeps PayrollReportA32L.rpt.
                        If ChkCust = "meltelor" And ChkModify.Checked = True And chkWork.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L_meltelor_OT.rpt "
                        End If
                        If ChkCust = "velroren" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA32L_velroren.rpt "
                        End If
                    End If

                End If
        End Select
        '======================================================
        If (Module1.ChkCust = "Galdevex" And rpt_Name = Report_Name.รายงานCostCenter) Then
            ' This runs after the paper-size selection. For Galdevex on the cost-center report it
            ' replaces every layout chosen above, whatever the paper size, line count, tax choice
            ' or ChkModify.
            If rdbTaxX.Checked = True Then
                GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_Galdevex.rpt "
            Else
                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_Galdevex.rpt "
            End If

        End If
        '=====================================================================


    End Function
    ''' <summary>
    ''' Picks the layout for the year-end and comparison self-built reports. PaperSize 0 to 6 map to
    ''' the same file families as GetFileReportProject: YrAll files by default, YrCmp files for the
    ''' comparison report, and F names when rdbTaxX is checked. Later assignments win, so the order
    ''' of the Ifs inside each branch decides the result. Customer checks here look at ChkModify in
    ''' one case only. A PaperSize outside 0 to 6 returns Nothing.
    ''' </summary>
    Public Function GetFileReport2() As String
        Select Case PaperSize
            Case 0
                ' For NColumn 0 the YrAll file is set first, then the tax file if rdbTaxX is
                ' checked, then the comparison file for the comparison report. The plain
                ' comparison file is set only in the Else.
                If NColumn = 0 Then
                    GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE1LYrAll.rpt "
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE1LYrCmp.rpt "
                    End If
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE1LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE1LYrCmp.rpt "
                        End If
                    Else
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE1LYrCmp.rpt "
                        End If
                    End If

                Else
                    GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAll.rpt "
                    ' The customer YrAll file is set before the comparison and tax checks, so
                    ' either of those replaces it.
                    If ChkCust = "dorrovik" Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAll_dorrovik.rpt "
                    End If
                    ' The comparison file set here is replaced again by the tax or plain
                    ' comparison assignments that follow.
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp.rpt "
                    End If
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2LYrCmp.rpt "
                        End If

                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then

                            ' With totals rows, the year-end tax layout becomes the F _new file.
                            ' The customer line after it then picks that customer's own _new file.
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAllF_new" + ".rpt"
                                ' Sits after the generic _new assignment so that the renviza
                                ' layout wins for that customer.
                                If ChkCust = "renviza" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAllF_renviza_new.rpt"
                            End If

                        ElseIf Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2LYrCmp_new" + ".rpt"
                            End If
                        End If
                    Else
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp.rpt "
                        End If
                        ' Must come after the generic เปรียบเทียบ assignment above so that the
                        ' dorrovik layout replaces it.
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ And ChkCust = "dorrovik" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp_dorrovik.rpt "
                        ' For the _สรุปสิ้นปี report with totals rows, the _new layout replaces
                        ' whatever dorrovik or generic layout was set earlier. The customer checks
                        ' after it then pick the customer's own _new file.
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAll_new" + ".rpt"
                                If ChkCust = "renviza" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAll_renviza_new.rpt"
                                If ChkCust = "dorrovik" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAll_dorrovik_new.rpt"
                            End If

                        ElseIf Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp_new" + ".rpt"
                                If ChkCust = "renviza" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp_renviza_new.rpt"
                                If ChkCust = "dorrovik" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp_dorrovik_new.rpt"
                            End If
                            
                        End If


                    End If

                End If
            ' PaperSize 1 has no customer or totals-row variants; only NColumn, rdbTaxX and the
            ' comparison report decide.
            Case 1
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE1PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE1PYr.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE1PYrCmp.rpt "
                        End If
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2PYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2PYrCmp.rpt "
                        End If
                    End If
                End If
            ' In A4 one-line, the year-end report with totals rows gets a _new file in both tax
            ' modes. The comparison report has no _new file at this size.
            Case 2
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA41LYrCmp.rpt "
                        End If
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then

                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41LYrAllF_new" + ".rpt"

                            End If

                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41LYrCmp.rpt "
                        End If
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41LYrAll_new" + ".rpt"
                            End If
                        End If
                    End If
                Else
                    ' In the tax two-line branch, the customer comparison file is set only in the
                    ' Else, that is when the report is not the year-end one.
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA42LYrCmp.rpt "
                        End If
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then

                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAllF_new" + ".rpt"

                            End If
                        Else
                            ' These customer files apply whatever ChkModify says.
                            If ChkCust = "gen" And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA42LYrCmp_gen.rpt "
                            If ChkCust = "gen" And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAllF_gen.rpt "
                        End If


                    Else
                        ' In the plain two-line branch, the year-end report first gets the _new
                        ' file when totals rows exist.
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrCmp.rpt "
                        End If
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAll_new" + ".rpt"
                            End If
                            ' This customer's year-end file is set after the _new check, so it
                            ' wins even when totals rows exist.
                            If ChkCust = "gen" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAll_gen.rpt "
                        Else
                            If ChkCust = "gen" And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrCmp_gen.rpt "
                            If ChkCust = "gen" And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAll_gen.rpt "

                        End If
                    End If
                End If
            ' PaperSize 3 has no customer or totals-row variants.
            Case 3
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA41PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41PYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41PYrCmp.rpt "
                        End If
                    End If
                Else

                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA42PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42PYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42PYrCmp.rpt "
                        End If
                    End If

                End If
            ' PaperSize 4 mixes naming styles: the tax one-line default is
            ' FPayrollReportLA1LAll.rpt, while the tax two-line default is
            ' PayrollReportLA2LYrAllF.rpt.
            Case 4
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1LAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA1LYrAll.rpt"
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA1LYrCmp.rpt "
                        End If
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA2LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2LYrCmp.rpt "
                        End If
                    End If
                End If
            Case 5
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA1PYrAll.rpt"
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA1PYrCmp.rpt "
                        End If
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA2PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2PYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2PYrCmp.rpt "
                        End If
                    End If
                End If
            ' In A3 one-line, the customer files are set before the comparison check. The Try
            ' after the If can still replace them.
            Case 6
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrAllF.rpt "
                        ' The fenlador layout is replaced for the เปรียบเทียบ report just below.
                        ' The Try block after this If can also replace it.
                        If ChkCust = "fenlador" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrAllF_fenlador.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA31LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrAll.rpt"
                        ' Same as the tax branch: the เปรียบเทียบ assignment below and the Try
                        ' block can both replace this fenlador layout.
                        If ChkCust = "fenlador" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrAll_fenlador.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrCmp.rpt "
                        End If
                        ' Sits after the เปรียบเทียบ check and only applies to the _สรุปสิ้นปี
                        ' report with ChkModify checked. It is the last word for brasafen in this
                        ' branch unless the Try block below replaces it.
                        If ChkCust = "brasafen" And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี And ChkModify.Checked = True Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrAll_brasafen.rpt "
                    End If
                Else
                    ' A3 two-line has no customer variants; the Try below can only act for the
                    ' customer it names.
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA32LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA32LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA32LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA32LYrCmp.rpt "
                        End If
                    End If
                End If

                ' Runs after every Case 6 choice, whatever the report, so it can replace customer
                ' layouts other than comparison ones. Any exception from a missing table, a missing
                ' row 0 or a failed comparison is swallowed, and the path chosen above is kept.
                Try
                    If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                        If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 6 And dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 0) Then
                            If ChkCust = "fenlador" And rpt_Name <> Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                                If rdbTaxX.Checked = True Then
                                    ' Applies only to fenlador, only when totals rows exist and
                                    ' only when the config row gives 6 and 0. The tax option picks
                                    ' between the F and plain _new files.
                                    GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA31LYrAllF_fenlador_new.rpt"
                                Else
                                    GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA31LYrAll_fenlador_new.rpt"
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
        End Select
    End Function

    ''' <summary>
    ''' Returns the English month name for a month number or numeric text, always from en-US
    ''' whatever the thread culture. 3 or 03 gives March and 13 gives an empty string. 0, or
    ''' non-numeric text that Val reads as 0, throws ArgumentOutOfRangeException.
    ''' </summary>
    Function ChangeMonthName(ByVal TmpMonth As Object) As String
        ' TmpMonth & "" turns Nothing into "", which Val reads as 0.
        Return New System.Globalization.CultureInfo("en-US").DateTimeFormat.GetMonthName(CInt(Val(TmpMonth & "")))
    End Function
    ''' <summary>
    ''' A code of E gives the English name. Any other code, T included, gives the th-TH month name
    ''' for the same number, with the same range rules.
    ''' </summary>
    Function ChangeMonthNameL(ByVal TmpMonth As Object, ByVal TorE As String) As String
        If TorE = "E" Then Return ChangeMonthName(TmpMonth)
        Return New System.Globalization.CultureInfo("th-TH").DateTimeFormat.GetMonthName(CInt(Val(TmpMonth & "")))
    End Function
    ''' <summary>
    ''' TmpIDShow is a copy of ChkPFID.Checked, sent as the IDShow formula.
    ''' </summary>
    Public TmpIDShow As Boolean
    Public TmpComCode_tis As String
    Dim TmpLangP As String
    ''' <summary>
    ''' EndDate is passed to GetPeriod_Ci together with Startdate and is parsed with CDate for the
    ''' EndPeriod formula.
    ''' </summary>
    Dim EndDate As String
    ''' <summary>
    ''' CIEN is a fixed en-US culture for the yyyy,MM,dd date text, so the digits stay Gregorian
    ''' when the thread is th-TH.
    ''' </summary>
    Dim CIEN As New System.Globalization.CultureInfo("en-US")
    ''' <summary>The OT headings NameOT1 to NameOT5: "OT" and the company's rate of each kind (PR_ConfigCompany OT1 to OT5), as the slips head them.
    ''' NameSP1 to NameSP3 (the HR1-HR3 / T25-T28 headings) are left as they are: nothing in this source says where they come from.</summary>
    Private Sub GetName()
        ' CompanyID is passed as the @c parameter rather than pasted into the SQL.
        Dim t As DataTable = QueryTable("SELECT OT1, OT2, OT3, OT4, OT5 FROM PR_ConfigCompany WHERE ID_Company = @c", "@c", CompanyID)
        ' With no matching row the method returns, and the OT names keep their previous values.
        If t Is Nothing OrElse t.Rows.Count = 0 Then Exit Sub
        ' Each heading is OT followed by the stored value as text, so a value of 1.5 gives OT1.5.
        NameOT1 = "OT" & t.Rows(0)("OT1")
        NameOT2 = "OT" & t.Rows(0)("OT2")
        NAmeOT3 = "OT" & t.Rows(0)("OT3")
        NameOT4 = "OT" & t.Rows(0)("OT4")
        NameOT5 = "OT" & t.Rows(0)("OT5")
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Friend WithEvents ChkModify As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' chkNameRPT is set by GetFileReport in its A4 portrait branch.
    ''' </summary>
    Dim chkNameRPT As String
    ''' <summary>
    ''' When rdbSumP is checked, GetFileReport skips its _new checks, except the one inside the
    ''' legal two-line tax block, which has no rdbSumP test.
    ''' </summary>
    Friend WithEvents rdbSumP As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' showdate is set to True by GetFileReport for one customer code. It stays True for the life
    ''' of the form, since nothing here assigns False.
    ''' </summary>
    Private showdate As Boolean
End Class
