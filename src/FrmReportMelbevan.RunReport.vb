' Builds and launches one Crystal report from the form's current choices when Button1 is clicked.
' The handler first turns the period, language, grouping and page-break controls into shared
' values such as Lang, _Group, _NGroup, _SGroup, GroupOrderby and the WHERE fragments. A Select
' Case on rpt_Name then picks the .rpt file, fills numbered formula slots on cry1, takes the SQL
' from GetQuery, calls _GGroup and sets Action as the last step. FindReportNo and FindReportISO
' look up the report's document numbers in PRT_ISOReport, and ChkPeriod turns the ticked rows of
' GridEX3 into a quoted list in PeriodStr. Option Compare Text makes every string comparison here
' ignore case, including the ChkCust and rpt_Name tests.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports System.Data.OleDb
Imports CrystalDecisions.Windows.Forms
Imports Janus.Windows.EditControls
Imports System.Drawing.Color


Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every step runs inside one Try, so any exception becomes a message box and the run stops at
    ''' the failing step.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim rptSub2 As ReportDocument
        ' Lang is captured before the Try, so the Finally can restore it on every path, including
        ' the early Exit Sub when no grouping is chosen.
        Dim tmp_Lan As String = Lang

        Try

            ' ตรวจสอบการจัดกลุ่ม
            If Trim(mcc_GroupReport.Text) = "" Then
                MsgBox("เลือกรูปแบบการจัดกลุ่มรายงาน", MsgBoxStyle.OkOnly, "")
                ' Leaving here still runs the Finally, but Lang has not been changed yet, so it is
                ' restored to the same value.
                Exit Sub
            End If

            ' fr1 gets a new, empty ReportDocument before anything else is configured, so whatever
            ' report it held before is not carried into this run.
            fr1._ReportFile = New ReportDocument 'ล้าง report ใน fr1

            Dim vDetail As Integer
            Dim sGroup As String
            Dim reportHead As String

            tmp_Lan = Lang
            ' The month is padded to two digits, so the period codes and WHERE fragments below
            ' compare as fixed-width text. For example, month 3 becomes "03".
            TMM = Trim(mccMonth.Value).PadLeft(2, "0")
            TYY = ccmYear.Value.Year
            TPP = ccmPeriod.Text

            'ถ้าไม่เลือกงวด ให้ chk ด้วยว่าในตารางมีข้อมูลงวดไหนบ้าง
            If ChkCust = "welvelia" And rpt_Name = Report_Name.รายงานนำส่งธนาคาร Then
                ' PeriodStr is gathered only for this customer and the bank-transfer report.
                ' ChkPeriod returns no value, so its warning does not stop this handler.
                ChkPeriod()
            End If

            Dim TmpPeriodCode As String
            ' The tick boxes set how fine the code is. A whole year gives "2024", a month gives
            ' "202403", and otherwise the period text is appended, so period "1" gives "2024031".
            If ChkYearAll.Checked = True Then
                TmpPeriodCode = TYY
            Else
                If chkmonth.Checked = True Then
                    TmpPeriodCode = TYY & TMM
                Else
                    TmpPeriodCode = TYY & TMM & TPP
                End If
            End If


            Dim TMM2 As String
            Dim TYY2 As String
            Dim TPP2 As String
            Dim TmpPeriodCode2 As String
            ' The second set of controls is turned into a code by the same rules as the first, so
            ' both codes always have the same shape.
            TMM2 = Trim(MccMonth2.Value).PadLeft(2, "0")
            TYY2 = ccmYear2.Value.Year
            TPP2 = cmbPeriod2.Text

            If ChkYearAll.Checked = True Then
                TmpPeriodCode2 = TYY2
            Else
                If chkmonth.Checked = True Then
                    TmpPeriodCode2 = TYY2 & TMM2
                Else
                    TmpPeriodCode2 = TYY2 & TMM2 & TPP2
                End If
            End If

            ' Doubling each single quote keeps the value inside its SQL literal, so O'x becomes
            ' O''x. Each fragment starts with " and " so it can be appended after an existing
            ' condition.
            WhYMPPayment = " and PRT_Payment.PayPeriod='" & Replace(TPP, "'", "''") & "' " _
                     & " and PRT_Payment.PayMonth='" & Replace(TMM, "'", "''") & "' " _
                         & " and PRT_Payment.PayYear='" & Replace(TYY, "'", "''") & "'"

            WhYMPTimeSheet = " and PRT_TimeSheet.tsPeriod='" & Replace(TPP, "'", "''") & "' " _
                     & " and PRT_TimeSheet.TSMonth='" & Replace(TMM, "'", "''") & "' " _
                     & " and PRT_TimeSheet.TSYear='" & Replace(TYY, "'", "''") & "'"

            ' Wh is passed with rpt_Name to GetQuery in every branch of the Select Case below.
            Wh = _Wh()

            If ck_Detail.Checked = True Then
                vDetail = 1
            Else
                vDetail = 2
            End If

            ' The radio choice sets _TorE and Lang to "T" or "E" together and picks the matching
            ' company name for the header.
            If rdoTorE.Checked = True Then
                _TorE = "T"
                Lang = "T"
                TmpCompanyName = CompanyNameT

            Else
                _TorE = "E"
                Lang = "E"
                TmpCompanyName = CompanyNameE

            End If

            ' These two reports always use Lang "T", overriding the radio choice. The company name
            ' chosen above is kept.
            If rpt_Name = Report_Name.รายงานนำจ่ายค่าคอมมิชชั่น _
                Or rpt_Name = Report_Name.รายงานเงินจ่ายล่วงหน้า Then
                Lang = "T"
            End If

            ' CmbTable is "C" for every report except the two self-built payroll reports. Those
            ' get "T", unless the comparison report has chkOrderby ticked, which gives "C".
            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ _
                Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล _
                Then
                If chkOrderby.Checked = True And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                    CmbTable = "C"
                Else
                    CmbTable = "T"
                End If
            Else
                CmbTable = "C"
            End If


            ' Each grouping level is read from the Group1 to Group3 columns of the grouping
            ' dropdown's current row and converted by _getGroupFomulareport.
            _Group(1) = _getGroupFomulareport(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group1"))

            _Group(2) = _getGroupFomulareport(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group2"))

            _Group(3) = _getGroupFomulareport(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group3"))

            ' The new-page flags use 2 when the box is ticked and 1 when it is not, for each of
            ' the three levels.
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

            ' _SGroup uses 2 for a level with no group and 1 otherwise. Only levels 2 and 3 are
            ' set here.
            If _Group(2) = "" Then        'กลุ่มไม่มี
                _SGroup(2) = 2
            Else
                _SGroup(2) = 1
            End If

            If _Group(3) = "" Then
                _SGroup(3) = 2
            Else
                _SGroup(3) = 1
            End If

            '=========Order by=============

            GroupOrderby(1) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group1"))

            GroupOrderby(2) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group2"))

            GroupOrderby(3) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group3"))

            ' The sort columns of the three levels are joined with commas, skipping empty ones.
            ' For example, A, "" and C give "A,C".
            sGroup = GroupOrderby(1)

            If GroupOrderby(2) <> "" Then
                sGroup = sGroup & "," & GroupOrderby(2) & ""
            End If

            If GroupOrderby(3) <> "" Then
                sGroup = sGroup & "," & GroupOrderby(3) & ""
            End If
            ' A leading comma appears when level 1 has no sort column. For example, "", B and ""
            ' give ",B", which this trims to "B".
            sGroup = sGroup.TrimStart(","c)

            If sGroup <> "" Then
                If rpt_Name <> Report_Name.รายงานสรุปค่าจ้างและค่าล่วงเวลา Then
                    ' Person code is appended as the last sort key, so employees come in code
                    ' order within the last group. For example, "A,C" gives " Order by  A,C,
                    ' Pnt_Person.PersonCode".
                    GroupOrderby(1) = " Order by  " & sGroup & ", Pnt_Person.PersonCode"
                    If rpt_Name = Report_Name.รายงานบันทึกโอทีแต่ละวัน Or rpt_Name = Report_Name.รายงานบันทึกโอทีแต่ละงวด Then
                        If rbJob.Checked = True Then
                            ' For the two OT reports with the job option, JobCustomer is sorted
                            ' between the group columns and the person code.
                            GroupOrderby(1) = " Order by  " & sGroup & ",  JobCustomer ,  Pnt_Person.PersonCode"
                        End If
                    End If
                Else
                    ' The wage and OT summary report sorts by the group columns only, without a
                    ' person code.
                    GroupOrderby(1) = " Order by  " & sGroup
                End If
            Else
                ' With no group sort columns at all, rows are ordered by person code alone.
                GroupOrderby(1) = " Order by   Pnt_Person.PersonCode "
            End If

            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or _
               rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน _
                Then
                Dim sOrderBy As String
                ' Two Mid steps strip the words "Order" and "by" and keep the column list. The
                ' index is found in the trimmed string but applied to the untrimmed one, whose
                ' single leading space the +1 accounts for. " Order by  A, Pnt_Person.PersonCode"
                ' first gives " by  A, Pnt_Person.PersonCode".
                sOrderBy = Mid(GroupOrderby(1), InStr(1, Trim(GroupOrderby(1)), " ") + 1, Len(GroupOrderby(1)))
                ' The second step gives "  A, Pnt_Person.PersonCode". This only works while
                ' GroupOrderby(1) starts with exactly one space, which every assignment above
                ' provides.
                sOrderBy = Mid(sOrderBy, InStr(1, Trim(sOrderBy), " ") + 1, Len(sOrderBy))
                ' The site reports put PRT_PaymentSite.CompanyID ahead of the existing sort
                ' columns.
                GroupOrderby(1) = " Order by PRT_PaymentSite.CompanyID , " & sOrderBy
            End If
            'orderby ให้เป็น code ตรวจสอบการทำงาน
            If rpt_Name = Report_Name.รายงานตรวจสอบการทำงาน Then
                Dim sOrderBy As String
                sOrderBy = Mid(GroupOrderby(1), InStr(1, Trim(GroupOrderby(1)), " ") + 1, Len(GroupOrderby(1)))
                sOrderBy = Mid(sOrderBy, InStr(1, Trim(sOrderBy), " ") + 1, Len(sOrderBy))
                ' The same two-step strip is used here, but the column list is rebuilt with no
                ' extra leading key.
                GroupOrderby(1) = " Order by  " & sOrderBy
            End If

            ' cry1 connects through an ODBC DSN using the login in TUID and TPW. It is set once
            ' here, so each report branch only sets its file, formulas and query.
            cry1.Connect = "dsn=SyrilioSybase;uid=" & TUID & ";pwd=" & TPW

            ' Both numbers are looked up by the report's name text and are empty when
            ' PRT_ISOReport has no row for it. Every branch puts them in formula slots 200 and
            ' 201.
            Dim TigerNo As String = FindReportNo(rpt_Name)
            Dim ISONo As String = FindReportISO(rpt_Name)

            ' The OT column labels for CompanyID are loaded for every report, but only the two OT
            ' branches read them, from row 0.
            sql = "SELECT OT1, OT2, OT3, OT4, OT5 FROM PR_ConfigCompany Where id_company = " & CompanyID & " "
            ' Clear empties HeadOT left from an earlier click. If the table is not in ds yet, the
            ' failure is ignored and GetDataset adds it.
            Try
                ds.Tables("HeadOT").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "HeadOT")


            ' A report name with no Case here runs nothing, although the shared values above have
            ' already been changed. The formula slots keep one meaning across branches: 1 is the
            ' title, 2 the company, 20 to 25 the labels from LabelT(0) to LabelT(5), 124 Lang, and
            ' 200 and 201 the document numbers.
            Select Case rpt_Name
                Case Report_Name.รายงานคืนเงินค้ำประกัน

                    ' The date range is written as " ( dd/MM/yyyy - dd/MM/yyyy ) " and then
                    ' prefixed with the report title.
                    reportHead = "  ( " & Format(clcSLDate.Value, "dd/MM/yyyy") _
                                    & " - " & Format(clcELDate.Value, "dd/MM/yyyy") & " ) "
                    reportHead = "รายงานแสดงการคืนเงินค้ำประกัน " & reportHead


                    cry1.Formulas(1) = "TXT_ReportName = '" & reportHead & "'   "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Cmb1 = '" & LabelT(0) & "'"
                    cry1.Formulas(21) = "Cmb2 = '" & LabelT(1) & "'"
                    cry1.Formulas(22) = "Cmb3 = '" & LabelT(2) & "'"
                    cry1.Formulas(23) = "Cmb4 = '" & LabelT(3) & "'"
                    cry1.Formulas(24) = "Cmb5 = '" & LabelT(4) & "'"
                    cry1.Formulas(25) = "Cmb6 = '" & LabelT(5) & "'"

                    ' rbAcc and rbAccAll choose the by-account and all-accounts layouts. Any other
                    ' choice uses the plain layout.
                    If rbAcc.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_PaybackGuaranteeAcc.rpt "
                    ElseIf rbAccAll.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_PaybackGuaranteeAll.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_PaybackGuarantee.rpt "
                    End If

                    cry1.Formulas(124) = "Lang = '" & Lang & "'"
                    cry1.Formulas(200) = "TigerNo =  '" & TigerNo & "' "
                    cry1.Formulas(201) = "ISONo =  '" & ISONo & "' "

                    ' GetQuery supplies the SQL, and then _GGroup is called. Both come after the
                    ' file and formulas are set.
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)

                    _GGroup()


                    ' Action is set only after the file, formulas and query are in place. It is
                    ' the last step of every branch.
                    cry1.Action = 1


                ' The three guarantee reports share the header, labels and dates. Each If below
                ' adds its own title prefix and file.
                Case Report_Name.รายงานแสดงการหักเงินค้ำประกัน, _
                    Report_Name.รายงานแสดงรายละเอียดการหักเงินค้ำประกัน, _
                    Report_Name.รายงานแสดงเงินค้ำประกันพนักงานลาออก

                    reportHead = "  ( " & Format(clcSLDate.Value, "dd/MM/yyyy") _
                                    & " - " & Format(clcELDate.Value, "dd/MM/yyyy") & " ) "


                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Cmb1 = '" & LabelT(0) & "'"
                    cry1.Formulas(21) = "Cmb2 = '" & LabelT(1) & "'"
                    cry1.Formulas(22) = "Cmb3 = '" & LabelT(2) & "'"
                    cry1.Formulas(23) = "Cmb4 = '" & LabelT(3) & "'"
                    cry1.Formulas(24) = "Cmb5 = '" & LabelT(4) & "'"
                    cry1.Formulas(25) = "Cmb6 = '" & LabelT(5) & "'"

                    If rpt_Name = Report_Name.รายงานแสดงการหักเงินค้ำประกัน Then
                        reportHead = Report_Name.รายงานแสดงการหักเงินค้ำประกัน & reportHead
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_Guarantee.rpt "
                    End If

                    If rpt_Name = Report_Name.รายงานแสดงรายละเอียดการหักเงินค้ำประกัน Then
                        reportHead = Report_Name.รายงานแสดงรายละเอียดการหักเงินค้ำประกัน & reportHead
                        ' Only the detail report gets slot 204, which is "Y" when ChkModify is
                        ' ticked and "N" otherwise.
                        If ChkModify.Checked Then
                            cry1.Formulas(204) = "chkshow =  'Y'"
                        Else
                            cry1.Formulas(204) = "chkshow =  'N'"
                        End If
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_Guaranteedetail.rpt "

                    End If

                    If rpt_Name = Report_Name.รายงานแสดงเงินค้ำประกันพนักงานลาออก Then
                        ' The resigned-staff report inserts a resignation-date label between its
                        ' name and the date range.
                        reportHead = Report_Name.รายงานแสดงเงินค้ำประกันพนักงานลาออก & " วันที่ลาออก " & reportHead
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_GuaranteeOut.rpt "
                    End If


                    ' The title is set only after the Ifs above, because they add the
                    ' report-specific prefix to reportHead.
                    cry1.Formulas(1) = "TXT_ReportName = '" & reportHead & "'   "

                    cry1.Formulas(124) = "Lang = '" & Lang & "'"
                    cry1.Formulas(200) = "TigerNo =  '" & TigerNo & "' "
                    cry1.Formulas(201) = "ISONo =  '" & ISONo & "' "
                    ' These branches pass the range to the report as #dd/MM/yyyy# date literals,
                    ' while the monthly loss report uses yyyy/MM/dd.
                    cry1.Formulas(202) = "SDate =  #" & Format(clcSLDate.Value, "dd/MM/yyyy") & "# "
                    cry1.Formulas(203) = "EDate =  #" & Format(clcELDate.Value, "dd/MM/yyyy") & "# "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)

                    _GGroup()


                    cry1.Action = 1

                ' This report has a single layout, so no option chooses the file.
                Case Report_Name.รายงานสรุปยอดสูญหายและรายได้ของพนักงานลาออก
                    reportHead = "  ( " & Format(clcSLDate.Value, "dd/MM/yyyy") _
                                    & " - " & Format(clcELDate.Value, "dd/MM/yyyy") & " ) "
                    reportHead = Report_Name.รายงานสรุปยอดสูญหายและรายได้ของพนักงานลาออก & reportHead


                    cry1.Formulas(1) = "TXT_ReportName = '" & reportHead & "'   "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Cmb1 = '" & LabelT(0) & "'"
                    cry1.Formulas(21) = "Cmb2 = '" & LabelT(1) & "'"
                    cry1.Formulas(22) = "Cmb3 = '" & LabelT(2) & "'"
                    cry1.Formulas(23) = "Cmb4 = '" & LabelT(3) & "'"
                    cry1.Formulas(24) = "Cmb5 = '" & LabelT(4) & "'"
                    cry1.Formulas(25) = "Cmb6 = '" & LabelT(5) & "'"

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_lossOutDetail.rpt"


                    cry1.Formulas(124) = "Lang = '" & Lang & "'"
                    cry1.Formulas(200) = "TigerNo =  '" & TigerNo & "' "
                    cry1.Formulas(201) = "ISONo =  '" & ISONo & "' "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)

                    _GGroup()


                    cry1.Action = 1

                Case Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงาน
                    ' InsertLoss runs before anything is configured, and only for this report.
                    InsertLoss()
                    reportHead = "  ( " & Format(clcSLDate.Value, "dd/MM/yyyy") _
                                    & " - " & Format(clcELDate.Value, "dd/MM/yyyy") & " ) "
                    reportHead = Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงาน & reportHead


                    cry1.Formulas(1) = "TXT_ReportName = '" & reportHead & "'   "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Cmb1 = '" & LabelT(0) & "'"
                    cry1.Formulas(21) = "Cmb2 = '" & LabelT(1) & "'"
                    cry1.Formulas(22) = "Cmb3 = '" & LabelT(2) & "'"
                    cry1.Formulas(23) = "Cmb4 = '" & LabelT(3) & "'"
                    cry1.Formulas(24) = "Cmb5 = '" & LabelT(4) & "'"
                    cry1.Formulas(25) = "Cmb6 = '" & LabelT(5) & "'"

                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_lossMonth4.rpt"

                    cry1.Formulas(124) = "Lang = '" & Lang & "'"
                    cry1.Formulas(200) = "TigerNo =  '" & TigerNo & "' "
                    cry1.Formulas(201) = "ISONo =  '" & ISONo & "' "
                    ' Slots 202 and 203 hold the chosen range. Slots 204 and 205 below hold the
                    ' same range one month earlier.
                    cry1.Formulas(202) = "SDate =  #" & Format(clcSLDate.Value, "yyyy/MM/dd") & "# "
                    cry1.Formulas(203) = "TDate =  #" & Format(clcELDate.Value, "yyyy/MM/dd") & "# "
                    ' The comparison range is the same dates one month earlier. AddMonths keeps
                    ' the day within the earlier month, so 15/01/2024 gives 15/12/2023, and
                    ' 31/03/2024 gives 29/02/2024.
                    Dim vSDateBe As Date = clcSLDate.Value.AddMonths(-1)
                    Dim vTDateBe As Date = clcELDate.Value.AddMonths(-1)
                    cry1.Formulas(204) = "SDateBe =  #" & Format(vSDateBe, "yyyy/MM/dd") & "# "
                    cry1.Formulas(205) = "TDateBe =  #" & Format(vTDateBe, "yyyy/MM/dd") & "# "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)

                    _GGroup()

                    cry1.Action = 1

                Case Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงานลาออก
                    reportHead = "  ( " & Format(clcSLDate.Value, "dd/MM/yyyy") _
                                    & " - " & Format(clcELDate.Value, "dd/MM/yyyy") & " ) "
                    reportHead = Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงานลาออก & reportHead


                    cry1.Formulas(1) = "TXT_ReportName = '" & reportHead & "'   "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Cmb1 = '" & LabelT(0) & "'"
                    cry1.Formulas(21) = "Cmb2 = '" & LabelT(1) & "'"
                    cry1.Formulas(22) = "Cmb3 = '" & LabelT(2) & "'"
                    cry1.Formulas(23) = "Cmb4 = '" & LabelT(3) & "'"
                    cry1.Formulas(24) = "Cmb5 = '" & LabelT(4) & "'"
                    cry1.Formulas(25) = "Cmb6 = '" & LabelT(5) & "'"
                    ' Each ticked option overwrites ReportFileName. If none of the three is
                    ' ticked, cry1 keeps whatever file name it had before.
                    If rbPersonCode.Checked Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_LossOut.rpt "
                    End If
                    If rbShop.Checked Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_LossOutByShop.rpt "
                    End If

                    If rbInv.Checked Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_LossByInv.rpt "
                    End If

                    cry1.Formulas(124) = "Lang = '" & Lang & "'"
                    cry1.Formulas(200) = "TigerNo =  '" & TigerNo & "' "
                    cry1.Formulas(201) = "ISONo =  '" & ISONo & "' "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)

                    _GGroup()


                    cry1.Action = 1


                Case Report_Name.รายงานแสดงรายละเอียดสินค้าสูญหาย
                    ' This report has no date range, so the title is just the report name.
                    reportHead = ""
                    reportHead = Report_Name.รายงานแสดงรายละเอียดสินค้าสูญหาย & reportHead


                    cry1.Formulas(1) = "TXT_ReportName = '" & reportHead & "'   "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Cmb1 = '" & LabelT(0) & "'"
                    cry1.Formulas(21) = "Cmb2 = '" & LabelT(1) & "'"
                    cry1.Formulas(22) = "Cmb3 = '" & LabelT(2) & "'"
                    cry1.Formulas(23) = "Cmb4 = '" & LabelT(3) & "'"
                    cry1.Formulas(24) = "Cmb5 = '" & LabelT(4) & "'"
                    cry1.Formulas(25) = "Cmb6 = '" & LabelT(5) & "'"
                    If rbPersonCode.Checked Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_LossAllByPersonCode.rpt "
                    End If
                    If rbShop.Checked Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_LossAllByShop.rpt "
                    End If

                    cry1.Formulas(124) = "Lang = '" & Lang & "'"
                    cry1.Formulas(200) = "TigerNo =  '" & TigerNo & "' "
                    cry1.Formulas(201) = "ISONo =  '" & ISONo & "' "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)

                    _GGroup()


                    cry1.Action = 1


                ' This report offers the same three layouts as the resigned-staff loss report, and
                ' its by-invoice choice uses the same Melbevan_LossByInv file.
                Case Report_Name.รายงานสินค้าสูญหายในแต่ละเดือน
                    reportHead = "  ( " & Format(clcSLDate.Value, "dd/MM/yyyy") _
                                    & " - " & Format(clcELDate.Value, "dd/MM/yyyy") & " ) "
                    reportHead = Report_Name.รายงานสินค้าสูญหายในแต่ละเดือน & reportHead


                    cry1.Formulas(1) = "TXT_ReportName = '" & reportHead & "'   "
                    cry1.Formulas(2) = "TXT_Company = '" & TmpCompanyName & "'"
                    cry1.Formulas(20) = "Cmb1 = '" & LabelT(0) & "'"
                    cry1.Formulas(21) = "Cmb2 = '" & LabelT(1) & "'"
                    cry1.Formulas(22) = "Cmb3 = '" & LabelT(2) & "'"
                    cry1.Formulas(23) = "Cmb4 = '" & LabelT(3) & "'"
                    cry1.Formulas(24) = "Cmb5 = '" & LabelT(4) & "'"
                    cry1.Formulas(25) = "Cmb6 = '" & LabelT(5) & "'"
                    If rbPersonCode.Checked Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_Loss.rpt "
                    End If
                    If rbShop.Checked Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_LossByShop.rpt "
                    End If

                    If rbInv.Checked Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Melbevan_LossByInv.rpt "
                    End If

                    cry1.Formulas(124) = "Lang = '" & Lang & "'"
                    cry1.Formulas(200) = "TigerNo =  '" & TigerNo & "' "
                    cry1.Formulas(201) = "ISONo =  '" & ISONo & "' "

                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)

                    _GGroup()

                    cry1.Action = 1

                Case Report_Name.รายงานบันทึกโอทีแต่ละงวด
                    ' The OT reports always use an English title and CompanyNameE, whatever
                    ' language radio is chosen, and they set no Lang formula.
                    ReportHead = "Overtime Payment Report "
                    cry1.Formulas(1) = "TXT_ReportName = '" & ReportHead & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"

                    cry1.Formulas(200) = "TigerNo =  '" & TigerNo & "' "
                    cry1.Formulas(201) = "ISONo =  '" & ISONo & "' "

                    ' rbPersonid picks the per-person files with the _melbevan suffix, and
                    ' otherwise the job files are used. chkNDetail gives the summary with SDetail
                    ' "N", chkMoney picks the M files, and ChkNoEmp picks the Emp files in the
                    ' summary branch.
                    If rbPersonid.Checked Then
                        If chkNDetail.Checked = True Then
                            cry1.Formulas(203) = "SDetail =  'N' "
                            If chkMoney.Checked Then
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyM_melbevan.rpt "
                            Else
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDaily_melbevan.rpt "
                            End If
                        Else
                            cry1.Formulas(203) = "SDetail =  'Y' "
                            If chkMoney.Checked Then
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyDetailM_melbevan.rpt "
                            Else
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyDetail_melbevan.rpt "
                            End If
                        End If
                    Else
                        If chkNDetail.Checked = True Then
                            cry1.Formulas(203) = "SDetail =  'N' "
                            If chkMoney.Checked Then
                                If ChkNoEmp.Checked Then
                                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJobEmpM.rpt"
                                Else
                                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJobM.rpt"
                                End If

                            Else
                                If ChkNoEmp.Checked Then
                                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJobEmp.rpt"
                                Else
                                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJob.rpt"
                                End If
                            End If

                        Else
                            cry1.Formulas(203) = "SDetail =  'Y' "
                            If chkMoney.Checked Then
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJobDetailM.rpt"
                            Else
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJobDetail.rpt"
                            End If

                        End If
                    End If

                    ' Each label is "OT" followed by the configured value, so an OT1 value of 1.5
                    ' shows as "OT1.5". Rows(0) needs a PR_ConfigCompany row for CompanyID, and
                    ' without one this throws and the Catch shows the message.
                    cry1.Formulas(204) = "HOT1 = 'OT' & '" & ds.Tables("HeadOT").Rows(0)("OT1") & "' "
                    cry1.Formulas(205) = "HOT2 =   'OT' &'" & ds.Tables("HeadOT").Rows(0)("OT2") & "'"
                    cry1.Formulas(206) = "HOT3 =   'OT' &'" & ds.Tables("HeadOT").Rows(0)("OT3") & "'"
                    cry1.Formulas(207) = "HOT4 =  'OT' & '" & ds.Tables("HeadOT").Rows(0)("OT4") & "' "
                    cry1.Formulas(208) = "HOT5 =  'OT' & '" & ds.Tables("HeadOT").Rows(0)("OT5") & "' "

                    ' The period heading uses clcStart and clcEnd, not the clcSLDate and clcELDate
                    ' range that the other reports use.
                    cry1.Formulas(209) = "HPeriod =  'Period : ' & '" & Format(clcStart.Value, "dd/MM/yyyy") & "'  & ' - ' & '" & Format(clcEnd.Value, "dd/MM/yyyy") & "'  "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()

                    cry1.Action = 1

                ' The daily OT report uses the same choice tree, but with files that have no
                ' _melbevan suffix.
                Case Report_Name.รายงานบันทึกโอทีแต่ละวัน
                    ReportHead = "Overtime Report   "
                    cry1.Formulas(1) = "TXT_ReportName = '" & ReportHead & "'"
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"


                    cry1.Formulas(200) = "TigerNo =  '" & TigerNo & "' "
                    cry1.Formulas(201) = "ISONo =  '" & ISONo & "' "

                    If rbPersonid.Checked Then
                        If chkNDetail.Checked = True Then
                            cry1.Formulas(203) = "SDetail =  'N' "
                            If chkMoney.Checked Then
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyM.rpt "
                            Else
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDaily.rpt "
                            End If
                        Else
                            cry1.Formulas(203) = "SDetail =  'Y' "
                            If chkMoney.Checked Then
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyDetailM.rpt "
                            Else
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyDetail.rpt "
                            End If
                        End If
                    Else
                        ' In this report ChkNoEmp only changes the file for the summary without
                        ' money. The money files and the detail files ignore it.
                        If chkNDetail.Checked = True Then
                            cry1.Formulas(203) = "SDetail =  'N' "
                            If chkMoney.Checked Then
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJobM.rpt"
                            Else
                                If ChkNoEmp.Checked Then
                                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJobEmp.rpt"
                                Else
                                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJob.rpt"
                                End If
                            End If

                        Else
                            cry1.Formulas(203) = "SDetail =  'Y' "
                            If chkMoney.Checked Then
                                cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJobDetailM.rpt"
                            Else
                                If ChkNoEmp.Checked Then
                                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJobDetail.rpt"
                                Else
                                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\OTDailyJobDetail.rpt"
                                End If

                            End If
                        End If
                    End If

                    cry1.Formulas(204) = "HOT1 =  'OT' & '" & ds.Tables("HeadOT").Rows(0)("OT1") & "' "
                    cry1.Formulas(205) = "HOT2 =  'OT' & '" & ds.Tables("HeadOT").Rows(0)("OT2") & "'"
                    cry1.Formulas(206) = "HOT3 =  'OT' & '" & ds.Tables("HeadOT").Rows(0)("OT3") & "'"
                    cry1.Formulas(207) = "HOT4 =   'OT' &'" & ds.Tables("HeadOT").Rows(0)("OT4") & "' "
                    cry1.Formulas(208) = "HOT5 =   'OT' &'" & ds.Tables("HeadOT").Rows(0)("OT5") & "' "

                    cry1.Formulas(209) = "HPeriod =  'Period : ' & '" & Format(clcStart.Value, "dd/MM/yyyy") & "'  & ' - ' & '" & Format(clcEnd.Value, "dd/MM/yyyy") & "'  "
                    cry1.SQLQuery = GetQuery(rpt_Name, Wh)
                    _GGroup()

                    cry1.Action = 1

            End Select

        Catch ex As Exception
            ' The message shows the exception text followed by Err.Description. Steps after the
            ' one that failed do not run.
            MsgBox(ex.Message & Err.Description)
        Finally
            ' Puts back the Lang saved at entry, after every report has read the chosen value.
            ' This runs in the Finally, so it happens whether or not a step above throws.
            Lang = tmp_Lan
        End Try

    End Sub


    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Private WhYMPTimeSheet As String
    ''' <summary>
    ''' Collects the period values of the ticked GridEX3 rows into PeriodStr as a comma-separated
    ''' list of quoted values.
    ''' </summary>
    Private Sub ChkPeriod()
        Dim k As Integer
        ' PeriodStr is reset on each call, so periods ticked in an earlier run do not accumulate.
        PeriodStr = ""
        ' GetValue reads the grid's current row. MoveFirst and one MoveNext per pass step through
        ' all RowCount rows in order.
        GridEX3.MoveFirst()
        For k = 0 To GridEX3.RowCount - 1
            If GridEX3.GetValue(0) = True Then
                ' Column 0 is the tick and column 1 the period. Ticking rows "1" and "2" builds
                ' ",'1','2'".
                PeriodStr = PeriodStr & "," & "'" & GridEX3.GetValue(1) & "'"
            End If
            GridEX3.MoveNext()
        Next


        ' For these two customers running these two reports, an empty selection is accepted
        ' without a message.
        If (ChkCust = "rex" Or ChkCust = "garlarex") And (rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี) Then

        Else
            If PeriodStr = "" Then
                MsgBox("ระบุงงวดการจ่ายเงิน ", MsgBoxStyle.Information, "")
                Exit Sub
            End If
        End If
        If PeriodStr <> "" Then
            ' The leading comma is dropped, so ",'1','2'" becomes "'1','2'". An empty list is left
            ' as "".
            PeriodStr = PeriodStr.Substring(1)
        End If
    End Sub
    ''' <summary>
    ''' Queries PRT_ISOReport on its own Mydata and DataSet over adoConn and returns the ISONo of
    ''' the first row whose ReportT matches. It returns "" when no row matches.
    ''' </summary>
    Public Function FindReportISO(ByVal TmpRpt As String) As String
        Dim da As New Mydata(adoConn)
        Dim ds As New DataSet

        ' sqlStr is not declared in this method, so each call overwrites that outer variable.
        ' Quotes in the name are doubled to stay inside the literal.
        sqlStr = " Select * from PRT_ISOReport " & _
                 "where ReportT = '" & Replace(TmpRpt, "'", "''") & "' "
        Try
            ' On the new DataSet the table does not exist yet, so the failed Clear is ignored and
            ' GetDataset creates it.
            ds.Tables("RPT").Clear()
        Catch
        End Try
        da.GetDataset(ds, sqlStr, "RPT")
        If ds.Tables("RPT").Rows.Count > 0 Then
            ' Appending " " turns a null ISONo into text instead of an error, and Trim then
            ' removes that space along with any stored padding.
            Return Trim(ds.Tables("RPT").Rows(0)("ISONo") & " ")
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same lookup as FindReportISO, but it returns the ReportNo column of the first matching row,
    ''' or "" when none matches.
    ''' </summary>
    Public Function FindReportNo(ByVal TmpRpt As String) As String
        Dim da As New Mydata(adoConn)
        Dim ds As New DataSet

        sqlStr = " Select * from PRT_ISOReport " & _
                 "where ReportT = '" & Replace(TmpRpt, "'", "''") & "' "
        Try
            ds.Tables("RPT").Clear()
        Catch
        End Try
        da.GetDataset(ds, sqlStr, "RPT")
        If ds.Tables("RPT").Rows.Count > 0 Then
            ' Appending "" turns a null ReportNo into "", and the value is returned untrimmed.
            Return (ds.Tables("RPT").Rows(0)("ReportNo") & "")
        Else
            Return ""
        End If
    End Function

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Private PeriodStr As String
End Class
