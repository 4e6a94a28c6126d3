' Builds a report comparing one chosen income or deduction item between two pay periods, each set
' by a year, a month and a period. Button1_Click checks the selections and loads the matching
' people into GetData, with present, Before and Diff starting at 0.00. It then runs the same
' payment query once per period, copies each person's amount into present or Before, and computes
' Diff. The grouping choice becomes Crystal formula text through
' _getGroupFomulareportVPaymentCompare, and _GGroupView writes it to the report once _Group,
' _SGroup and _NGroup are filled. With Option Compare Text, the string tests and Select Case here
' ignore case.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports PayrollNet.Module1
Imports PayrollNet.ModulClass
Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Any exception raised below ends in the message box at the bottom, and the report is not
        ' shown.
        Try
            ' The checks run in order: both months, both periods, the grouping and then the item.
            ' The first empty one shows its message and stops the click.
            If mccMonth.Text = "" Or MccMonth2.Text = "" Then
                MessageBox.Show("กรุณาเลือกเดือน", "แจ้งเตือน")
                Exit Sub
            End If
            If ccmPeriod.Text = "" Or cmbPeriod2.Text = "" Then
                MessageBox.Show("กรุณาเลือกงวด", "แจ้งเตือน")
                Exit Sub
            End If
            If Trim(mcc_GroupReport.Text) = "" Then
                MsgBox("เลือกรูปแบบการจัดกลุ่มรายงาน", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
            If MultiColumnCombo2.Text = "" Then
                MessageBox.Show("กรุณาเลือกรายได้ - รายหัก", "แจ้งเตือน")
                Exit Sub
            End If
            fr1._ReportFile = New ReportClass
            ' Lang is saved here and put back only after the print dialog closes.
            Dim tmpLang As String = Lang

            TYY = ccmYear.Value.Year
            ' The month is padded to two characters, so month 3 is written into the filter as
            ' '03'.
            TMM = Trim(mccMonth.Value).PadLeft(2, "0")
            TPP = ccmPeriod.Text

            Dim TYY2 As String
            Dim TMM2 As String
            Dim TPP2 As String
            TYY2 = ccmYear2.Value.Year
            TMM2 = Trim(MccMonth2.Value).PadLeft(2, "0")
            TPP2 = cmbPeriod2.Text


            ' Two separate filters are built, one for the first period and one for the second.
            ' Only the period text has its quotes doubled; the month and year come from the
            ' controls as digits.
            WhYMPPayment = " and PRT_Payment.PayPeriod='" & Replace(TPP, "'", "''") & "'  and PRT_Payment.PayMonth='" & TMM & "'  and PRT_Payment.PayYear='" & TYY & "'"
            WhYMPPayment2 = " and PRT_Payment.PayPeriod='" & Replace(TPP2, "'", "''") & "'  and PRT_Payment.PayMonth='" & TMM2 & "'  and PRT_Payment.PayYear='" & TYY2 & "'"

            ' When checked, no resign condition is added; otherwise only people whose resignstatus
            ' is 1 are kept, in both the person query and the payment queries.
            If ChkResign.Checked = True Then
                WhereResign = "  "
            Else : WhereResign = " and PNT_Person.resignstatus = 1 "
            End If

            Wh = _Wh()

            Dim _Detail As Integer
            If ck_Detail.Checked = True Then
                _Detail = 1
            Else : _Detail = 2
            End If

            ' The Thai/English choice, "T" or "E", drives the company name, the group formulas,
            ' the title, the month names and the Lang formula.
            If rdoTorE.Checked = True Then
                _TorE = "T"
                TmpCompanyName = ModulClass.CompanyNameT
            Else
                _TorE = "E"
                TmpCompanyName = ModulClass.CompanyNameE
            End If

            ' Each grouping slot reads a comma list of codes from the Group1, Group2 or Group3
            ' column of the chosen grouping row.
            _Group(1) = _getGroupFomulareportVPaymentCompare(mcc_GroupReport.DropDownList.GetValue("Group1"), "vPaymentCompare")
            _Group(2) = _getGroupFomulareportVPaymentCompare(mcc_GroupReport.DropDownList.GetValue("Group2"), "vPaymentCompare")
            _Group(3) = _getGroupFomulareportVPaymentCompare(mcc_GroupReport.DropDownList.GetValue("Group3"), "vPaymentCompare")

            ' Each level's new-page value is 2 when its box is checked and 1 otherwise; the values
            ' reach the report as _NGroup1 to _NGroup3.
            If cknewp1.Checked = True Then
                _NGroup(1) = 2
            Else : _NGroup(1) = 1
            End If
            If cknewp2.Checked = True Then
                _NGroup(2) = 2
            Else : _NGroup(2) = 1
            End If
            If cknewp3.Checked = True Then
                _NGroup(3) = 2
            Else : _NGroup(3) = 1
            End If

            ' A level whose formula is empty gets 2 and a level with a formula gets 1. _GGroupView
            ' fills an empty level with the formula of the level above.
            If _Group(2) = "" Then
                _SGroup(2) = 2
            Else : _SGroup(2) = 1
            End If
            If _Group(3) = "" Then
                _SGroup(3) = 2
            Else : _SGroup(3) = 1
            End If
            GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
            GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
            GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))


            ' Empty sort parts are skipped and a leading comma is trimmed. For example, "", "A",
            ' "B" gives ",A,B" and then "A,B".
            Dim TmpOrderby As String
            TmpOrderby = GroupOrderby(1)
            If GroupOrderby(2) <> "" Then
                TmpOrderby = TmpOrderby & "," & GroupOrderby(2) & ""
            End If
            If GroupOrderby(3) <> "" Then
                TmpOrderby = TmpOrderby & "," & GroupOrderby(3) & ""
            End If
            TmpOrderby = TmpOrderby.TrimStart(","c)


            ' PersonCode is added as the last sort key except for the named report. With no group
            ' sort at all, PersonCode alone is used.
            If TmpOrderby <> "" Then
                If rpt_Name <> Report_Name.รายงานสรุปค่าจ้างและค่าล่วงเวลา Then
                    GroupOrderby(1) = " Order by  " & TmpOrderby & ", Pnt_Person.PersonCode"
                Else
                    GroupOrderby(1) = " Order by  " & TmpOrderby
                End If

            Else
                GroupOrderby(1) = " Order by   Pnt_Person.PersonCode "
            End If

            Dim TmpReportNo As String
            Dim TmpReportISO As String
            TmpReportNo = FindReportNo(rpt_Name)
            TmpReportISO = FindReportISO(rpt_Name)

            ' Slot 0 holds the row count of the amount table being copied, and slot 1 counts the
            ' people processed so far, for the progress bar.
            Dim sumRecord(2) As Long

            sumRecord(0) = 0
            sumRecord(1) = 0
            sumRecord(2) = 0

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            ' The base list has one row per person and pay-data join. Inner joins to COM_Company
            ' and PRT_DataPay drop people lacking either, while the left joins keep people with
            ' missing lookups. The 0.00 columns are placeholders that are overwritten below.
            sqlStr = " SELECT  PNT_Person.ResignStatus, PNT_Person.PersonID, PNT_Person.PersonCode, PNM_Initial.InitialT, PNT_Person.FnameT, "
            sqlStr &= " PNT_Person.LnameT, PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Cmb1.Cmb1NameT, "
            sqlStr &= " PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameT, "
            sqlStr &= " PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameT, "
            sqlStr &= " PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionNameT, "
            sqlStr &= " PNM_Position.PositionNameE, PNM_Cmb1.Cmb1ID, PNM_Cmb2.Cmb2ID, PNM_Cmb3.Cmb3ID, PNM_Cmb4.Cmb4ID, "
            sqlStr &= " PNM_Cmb5.Cmb5ID, PNM_Cmb6.cmb6ID, PNM_Initial.InitialID, PNM_Position.PositionID, PNT_Person.PersonID AS PID, "
            sqlStr &= " 0.00 AS present, 0.00 AS Before, 0.00 AS Diff, PNM_Cmb1.Cmb1Code, PNM_Position.PositionCode, PNM_Cmb2.Cmb2Code, "
            sqlStr &= " PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, "
            sqlStr &= " COM_Company.Company_Code, COM_Company.Company_NameT, COM_Company.Company_NameE"
            sqlStr &= " FROM PNT_Person INNER JOIN     "
            sqlStr &= " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN      PRT_DataPay ON "
            sqlStr &= " PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN    PRM_CostCenter ON "
            sqlStr &= " PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN      PRM_PayType ON "
            sqlStr &= " PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN      PRM_BankName ON "
            sqlStr &= " PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PNM_EmpType ON "
            sqlStr &= " PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN        PNM_Initial ON "
            sqlStr &= " PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN        PNM_Position ON "
            sqlStr &= " PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Cmb1 ON "
            sqlStr &= " PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr &= " LEFT OUTER JOIN      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    "
            sqlStr &= " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr &= " LEFT OUTER JOIN      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID"


            sqlStr &= " where " & WhereUser & WhereCompany & WhereResign & Wh
            ' The list is ordered by person code only; the group order is left to the report.
            sqlStr &= " Order by PNT_Person.PersonCode "
            ' This empties a table left from an earlier click. On the first click the table does
            ' not exist yet, so Clear fails on Nothing and the error is ignored.
            Try
                Call ds.Tables("GetData").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "GetData")

            ' This query selects the chosen item's nonzero payments in the first period. Its group
            ' by repeats every selected column, so identical payment rows collapse into one.
            sqlStr = "  SELECT  PNT_Person.ResignStatus, PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, "
            sqlStr &= " PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE,"
            sqlStr &= " PRT_Payment.Amount , PRT_Payment.incomeAuto"
            sqlStr &= "  FROM PNM_Cmb3 RIGHT OUTER JOIN    PRM_BankName RIGHT OUTER JOIN     PRT_Payment INNER JOIN "
            sqlStr &= " PR_ConfigIncome ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto INNER JOIN        "
            sqlStr &= " PNT_Person ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN        PRT_DataPay "
            sqlStr &= " ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN        PRM_PayType "
            sqlStr &= " ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    PRM_CostCenter "
            sqlStr &= " ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID ON        PRM_BankName.BankNameID = PRT_DataPay.BankNameID "
            sqlStr &= " LEFT OUTER JOIN          PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
            sqlStr &= " LEFT OUTER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN          "
            sqlStr &= " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
            sqlStr &= " ON PNM_Cmb3.Cmb3ID = PNT_Person.Cmb3ID LEFT OUTER JOIN       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  "
            sqlStr &= "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
            ' The item key from MultiColumnCombo2 is quoted with its own quotes doubled.
            sqlStr += " where " & WhereUser & WhereCompany & WhereResign & " and PRT_Payment.incomeAuto = '" & Replace(CStr(MultiColumnCombo2.Value), "'", "''") & "' " & Wh

            sqlStr += WhYMPPayment & " and Amount <> 0 "

            sqlStr &= " group by  PNT_Person.ResignStatus, PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, "
            sqlStr &= " PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE,"
            sqlStr &= " PRT_Payment.Amount ,  PRT_Payment.incomeAuto"
            Try
                Call ds.Tables("SumPresent").Clear()
            Catch ex As Exception

            End Try

            Dim daSumPresent As Mydata = New Mydata(adoConn)
            daSumPresent.GetDataset(ds, sqlStr, "SumPresent")
            Dim SumPresent As DataView = New DataView(ds.Tables("SumPresent"))
            sumRecord(0) = ds.Tables("SumPresent").Rows.Count
            ' For each person, the view is filtered to their PersonID. A person with no row gets
            ' 0; otherwise the first row the view yields supplies the amount, and Val turns an
            ' empty or DBNull value into 0.
            For Each Rw0 As DataRow In ds.Tables("GetData").Rows
                ' If the query returned no rows, the loop ends at once. Every present value stays
                ' 0.00 and the percentage below never divides by zero.
                If sumRecord(0) = 0 Then
                    Exit For
                End If
                SumPresent.RowFilter = "PersonID = " & Rw0.Item("PersonID") & ""
                If SumPresent.Count = 0 Then
                    Rw0.Item("present") = 0
                Else
                    Rw0.Item("present") = Val(SumPresent(0).Item("Amount") & "")
                End If
                ' DoEvents lets the form repaint and the progress bar move while the loop runs.
                Application.DoEvents()
                sumRecord(1) = sumRecord(1) + 1
                If ((XtraProgressBar1.BarValue < XtraProgressBar1.BarMax)) Then
                    ' The percentage is truncated: 30 of 120 gives Int(25) = 25. Updates stop once
                    ' the bar reaches BarMax.
                    XtraProgressBar1.BarValue = Int(sumRecord(1) / sumRecord(0) * 100)
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next

            ' The bar and the processed count are reset for the second-period pass.
            XtraProgressBar1.BarValue = 0
            sumRecord(1) = 0

            ' This is the same query as the first-period one, but filtered by WhYMPPayment2, and
            ' it fills SumBefore.
            sqlStr = "  SELECT  PNT_Person.ResignStatus, PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, "
            sqlStr &= " PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE,"
            sqlStr &= " PRT_Payment.Amount , PRT_Payment.incomeAuto"
            sqlStr &= "  FROM PNM_Cmb3 RIGHT OUTER JOIN    PRM_BankName RIGHT OUTER JOIN     PRT_Payment INNER JOIN "
            sqlStr &= " PR_ConfigIncome ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto INNER JOIN        "
            sqlStr &= " PNT_Person ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN        PRT_DataPay "
            sqlStr &= " ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN        PRM_PayType "
            sqlStr &= " ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    PRM_CostCenter "
            sqlStr &= " ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID ON        PRM_BankName.BankNameID = PRT_DataPay.BankNameID "
            sqlStr &= " LEFT OUTER JOIN          PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
            sqlStr &= " LEFT OUTER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN          "
            sqlStr &= " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
            sqlStr &= " ON PNM_Cmb3.Cmb3ID = PNT_Person.Cmb3ID LEFT OUTER JOIN       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  "
            sqlStr &= "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
            sqlStr += " where " & WhereUser & WhereCompany & WhereResign & " and PRT_Payment.incomeAuto = '" & Replace(CStr(MultiColumnCombo2.Value), "'", "''") & "' " & Wh

            sqlStr += WhYMPPayment2 & " and Amount <> 0 "
            sqlStr &= " group by  PNT_Person.ResignStatus, PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, "
            sqlStr &= " PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE,"
            sqlStr &= "  PRT_Payment.Amount , PRT_Payment.incomeAuto "

            Try
                Call ds.Tables("SumBefore").Clear()
            Catch ex As Exception

            End Try


            Dim daSumBefore As Mydata = New Mydata(adoConn)
            daSumBefore.GetDataset(ds, sqlStr, "SumBefore")
            Dim SumBefore As DataView = New DataView(ds.Tables("SumBefore"))
            sumRecord(0) = ds.Tables("SumBefore").Rows.Count
            ' This is the same copying loop as above, writing into Before instead of present.
            For Each Rw0 As DataRow In ds.Tables("GetData").Rows
                If sumRecord(0) = 0 Then
                    Exit For
                End If
                SumBefore.RowFilter = "PersonID = " & Rw0.Item("PersonID") & ""
                If SumBefore.Count = 0 Then
                    Rw0.Item("Before") = 0

                Else
                    Rw0.Item("Before") = Val(SumBefore(0).Item("Amount") & "")

                End If
                Application.DoEvents()
                sumRecord(1) = sumRecord(1) + 1
                If ((XtraProgressBar1.BarValue < XtraProgressBar1.BarMax)) Then
                    XtraProgressBar1.BarValue = Int(sumRecord(1) / sumRecord(0) * 100)
                    XtraProgressBar1.BarPerformStep(False)
                End If

            Next

            ' Diff is present minus Before: 15000 and 12000 give 3000. A person paid only in the
            ' second period gets a negative Diff.
            For Each Rw As DataRow In ds.Tables("GetData").Rows
                Rw.Item("Diff") = Val(Rw.Item("present") & "") - Val(Rw.Item("Before") & "")

            Next

            Dim TopicReport As String
            TopicReport = ""

            If _TorE = "T" Then
                TopicReport = "รายงานเปรียบเทียบ "
            Else
                TopicReport = "Report Compare "
            End If
            ' An incometype of "A" is titled as income and "E" as a deduction; any other value is
            ' titled as net. The item name comes from the column for the chosen language.
            If MultiColumnCombo2.DropDownList.GetValue("incometype") = "A" Then
                If _TorE = "T" Then
                    TopicReport = TopicReport + "รายการได้ (" & MultiColumnCombo2.DropDownList.GetValue("incomeNameT") & ") "
                Else
                    TopicReport = TopicReport + "Income (" & MultiColumnCombo2.DropDownList.GetValue("incomeNameE") & ") "
                End If
            ElseIf MultiColumnCombo2.DropDownList.GetValue("incometype") = "E" Then
                If _TorE = "T" Then
                    TopicReport = TopicReport + "รายการหัก (" & MultiColumnCombo2.DropDownList.GetValue("incomeNameT") & ") "
                Else
                    TopicReport = TopicReport + "Deduct (" & MultiColumnCombo2.DropDownList.GetValue("incomeNameE") & ") "
                End If
            Else
                If _TorE = "T" Then
                    TopicReport = TopicReport + "สุทธิ (" & MultiColumnCombo2.DropDownList.GetValue("incomeNameT") & ") "
                Else
                    TopicReport = TopicReport + "Net (" & MultiColumnCombo2.DropDownList.GetValue("incomeNameE") & ") "
                End If
            End If
            Dim tmpMonthT As String
            Dim tmpMonthE As String
            Dim TmpPeriod As String
            Dim MonthList As String()
            ' Thai uses the month controls' text. English maps the numeric month through the list,
            ' so 1 gives January and 12 gives December.
            If _TorE = "T" Then
                tmpMonthT = mccMonth.Text
                tmpMonthE = MccMonth2.Text

                TmpPeriod = "ปี " & TYY & " " & tmpMonthT & " งวด " & TPP & " กับ  " & "ปี " & TYY2 & " " & tmpMonthE & " งวด " & TPP2

            Else
                MonthList = {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}
                tmpMonthT = MonthList(mccMonth.Value - 1)
                tmpMonthE = MonthList(MccMonth2.Value - 1)

                TmpPeriod = TYY & " " & tmpMonthT & " Period " & TPP & " Compare " & TYY2 & " " & tmpMonthE & " Period " & TPP2
            End If

            ' The layout is loaded from the ReportPayroll folder under the startup path on every
            ' click, before any formulas are set.
            rptDocument.Load(Application.StartupPath & "\ReportPayroll\ReportPaymentCompare.rpt")

            rptDocument.Refresh()


            ' Crystal string formulas are wrapped in single quotes with inner quotes doubled, so
            ' A'B becomes 'A''B'.
            rptDocument.DataDefinition.FormulaFields("TXT_Company").Text = "'" & Replace(TmpCompanyName & "", "'", "''") & "'"
            rptDocument.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & Replace(TopicReport, "'", "''") & "'"
            rptDocument.DataDefinition.FormulaFields("Lang").Text = "'" & _TorE & "'"
            rptDocument.DataDefinition.FormulaFields("p").Text = "'" & TmpPeriod & "'"
            ' This must run after _Group, _SGroup and _NGroup are set above.
            _GGroupView()


            ' When ChkResing is checked, only people whose Diff is not 0 are bound; otherwise the
            ' whole GetData table is.
            If ChkResing.Checked = True Then
                SumPresent = New DataView(ds.Tables("GetData"))
                SumPresent.RowFilter = "Diff <> 0"
                rptDocument.SetDataSource(SumPresent)
            Else
                rptDocument.SetDataSource(ds.Tables("GetData"))
            End If
            XtraProgressBar1.Visible = False
            XtraProgressBar1.BarValue = 0

            ' The viewer is shown modally and disposed once it closes.
            Dim fr As New frmPrint
            fr.CrystalReportViewer1.ReportSource = rptDocument
            fr.ShowDialog()
            fr.Dispose()
            Lang = tmpLang
        Catch ex As Exception
            ' The exception text and Err.Description are shown together.
            MsgBox(ex.Message & Err.Description)
        End Try
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Private TmpCompanyName As String
    ''' <summary>
    ''' Returns the ISONo of the first PRT_ISOReport row whose ReportT equals the name, trimmed, or
    ''' "" when no row matches. Appending " " turns DBNull into text before Trim.
    ''' </summary>
    Public Function FindReportISO(ByVal TmpRpt As String) As String
        Dim da As New Mydata(adoConn)
        Dim ds As New DataSet

        sqlStr = " Select * from PRT_ISOReport " & _
                 "where ReportT = '" & Replace(TmpRpt, "'", "''") & "' "
        ' ds is new here, so the table never exists yet; Clear fails and the error is ignored.
        Try
            ds.Tables("RPT").Clear()
        Catch
        End Try
        da.GetDataset(ds, sqlStr, "RPT")
        If ds.Tables("RPT").Rows.Count > 0 Then
            Return Trim(ds.Tables("RPT").Rows(0)("ISONo") & " ")
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Does the same lookup as FindReportISO but returns the untrimmed ReportNo, and "" when no row
    ''' matches.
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
            Return (ds.Tables("RPT").Rows(0)("ReportNo") & "")
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' WhereResign holds the resign condition fragment, rebuilt on each click and added to all
    ''' three queries.
    ''' </summary>
    Dim WhereResign As String
    ''' <summary>
    ''' WhYMPPayment2 holds the second-period filter fragment, used only by the SumBefore query.
    ''' </summary>
    Dim WhYMPPayment2 As String
    ''' <summary>
    ''' The grouping formula of a report bound to the view TmpView (its columns: see vPaymentCompare):
    ''' as _getGroupFomulareport, with the fields of the view. The view has no cost centre, so 9 gives nothing.
    ''' </summary>
    Private Function _getGroupFomulareportVPaymentCompare(ByVal TmpGroup As Object, ByVal TmpView As String) As String
        Dim Line() As String
        ' Appending "" turns Nothing or DBNull into "". Split then yields a single empty code, and
        ' the result is "".
        Line = Split(TmpGroup & "", ",")
        Dim Str As String = ""
        Dim TmpStr As String
        ' V opens a field reference such as "{vPaymentCompare.", and each field name added after
        ' it closes it with "}".
        Dim V As String = "{" & TmpView & "."
        For I As Integer = 0 To Line.Length - 1
            If _TorE = "E" Then
                Select Case Line(I)
                    ' Codes 1 to 6 use that level's code, a label taken from LabelE at the code
                    ' minus one, and the name. For example, "2" uses Cmb2Code, LabelE(1) and
                    ' Cmb2NameE.
                    Case "1", "2", "3", "4", "5", "6"
                        TmpStr = " " & V & "Cmb" & Line(I) & "Code} & ' : " & LabelE(CInt(Line(I)) - 1) & " : ' & " & V & "Cmb" & Line(I) & "NameE}"
                    Case "7"
                        TmpStr = " 'Emp. Code : ' &  " & V & "PersonCode}  & '  ' & " & V & "FnameE} & ' ' & " & V & "LnameE} "
                    Case "8"
                        TmpStr = " " & V & "Company_NameE} "
                    Case "10"
                        TmpStr = " " & V & "PositionCode} & ' : ' & " & V & "PositionNameE}"
                    Case Else
                        TmpStr = ""
                End Select
            Else
                Select Case Line(I)
                    Case "1", "2", "3", "4", "5", "6"
                        TmpStr = " " & V & "Cmb" & Line(I) & "Code} & ' : " & LabelT(CInt(Line(I)) - 1) & " : ' & " & V & "Cmb" & Line(I) & "NameT}"
                    Case "7"
                        TmpStr = " 'รหัสพนักงาน : ' &  " & V & "PersonCode}  & '  ' & " & V & "FnameT} & ' ' & " & V & "LnameT} "
                    Case "8"
                        TmpStr = " " & V & "Company_NameT} "
                    Case "10"
                        TmpStr = " " & V & "PositionCode} & ' : ตำแหน่ง  : ' & " & V & "PositionNameT}"
                    Case Else
                        TmpStr = ""
                End Select
            End If
            ' The first non-empty part starts the formula and later ones are joined with a ' | '
            ' literal. For example, "1,9,7" joins the parts for 1 and 7 and drops 9.
            If Str = "" Then
                Str = TmpStr
            ElseIf TmpStr <> "" Then
                Str = Str & " & '   |   ' &   " & TmpStr
            End If
        Next
        Return Str
    End Function

    ''' <summary>The grouping formulas of rptDocument, as _GGroup_Mail sets them on rpt.</summary>
    Private Sub _GGroupView()
        ' Each formula begins with '' & so it is a string join. Missing levels repeat the level
        ' above: with group 1 alone, all three levels use group 1's formula; with groups 1 and 2,
        ' level 3 repeats group 2.
        rptDocument.DataDefinition.FormulaFields("_Group1").Text = "''" & " & " & _Group(1)
        If _Group(2) = "" Then
            rptDocument.DataDefinition.FormulaFields("_Group2").Text = "''" & " & " & _Group(1)
            rptDocument.DataDefinition.FormulaFields("_Group3").Text = "''" & " & " & _Group(1)
        Else
            rptDocument.DataDefinition.FormulaFields("_Group2").Text = "''" & " & " & _Group(2)
            If _Group(3) = "" Then
                rptDocument.DataDefinition.FormulaFields("_Group3").Text = "''" & " & " & _Group(2)
            Else
                rptDocument.DataDefinition.FormulaFields("_Group3").Text = "''" & " & " & _Group(3)
            End If
        End If
        ' The 1-or-2 flags are passed as formula text.
        rptDocument.DataDefinition.FormulaFields("_SGroup2").Text = _SGroup(2)
        rptDocument.DataDefinition.FormulaFields("_SGroup3").Text = _SGroup(3)
        rptDocument.DataDefinition.FormulaFields("_NGroup1").Text = _NGroup(1)
        rptDocument.DataDefinition.FormulaFields("_NGroup2").Text = _NGroup(2)
        rptDocument.DataDefinition.FormulaFields("_NGroup3").Text = _NGroup(3)
    End Sub

    ''' <summary>
    ''' This one report object is reused across clicks, and Load replaces its layout each time.
    ''' </summary>
    Private rptDocument As New rptDocument
End Class
