' Turns one payroll period into a spreadsheet of accounting lines, using the tmpExcelTransition
' table as staging. The table is emptied first. Then three separately committed batches fill it:
' per-division sums for each configured income group in each cost center, then H-Bonus and S-Bonus
' sums for two pairs of employee types. The non-bonus staged rows are copied into a new Excel
' sheet with running line numbers, followed by fixed summary lines totalled from staged
' descriptions and from one direct payroll query. The period filter TmpYMP, the line counters and
' the shared cExecute carry state between phases, so their order matters.
Option Compare Text
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports PayrollNet.ModulClass
Partial Public Class FrmReportPayroll
    Inherits Form

    Public Sub Transition()
        ' Excel is started before any database work. The early Exit Sub paths below call Quit on
        ' it. On success it is made visible with the unsaved workbook instead of being closed.
        Dim appExcel As Excel.Application = New Excel.ApplicationClass
        Dim objSheet As Excel.Worksheet
        Dim objRange As Excel.Range
        Dim objWorkBooks As Excel.Workbook
        Dim ipos As Integer
        Dim lcDD As String
        Dim lcYM As String
        Dim str As System.Text.StringBuilder
        Dim TotalIncome As Double
        Dim lcArrIncomeAuto As Object
        ModulClass.WhereUser = " "
        lcDD = CStr(calenPayDate.Value.Day)
        ' Pads the day by prefixing WriteZero(n), where n is 2 minus the digit count. Day 7 gives
        ' n = 1, and day 15 gives n = 0. The month is handled the same way below.
        lcDD = WriteZero(2 - Len(Trim(lcDD))) & CStr(calenPayDate.Value.Day)
        lcYM = CStr(calenPayDate.Value.Month)
        lcYM = WriteZero(2 - Len(Trim(lcYM))) & CStr(calenPayDate.Value.Month)
        Dim lcYear As Integer = calenPayDate.Value.Year
        ' lcYear is an Integer, so the two-character Mid result is converted back to a number:
        ' 2024 gives "24" and then 24. Together with lcDD and lcYM it forms the DD/MM/YY date used
        ' on every line. For example, 7 March 2024 gives 07/03/24.
        lcYear = Mid(CStr(lcYear), 3, 2)
        str = New System.Text.StringBuilder()

        ' TmpYMP is appended to every payroll query in this method. A second month selects a range
        ' by comparing the concatenated year and month as text. Year 2024 with months 1 to 3 gives
        ' PayYear + PayMonth between '202401' and '202403'. Month values have quotes doubled and
        ' are left-padded to two digits before being embedded.
        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & CStr(ccmYear.Value.Year) & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") &
                     "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & CStr(ccmYear.Value.Year) & Trim(MccMonth2.Value).Replace("'", "''").PadLeft(2, "0") & "' "
        ElseIf chkmonth.Checked Then
            ' With the single-month checkbox set, every pay period of that month and year is
            ' included.
            TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") &
                     "'  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year) & "'  "
        Else
            ' Otherwise the selection narrows to one pay period within the month, with the period
            ' text padded the same way, so "1" becomes '01'.
            TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'  " & " and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") &
           "'  and PRT_Payment.PayYear='" & CStr(ccmYear.Value.Year) & "'  "
        End If
        Wh = _Wh()
        sqlStr = "select * from PRM_CostCenter "
        Try
            ' Clearing a table that is not yet in the dataset fails, because the table collection
            ' returns Nothing for an unknown name. The empty Catch lets the first run go on to
            ' create the table. The same pattern is used before each load below.
            ds.Tables("PRM_CostCenter").Clear()
        Catch ex As Exception

        End Try
        Dim da1 As New Mydata(adoConn)
        ' Every cost center loaded here drives one pass of each of the three staging loops below.
        da1.GetDataset(ds, sqlStr, "PRM_CostCenter")

        sqlStr = "select * from PRM_DivisionCode "
        Try
            ds.Tables("PRM_DivisionCode").Clear()
        Catch ex As Exception

        End Try
        Dim da3 As New Mydata(adoConn)
        da3.GetDataset(ds, sqlStr, "PRM_DivisionCode")

        ' Only detail-payment rows of the current company are loaded. They supply the AccountAdm
        ' and AccountCost values looked up through dv1.
        sqlStr = "select * from PRM_DetailPayment where ID_Company = " & CompanyID & ""
        Try
            ds.Tables("PRM_DetailPayment").Clear()
        Catch ex As Exception

        End Try
        Dim da2 As New Mydata(adoConn)
        da2.GetDataset(ds, sqlStr, "PRM_DetailPayment")

        ' dv1 stays bound to PRM_DetailPayment for the whole method. Only its RowFilter changes
        ' per income group, and its first visible row is where each staged line in the first batch
        ' takes its account from.
        Dim dv1 As New DataView(ds.Tables("PRM_DetailPayment"))
        Dim lineCount, excelRow As Integer
        excelRow = 0
        lineCount = 0
        ' PgBar(0) holds the cost-center count as the denominator, and PgBar(1) is the step
        ' counter. Each of the three staging loops adds one step per cost center, so with 4 cost
        ' centers the counter reaches 12. The BarMax guard below stops updates once BarValue is no
        ' longer below BarMax.
        PgBar(0) = ds.Tables("PRM_CostCenter").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        cExecute = New connExecute("")
        ' The delete is committed on its own before the insert batches start, so it is not undone
        ' if a later batch rolls back.
        Try
            cExecute.BeginTransaction()
            sql = "delete from tmpExcelTransition "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            ' A failed delete is reported and stops the export, so old staging rows are not summed
            ' with new ones.
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
            XtraProgressBar1.Visible = False
            ' Excel was already started at the top, so it is shut down before leaving.
            appExcel.Quit()
            Exit Sub
        End Try
        Dim da11 As New connExecute("")
        da11.cmdConnection()
        ' A new connExecute is created for each insert batch, so every batch begins its own
        ' transaction.
        cExecute = New connExecute("")

        ' The fourteen positional markers match the fourteen listed columns. The @p1 to @p14
        ' values set in each loop follow this column order, so @p4 lands in glt_acct, @p5 in
        ' glt_sub and @p6 in glt_cc.
        cmdsqlStr = " INSERT INTO tmpExcelTransition(glt_ref,eff_dt,ctrl_amt,glt_acct,glt_sub,glt_cc,glt_pj,glt_entity,descx,glt_curr,xamt,fend1,fend2,fend3) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cExecute.sqlStr = cmdsqlStr

        ' The begin, connect and attach calls run once per batch. Every ExecuteNonQuery inside the
        ' loop then joins this one transaction, which is committed only after all cost centers are
        ' done.
        cExecute.BeginTransaction()
        cExecute.cmdConnection()
        cExecute.Transaction()
        Try
            ' For each cost center, every income group index from 1 to IncomeList.Count is queried
            ' separately. This gives one staged line per cost center, group and division that has
            ' data.
            For Each dr As DataRow In ds.Tables("PRM_CostCenter").Rows
                For ipos = 1 To IncomeList.Count
                    ' The value from incomenot is spliced unchanged into both the SQL IN list and
                    ' the dv1 filter, so it has to be a comma-separated list of quoted codes. The
                    ' checks below compare it against the single-code forms 'E7' and 'E8'.
                    lcArrIncomeAuto = incomenot(ipos)
                    ' Each payment amount is multiplied by its IncomeTypeNum before summing, so
                    ' the group total honours that factor. For example, payments of 1000 with
                    ' factor 1 and 200 with factor -1 sum to 800.
                    sqlStr = " select PRM_CostCenter.CostCenterID,  " & _
                                " PRM_CostCenter.CostCenterCode," & _
                                " PRM_CostCenter.CostCenterNameT ,PRM_DivisionCode.DevisionID, " & _
                                     " PRM_DivisionCode.Cmb2ID AS Expr1, PRM_DivisionCode.DevisionCode ," & _
                                     " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount "
                    sqlStr &= " FROM PRT_DataPay "
                    sqlStr &= " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr &= " INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                    sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                    sqlStr &= " INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr &= " LEFT OUTER JOIN PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode"

                    ' Although this is a left join, the WHERE condition on
                    ' PRM_CostCenter.CostCenterID keeps only rows that match the current cost
                    ' center.
                    sqlStr &= " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    ' The division is found through the person's Cmb2ID. Divisions coded 00
                    ' through 04 are excluded further down.
                    sqlStr &= " LEFT OUTER JOIN PRM_DivisionCode ON PNT_Person.Cmb2ID = PRM_DivisionCode.Cmb2ID "
                    ' The company id, WhereCompany, the period filter TmpYMP, Wh and
                    ' GroupOrderby(1) are joined in this order ahead of the fixed conditions.
                    ' TmpYMP starts with its own "and", as does the next line.
                    sqlStr &= " Where  Pr_ConfigIncome.ID_Company  = " & CompanyID & WhereCompany & TmpYMP & Wh & GroupOrderby(1)
                    ' amount <> 0 is evaluated in WHERE, before grouping, so it tests each joined
                    ' row and not the SUM alias. A group whose nonzero rows cancel out can still
                    ' yield a line.
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & lcArrIncomeAuto & ") and PRM_CostCenter.CostCenterID = " & dr("CostCenterID") & " and PRM_DivisionCode.ID_Company =" & CompanyID & "  and PRM_DivisionCode.DevisionCode <> '00'  " & _
                       " and PRM_DivisionCode.DevisionCode <> '01' and PRM_DivisionCode.DevisionCode <> '02' and PRM_DivisionCode.DevisionCode <> '03' and PRM_DivisionCode.DevisionCode <> '04'  "
                    ' Grouping by cost center and division returns one row per division, ordered
                    ' by DevisionID, for the current cost center and income group.
                    sqlStr &= " GROUP BY PRM_CostCenter.CostCenterID, PRM_CostCenter.CostCenterCode, PRM_CostCenter.CostCenterNameT,PRM_DivisionCode.DevisionID, PRM_DivisionCode.Cmb2ID, PRM_DivisionCode.DevisionCode "
                    sqlStr &= " order by PRM_DivisionCode.DevisionID"
                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sqlStr, "Export")
                    ' A group with no payments for this cost center writes nothing and moves on to
                    ' the next income group.
                    If ds.Tables("Export").Rows.Count = 0 Then
                        Continue For
                    End If
                    For Each dr2 As Object In ds.Tables("Export").Rows
                        ' The filter narrows PRM_DetailPayment to the current group's codes, so
                        ' dv1(0) below is the group's account row. If no detail row matches,
                        ' dv1(0) throws, and the outer Catch rolls back the whole batch and exits.
                        dv1.RowFilter = " incomeauto in (" & lcArrIncomeAuto & ")"


                        ' The voucher text, the DD/MM/YY date and a fixed "-" fill the first three
                        ' columns of every staged line.
                        cExecute.sqlParameter_Value("@p1", "NV", txtvoucher.Text)
                        cExecute.sqlParameter_Value("@p2", "NV", lcDD & "/" & lcYM & "/" & lcYear)
                        cExecute.sqlParameter_Value("@p3", "NV", "-")
                        ' Cost center 5110 posts the groups 'E7' and 'E8' to 5181, and 6310 posts
                        ' them to 6381. Every other cost center, and every other group, keeps its
                        ' own cost center code. Option Compare Text makes these string tests
                        ' case-insensitive.
                        If dr("CostCenterCode") = "5110" Then
                            If lcArrIncomeAuto = "'E7'" Or lcArrIncomeAuto = "'E8'" Then
                                cExecute.sqlParameter_Value("@p4", "NV", "5181")
                            Else
                                cExecute.sqlParameter_Value("@p4", "NV", dr("CostCenterCode"))
                            End If
                        Else
                            If dr("CostCenterCode") = "6310" Then
                                If lcArrIncomeAuto = "'E7'" Or lcArrIncomeAuto = "'E8'" Then
                                    cExecute.sqlParameter_Value("@p4", "NV", "6381")
                                Else
                                    cExecute.sqlParameter_Value("@p4", "NV", dr("CostCenterCode"))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p4", "NV", dr("CostCenterCode"))
                            End If

                        End If
                        ' All Export rows share the current cost center, so row 0 has the same
                        ' CostCenterNameT as dr2. A name of Direct selects AccountAdm, and
                        ' anything else selects AccountCost. Appending "" turns a null account
                        ' into an empty string.
                        If ds.Tables("Export").Rows(0).Item("CostCenterNameT") = "Direct" Then
                            cExecute.sqlParameter_Value("@p5", "NV", dv1(0)("AccountAdm") & "")
                        Else
                            cExecute.sqlParameter_Value("@p5", "NV", dv1(0)("AccountCost") & "")
                        End If

                        ' The division code goes into glt_cc, so the sheet query later sorts lines
                        ' by division first.
                        cExecute.sqlParameter_Value("@p6", "NV", dr2("DevisionCode"))
                        cExecute.sqlParameter_Value("@p7", "NV", "-")
                        cExecute.sqlParameter_Value("@p8", "NV", "TOTL")
                        ' The description is the group caption plus -MM/YY, so a caption H-OT in
                        ' March 2024 gives H-OT-03/24. The caption's prefix decides which later
                        ' LIKE totals, such as H-Sa, S-OT, ss-com or PF-com, the staged amount
                        ' counts toward.
                        cExecute.sqlParameter_Value("@p9", "NV", captionListT(ipos) & "-" & lcYM & "/" & lcYear)
                        cExecute.sqlParameter_Value("@p10", "NV", "THB")
                        ' Val of the amount plus "" turns a null sum into 0. The result is
                        ' formatted with two decimals, so 1234.5 becomes 1234.50, before being
                        ' passed with the DO type.
                        cExecute.sqlParameter_Value("@p11", "DO", Format(Val(dr2("amount") & ""), "0.00"))
                        cExecute.sqlParameter_Value("@p12", "NV", "-")
                        cExecute.sqlParameter_Value("@p13", "NV", ".")
                        cExecute.sqlParameter_Value("@p14", "NV", ".")
                        cExecute.ExecuteNonQuery("")

                    Next
                Next

                ' DoEvents lets the form repaint between cost centers. The bar shows PgBar(1) as a
                ' whole percentage of PgBar(0), so 3 of 8 cost centers gives Int(37.5) = 37.
                Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
            ' Commit happens once, after every cost center, so a failure at any point discards all
            ' lines of this batch.
            cExecute.Commit()
        Catch ex As Exception
            ' This batch is required. On failure it is rolled back, the message is shown with a
            ' leading 1, Excel is closed, and the method ends without writing any sheet.
            cExecute.Rollback()
            MsgBox("1 " & ex.Message)
            XtraProgressBar1.Visible = False
            appExcel.Quit()
            Exit Sub
        End Try

        Dim da5 As New connExecute("")
        da5.cmdConnection()
        cExecute = New connExecute("")

        cmdsqlStr = " INSERT INTO tmpExcelTransition(glt_ref,eff_dt,ctrl_amt,glt_acct,glt_sub,glt_cc,glt_pj,glt_entity,descx,glt_curr,xamt,fend1,fend2,fend3) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cExecute.sqlStr = cmdsqlStr

        cExecute.BeginTransaction()
        cExecute.cmdConnection()
        cExecute.Transaction()

        Try
            ' The second batch makes one pass per cost center over the fixed income codes 54 to
            ' 58, limited to employee types 01 and 02. It stages each division's total as an
            ' H-Bonus line.
            For Each dr As DataRow In ds.Tables("PRM_CostCenter").Rows
                sqlStr = " select PRM_CostCenter.CostCenterID,  " & _
                            " PRM_CostCenter.CostCenterCode," & _
                            " PRM_CostCenter.CostCenterNameT ,PRM_DivisionCode.DevisionID, " & _
                                 " PRM_DivisionCode.Cmb2ID AS Expr1, PRM_DivisionCode.DevisionCode ," & _
                            " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum)  AS amount "
                sqlStr &= " FROM PRT_DataPay "
                sqlStr &= " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr &= " INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                sqlStr &= " INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                sqlStr &= " LEFT OUTER JOIN PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode"

                sqlStr &= " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr &= " LEFT OUTER JOIN PRM_DivisionCode ON PNT_Person.Cmb2ID = PRM_DivisionCode.Cmb2ID "
                sqlStr &= " Where Pr_ConfigIncome.ID_Company  = " & CompanyID & WhereCompany & TmpYMP & Wh & GroupOrderby(1)

                sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('54','55','56','57','58') and PRM_CostCenter.CostCenterID = " & dr("CostCenterID") & " and PRM_DivisionCode.ID_Company =" & CompanyID & "  and PRM_DivisionCode.DevisionCode <> '00'  " & _
                           " and PRM_DivisionCode.DevisionCode <> '01' and PRM_DivisionCode.DevisionCode <> '02' and PRM_DivisionCode.DevisionCode <> '03' and PRM_DivisionCode.DevisionCode <> '04'  and  (PNM_EmpType.EmpTypeCode = '01' or PNM_EmpType.EmpTypeCode = '02')"
                sqlStr &= " GROUP BY PRM_CostCenter.CostCenterID, PRM_CostCenter.CostCenterCode, PRM_CostCenter.CostCenterNameT,PRM_DivisionCode.DevisionID, PRM_DivisionCode.Cmb2ID, PRM_DivisionCode.DevisionCode "
                sqlStr &= " order by PRM_DivisionCode.DevisionID"
                Try
                    ds.Tables("Export").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "Export")
                ' Empty results skip the inserts but still advance the progress counter below.
                If ds.Tables("Export").Rows.Count <> 0 Then
                    For Each dr2 As Object In ds.Tables("Export").Rows
                        dv1.RowFilter = " incomeauto in (" & lcArrIncomeAuto & ")"


                        cExecute.sqlParameter_Value("@p1", "NV", txtvoucher.Text)
                        cExecute.sqlParameter_Value("@p2", "NV", lcDD & "/" & lcYM & "/" & lcYear)
                        cExecute.sqlParameter_Value("@p3", "NV", "-")
                        ' Unlike the first batch, there is no 5110 or 6310 override here; glt_acct
                        ' always takes the cost center code as stored.
                        cExecute.sqlParameter_Value("@p4", "NV", dr("CostCenterCode"))
                        ' The fixed glt_sub 5318 marks these lines. The sheet query leaves them
                        ' out, so their total reaches the sheet only through the H-AccrBonus line
                        ' and the Salaries sum.
                        cExecute.sqlParameter_Value("@p5", "NV", "5318")
                        cExecute.sqlParameter_Value("@p6", "NV", dr2("DevisionCode"))
                        cExecute.sqlParameter_Value("@p7", "NV", "-")
                        cExecute.sqlParameter_Value("@p8", "NV", "TOTL")
                        ' The H-Bonus- prefix is what the later LIKE 'H-Bonus%' and Salaries sums
                        ' pick up.
                        cExecute.sqlParameter_Value("@p9", "NV", "H-Bonus-" & lcYM & "/" & lcYear)
                        cExecute.sqlParameter_Value("@p10", "NV", "THB")
                        cExecute.sqlParameter_Value("@p11", "DO", Format(Val(dr2("amount") & ""), "0.00"))
                        cExecute.sqlParameter_Value("@p12", "NV", "-")
                        cExecute.sqlParameter_Value("@p13", "NV", ".")
                        cExecute.sqlParameter_Value("@p14", "NV", ".")
                        cExecute.ExecuteNonQuery("")

                    Next
                End If

                Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
            ' This batch is committed separately from the first, so first-batch lines remain even
            ' if it fails.
            cExecute.Commit()
        Catch ex As Exception
            ' A failure here only rolls back this batch and shows 3. Processing continues, so the
            ' sheet is built without these bonus lines, and the bonus totals cover only committed
            ' lines.
            cExecute.Rollback()
            MsgBox("3")
        End Try

        Dim da7 As New connExecute("")
        da7.cmdConnection()
        cExecute = New connExecute("")

        cmdsqlStr = " INSERT INTO tmpExcelTransition(glt_ref,eff_dt,ctrl_amt,glt_acct,glt_sub,glt_cc,glt_pj,glt_entity,descx,glt_curr,xamt,fend1,fend2,fend3) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cExecute.sqlStr = cmdsqlStr

        cExecute.BeginTransaction()
        cExecute.cmdConnection()
        cExecute.Transaction()

        Try
            ' The third batch mirrors the second for employee types 04 and 05, staging S-Bonus
            ' lines with glt_sub 5304.
            For Each dr As DataRow In ds.Tables("PRM_CostCenter").Rows
                sqlStr = " select PRM_CostCenter.CostCenterID,  " & _
                           " PRM_CostCenter.CostCenterCode," & _
                           " PRM_CostCenter.CostCenterNameT ,PRM_DivisionCode.DevisionID, " & _
                                " PRM_DivisionCode.Cmb2ID AS Expr1, PRM_DivisionCode.DevisionCode ," & _
                           " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum)  AS amount "
                sqlStr &= " FROM PRT_DataPay "
                sqlStr &= " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr &= " INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                sqlStr &= " INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                sqlStr &= " LEFT OUTER JOIN PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode"

                sqlStr &= " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr &= " LEFT OUTER JOIN PRM_DivisionCode ON PNT_Person.Cmb2ID = PRM_DivisionCode.Cmb2ID "
                sqlStr &= " Where Pr_ConfigIncome.ID_Company  = " & CompanyID & WhereCompany & TmpYMP & Wh & GroupOrderby(1)

                sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('54','55','56','57','58') and PRM_CostCenter.CostCenterID = " & dr("CostCenterID") & " and PRM_DivisionCode.ID_Company =" & CompanyID & "  and PRM_DivisionCode.DevisionCode <> '00'  " & _
                           " and PRM_DivisionCode.DevisionCode <> '01' and PRM_DivisionCode.DevisionCode <> '02' and PRM_DivisionCode.DevisionCode <> '03' and PRM_DivisionCode.DevisionCode <> '04'  and  (PNM_EmpType.EmpTypeCode = '04' or PNM_EmpType.EmpTypeCode = '05')"
                sqlStr &= " GROUP BY PRM_CostCenter.CostCenterID, PRM_CostCenter.CostCenterCode, PRM_CostCenter.CostCenterNameT,PRM_DivisionCode.DevisionID, PRM_DivisionCode.Cmb2ID, PRM_DivisionCode.DevisionCode "
                sqlStr &= " order by PRM_DivisionCode.DevisionID"
                Try
                    ds.Tables("Export").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "Export")
                If ds.Tables("Export").Rows.Count <> 0 Then
                    For Each dr2 As Object In ds.Tables("Export").Rows
                        dv1.RowFilter = " incomeauto in (" & lcArrIncomeAuto & ")"


                        cExecute.sqlParameter_Value("@p1", "NV", txtvoucher.Text)
                        cExecute.sqlParameter_Value("@p2", "NV", lcDD & "/" & lcYM & "/" & lcYear)
                        cExecute.sqlParameter_Value("@p3", "NV", "-")
                        cExecute.sqlParameter_Value("@p4", "NV", dr("CostCenterCode"))
                        ' 5304 plays the same role as 5318 above: it is left out of the sheet
                        ' query and summed into the S-AccrBonus line.
                        cExecute.sqlParameter_Value("@p5", "NV", "5304")
                        cExecute.sqlParameter_Value("@p6", "NV", dr2("DevisionCode"))
                        cExecute.sqlParameter_Value("@p7", "NV", "-")
                        cExecute.sqlParameter_Value("@p8", "NV", "TOTL")
                        cExecute.sqlParameter_Value("@p9", "NV", "S-Bonus-" & lcYM & "/" & lcYear)
                        cExecute.sqlParameter_Value("@p10", "NV", "THB")
                        cExecute.sqlParameter_Value("@p11", "DO", Format(Val(dr2("amount") & ""), "0.00"))
                        cExecute.sqlParameter_Value("@p12", "NV", "-")
                        cExecute.sqlParameter_Value("@p13", "NV", ".")
                        cExecute.sqlParameter_Value("@p14", "NV", ".")
                        cExecute.ExecuteNonQuery("")

                    Next
                End If



                Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            ' As with the second batch, a failure here is rolled back, shows message 4, and the
            ' export goes on.
            MsgBox("4")
        End Try

        ' The new workbook's sheet is looked up by the name sheet1.
        objWorkBooks = appExcel.Workbooks.Add
        objSheet = objWorkBooks.Worksheets("sheet1")
        Row = 1
        Col = 1
        ' Cell indexes on a Range are relative to its top-left cell and may go past its bounds.
        ' This means objRange(r, c) reaches any cell counted from A1; for example, objRange(2, 15)
        ' is O2 even though the range ends at E5.
        objRange = objSheet.Range("A1", "E5")
        ' The sheet has 15 columns against the 14 staging columns. Column 4 is the generated line
        ' number, so staging glt_acct, glt_sub and glt_cc shift to columns 5 to 7, and fend1 to
        ' fend3 land under the three END headers.
        objRange(1, 1).value = "glt_ref"
        objRange(1, 2).value = "eff_dt"
        objRange(1, 3).value = "ctrl_amt"
        objRange(1, 4).value = "glt_line"
        objRange(1, 5).value = "glt_acct"
        objRange(1, 6).value = "glt_sub"
        objRange(1, 7).value = "glt_cc"
        objRange(1, 8).value = "glt_pi"
        objRange(1, 9).value = "glt_entity"
        objRange(1, 10).value = "descx"
        objRange(1, 11).value = "glt_curr"
        objRange(1, 12).value = "xamt"
        objRange(1, 13).value = "END"
        objRange(1, 14).value = "END"
        objRange(1, 15).value = "END"
        ' The bar is hidden, then reset below with the staged row count as its new denominator.
        XtraProgressBar1.Visible = False
        ' Bonus lines with glt_sub 5318 or 5304 are left out and appear only as totals. Given how
        ' the inserts filled these columns, ordering by glt_cc, glt_acct, glt_sub sorts by
        ' division code, then cost center code, then account.
        sqlStr = "select * from tmpExcelTransition where (glt_sub <> '5318' and glt_sub <> '5304') order by glt_cc,glt_acct,glt_sub "

        Try
            ds.Tables("tmpExcelTransition").Clear()
        Catch ex As Exception

        End Try
        Dim da9 As New Mydata(adoConn)
        da9.GetDataset(ds, sqlStr, "tmpExcelTransition")

        PgBar(0) = ds.Tables("tmpExcelTransition").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        Dim lineNo As Integer
        lineNo = 0

        ' excelRow counts data rows and is offset by one for the header row, and lineNo numbers
        ' each written line from 1. Both keep counting into the summary lines after the loop.
        For Each dr10 As Object In ds.Tables("tmpExcelTransition").Rows
            lineNo = lineNo + 1
            excelRow = excelRow + 1
            ' The leading apostrophe makes Excel store each value as text, so codes such as 0378
            ' keep their leading zeros.
            objRange(1 + excelRow, 1).value = "'" & dr10("glt_ref")
            objRange(1 + excelRow, 2).value = "'" & dr10("eff_dt")
            objRange(1 + excelRow, 3).value = "'" & dr10("ctrl_amt")

            objRange(1 + excelRow, 4).value = "'" & lineNo
            ' Rows whose division code is 4084 are rewritten to account 1208, sub 0378 and an
            ' empty cost-center cell. All other rows copy the staged codes.
            If dr10("glt_cc") = "4084" Then
                objRange(1 + excelRow, 5).value = "'1208"
                objRange(1 + excelRow, 6).value = "'0378"
                objRange(1 + excelRow, 7).value = ""
            Else
                objRange(1 + excelRow, 5).value = "'" & dr10("glt_acct")
                objRange(1 + excelRow, 6).value = "'" & dr10("glt_sub")
                objRange(1 + excelRow, 7).value = "'" & dr10("glt_cc")
            End If

            objRange(1 + excelRow, 8).value = "'" & dr10("glt_pj")
            objRange(1 + excelRow, 9).value = "'" & dr10("glt_entity")
            ' For the listed division codes, H- in the description becomes S-, so H-OT-03/24 is
            ' written as S-OT-03/24. Only the sheet changes; the staging table keeps H-, so the
            ' summary sums below still see the original text.
            If dr10("glt_cc") = "4040" Or dr10("glt_cc") = "4043" Or dr10("glt_cc") = "4044" _
                Or dr10("glt_cc") = "4046" Or dr10("glt_cc") = "4047" Or dr10("glt_cc") = "4049" Or dr10("glt_cc") = "4053" _
                Or dr10("glt_cc") = "4060" Or dr10("glt_cc") = "4062" Or dr10("glt_cc") = "4063" Or dr10("glt_cc") = "4082" _
                Or dr10("glt_cc") = "4084" Or dr10("glt_cc") = "4091" Then
                objRange(1 + excelRow, 10).value = "'" & CStr(dr10("descx") & "").Replace("H-", "S-")
            Else
                objRange(1 + excelRow, 10).value = "'" & dr10("descx")
            End If
            objRange(1 + excelRow, 11).value = "'" & dr10("glt_curr")
            ' Amounts are written without sign: -250 is written as 250, and positive values are
            ' unchanged.
            If dr10("xamt") < 0 Then
                objRange(1 + excelRow, 12).value = "'" & dr10("xamt") * -1
            Else
                objRange(1 + excelRow, 12).value = "'" & dr10("xamt")
            End If
            objRange(1 + excelRow, 13).value = "'" & dr10("fend1")
            objRange(1 + excelRow, 14).value = "'" & dr10("fend2")
            objRange(1 + excelRow, 15).value = "'" & dr10("fend3")

            ' Progress now advances per staged row, so row 50 of 200 shows 25.
            Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If

        Next
        ' Summary lines follow the data rows, each taking the next lineNo and excelRow.
        lineNo = lineNo + 1
        excelRow = excelRow + 1
        ' The H-Bonus lines left out of the sheet are totalled here. A SUM with no match returns
        ' one null row, and Val of null plus "" gives 0, so the line is then written as 0.00.
        sqlStr = "select SUM(xamt) AS xamt from tmpExcelTransition where  descx LIKE 'H-Bonus%' "
        Try
            ds.Tables("H-Bonus").Clear()
        Catch ex As Exception

        End Try
        Dim da10 As New Mydata(adoConn)
        da10.GetDataset(ds, sqlStr, "H-Bonus")

        objRange(1 + excelRow, 1).value = "'" & txtvoucher.Text
        objRange(1 + excelRow, 2).value = "'" & lcDD & "/" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 3).value = "-"
        objRange(1 + excelRow, 4).value = "'" & lineNo
        ' This line uses fixed account 2122 with sub 5318 and no cost center. Its amount is the
        ' H-Bonus total without a prefixed minus, unlike the later summary lines.
        objRange(1 + excelRow, 5).value = "'2122"
        objRange(1 + excelRow, 6).value = "'5318"
        objRange(1 + excelRow, 7).value = ""
        objRange(1 + excelRow, 8).value = "-"
        objRange(1 + excelRow, 9).value = "TOTL"
        objRange(1 + excelRow, 10).value = "H-AccrBonus-" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 11).value = "THB"
        objRange(1 + excelRow, 12).value = "'" & Format(Val(ds.Tables("H-Bonus").Rows(0)("xamt") & ""), "0.00")
        objRange(1 + excelRow, 13).value = "-"
        objRange(1 + excelRow, 14).value = "."
        objRange(1 + excelRow, 15).value = "."
        lineNo = lineNo + 1
        excelRow = excelRow + 1
        ' The S-Bonus total follows the same pattern, with sub 5304 and the S-AccrBonus
        ' description.
        sqlStr = "select SUM(xamt) AS xamt from tmpExcelTransition where  descx LIKE 'S-Bonus%' "
        Try
            ds.Tables("S-Bonus").Clear()
        Catch ex As Exception

        End Try
        Dim da12x As New Mydata(adoConn)
        da12x.GetDataset(ds, sqlStr, "S-Bonus")

        objRange(1 + excelRow, 1).value = "'" & txtvoucher.Text
        objRange(1 + excelRow, 2).value = "'" & lcDD & "/" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 3).value = "-"
        objRange(1 + excelRow, 4).value = "'" & lineNo
        objRange(1 + excelRow, 5).value = "'2122"
        objRange(1 + excelRow, 6).value = "'5304"
        objRange(1 + excelRow, 7).value = ""
        objRange(1 + excelRow, 8).value = "-"
        objRange(1 + excelRow, 9).value = "TOTL"
        objRange(1 + excelRow, 10).value = "S-AccrBonus-" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 11).value = "THB"
        objRange(1 + excelRow, 12).value = "'" & Format(Val(ds.Tables("S-Bonus").Rows(0)("xamt") & ""), "0.00")
        objRange(1 + excelRow, 13).value = "-"
        objRange(1 + excelRow, 14).value = "."
        objRange(1 + excelRow, 15).value = "."

        ' The E5 total is read straight from payroll, not from staging. It uses the same joins and
        ' period filters, but has no cost-center condition and no grouping by division.
        sqlStr = " select  SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum)  AS amount "
        sqlStr &= " FROM PRT_DataPay "
        sqlStr &= " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
        sqlStr &= " INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
        sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
        sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
        sqlStr &= " INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
        sqlStr &= " LEFT OUTER JOIN PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode"
        sqlStr &= " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
        sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
        sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
        sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
        sqlStr &= " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "
        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
        sqlStr &= " LEFT OUTER JOIN PRM_DivisionCode ON PNT_Person.Cmb2ID = PRM_DivisionCode.Cmb2ID "
        sqlStr &= " Where Pr_ConfigIncome.ID_Company  = " & CompanyID & WhereCompany & TmpYMP & Wh & GroupOrderby(1)
        sqlStr &= " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('E5')  and PRM_DivisionCode.ID_Company =" & CompanyID & "  and PRM_DivisionCode.DevisionCode <> '00'  " & _
                   " and PRM_DivisionCode.DevisionCode <> '01' and PRM_DivisionCode.DevisionCode <> '02' and PRM_DivisionCode.DevisionCode <> '03' and PRM_DivisionCode.DevisionCode <> '04'  "
        Try
            ds.Tables("Export").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "Export")
        lineNo = lineNo + 1
        excelRow = excelRow + 1
        ' Each returned amount is written with a literal minus in front, so 1500 becomes -1500. It
        ' is also added to TotalIncome for the Salaries line.
        If ds.Tables("Export").Rows.Count <> 0 Then
            For Each dr3 As Object In ds.Tables("Export").Rows
                objRange(1 + excelRow, 1).value = "'" & txtvoucher.Text
                objRange(1 + excelRow, 2).value = "'" & lcDD & "/" & lcYM & "/" & lcYear
                objRange(1 + excelRow, 3).value = "-"
                objRange(1 + excelRow, 4).value = "'" & lineNo
                objRange(1 + excelRow, 5).value = "'2109"
                objRange(1 + excelRow, 6).value = "'1913"
                objRange(1 + excelRow, 7).value = ""
                objRange(1 + excelRow, 8).value = "-"
                objRange(1 + excelRow, 9).value = "TOTL"
                objRange(1 + excelRow, 10).value = "EmpTax-" & lcYM & "/" & lcYear
                objRange(1 + excelRow, 11).value = "THB"
                objRange(1 + excelRow, 12).value = "'-" & Val(dr3("amount") & "")
                objRange(1 + excelRow, 13).value = "-"
                objRange(1 + excelRow, 14).value = "."
                objRange(1 + excelRow, 15).value = "."
                TotalIncome = TotalIncome + Val(dr3("amount") & "")
            Next
        End If

        '-------------------------------------------- เงินประกันสังคม
        lineNo = lineNo + 1
        excelRow = excelRow + 1
        ' The ss-com total from staging fills two lines, SS-WH-Emp and SS-WH-Com, both on account
        ' 2108 sub 1913 with the same negated amount. The tmpSSF table is read again for the
        ' Salaries line.
        sqlStr = "select SUM(xamt) AS xamt from tmpExcelTransition where  descx LIKE 'ss-com%' "
        Try
            ds.Tables("tmpSSF").Clear()
        Catch ex As Exception

        End Try
        Dim da15 As New Mydata(adoConn)
        da15.GetDataset(ds, sqlStr, "tmpSSF")

        objRange(1 + excelRow, 1).value = "'" & txtvoucher.Text
        objRange(1 + excelRow, 2).value = "'" & lcDD & "/" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 3).value = "-"
        objRange(1 + excelRow, 4).value = "'" & lineNo
        objRange(1 + excelRow, 5).value = "'2108"
        objRange(1 + excelRow, 6).value = "'1913"
        objRange(1 + excelRow, 7).value = ""
        objRange(1 + excelRow, 8).value = "-"
        objRange(1 + excelRow, 9).value = "TOTL"
        objRange(1 + excelRow, 10).value = "SS-WH-Emp-" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 11).value = "THB"
        objRange(1 + excelRow, 12).value = "'-" & Format(Val(ds.Tables("tmpSSF").Rows(0)("xamt") & ""), "0.00")
        objRange(1 + excelRow, 13).value = "-"
        objRange(1 + excelRow, 14).value = "."
        objRange(1 + excelRow, 15).value = "."
        lineNo = lineNo + 1
        excelRow = excelRow + 1

        objRange(1 + excelRow, 1).value = "'" & txtvoucher.Text
        objRange(1 + excelRow, 2).value = "'" & lcDD & "/" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 3).value = "-"
        objRange(1 + excelRow, 4).value = "'" & lineNo
        objRange(1 + excelRow, 5).value = "'2108"
        objRange(1 + excelRow, 6).value = "'1913"
        objRange(1 + excelRow, 7).value = ""
        objRange(1 + excelRow, 8).value = "-"
        objRange(1 + excelRow, 9).value = "TOTL"
        objRange(1 + excelRow, 10).value = "SS-WH-Com-" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 11).value = "THB"
        objRange(1 + excelRow, 12).value = "'-" & Format(Val(ds.Tables("tmpSSF").Rows(0)("xamt") & ""), "0.00")
        objRange(1 + excelRow, 13).value = "-"
        objRange(1 + excelRow, 14).value = "."
        objRange(1 + excelRow, 15).value = "."
        '------------------------------------------------------------


        'PF
        lineNo = lineNo + 1
        excelRow = excelRow + 1
        ' PF follows the same pattern: the PF-com staging total fills PF-WH-Emp and PF-WH-Com on
        ' account 2154 sub 5307. tmpFD is reused for the Salaries line.
        sqlStr = "select SUM(xamt) AS xamt from tmpExcelTransition where  descx LIKE 'PF-com%' "
        Try
            ds.Tables("tmpFD").Clear()
        Catch ex As Exception

        End Try
        Dim da16 As New Mydata(adoConn)
        da16.GetDataset(ds, sqlStr, "tmpFD")

        objRange(1 + excelRow, 1).value = "'" & txtvoucher.Text
        objRange(1 + excelRow, 2).value = "'" & lcDD & "/" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 3).value = "-"
        objRange(1 + excelRow, 4).value = "'" & lineNo
        objRange(1 + excelRow, 5).value = "'2154"
        objRange(1 + excelRow, 6).value = "'5307"
        objRange(1 + excelRow, 7).value = ""
        objRange(1 + excelRow, 8).value = "-"
        objRange(1 + excelRow, 9).value = "TOTL"
        objRange(1 + excelRow, 10).value = "PF-WH-Emp-" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 11).value = "THB"
        objRange(1 + excelRow, 12).value = "'-" & Format(Val(ds.Tables("tmpFD").Rows(0)("xamt") & ""), "0.00")
        objRange(1 + excelRow, 13).value = "-"
        objRange(1 + excelRow, 14).value = "."
        objRange(1 + excelRow, 15).value = "."
        lineNo = lineNo + 1
        excelRow = excelRow + 1

        objRange(1 + excelRow, 1).value = "'" & txtvoucher.Text
        objRange(1 + excelRow, 2).value = "'" & lcDD & "/" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 3).value = "-"
        objRange(1 + excelRow, 4).value = "'" & lineNo
        objRange(1 + excelRow, 5).value = "'2154"
        objRange(1 + excelRow, 6).value = "'5307"
        objRange(1 + excelRow, 7).value = ""
        objRange(1 + excelRow, 8).value = "-"
        objRange(1 + excelRow, 9).value = "TOTL"
        objRange(1 + excelRow, 10).value = "PF-WH-Com-" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 11).value = "THB"
        objRange(1 + excelRow, 12).value = "'-" & Format(Val(ds.Tables("tmpFD").Rows(0)("xamt") & ""), "0.00")
        objRange(1 + excelRow, 13).value = "-"
        objRange(1 + excelRow, 14).value = "."
        objRange(1 + excelRow, 15).value = "."

        lineNo = lineNo + 1
        excelRow = excelRow + 1
        ' The Salaries base adds all staged salary, overtime and bonus lines by description
        ' prefix, in both H- and S- forms, including the bonus lines left out of the sheet.
        sqlStr = "select SUM(xamt) AS xamt from tmpExcelTransition where  descx LIKE 'H-Sa%' or descx LIKE 'S-Sa%' or descx LIKE 'H-OT%' or descx LIKE 'S-OT%' or descx LIKE 'H-Bonus%' or descx LIKE 'S-Bonus%'"
        Try
            ds.Tables("tmpSalaries").Clear()
        Catch ex As Exception

        End Try
        Dim da11x As New Mydata(adoConn)
        da11x.GetDataset(ds, sqlStr, "tmpSalaries")

        objRange(1 + excelRow, 1).value = "'" & txtvoucher.Text
        objRange(1 + excelRow, 2).value = "'" & lcDD & "/" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 3).value = "-"
        objRange(1 + excelRow, 4).value = "'" & lineNo


        objRange(1 + excelRow, 5).value = "'1102"
        objRange(1 + excelRow, 6).value = "'0033"
        objRange(1 + excelRow, 7).value = ""
        objRange(1 + excelRow, 8).value = "-"
        objRange(1 + excelRow, 9).value = "TOTL"
        objRange(1 + excelRow, 10).value = "Salaries-" & lcYM & "/" & lcYear
        objRange(1 + excelRow, 11).value = "THB"
        ' Since + binds tighter than &, the four amounts are added before the minus is prefixed,
        ' and the formatted strings are converted back to numbers for the addition. For example,
        ' salaries 100000, ss-com 5000, PF-com 3000 and E5 2000 give -110000.
        objRange(1 + excelRow, 12).value = "'-" & Val(ds.Tables("tmpSalaries").Rows(0)("xamt") & "") + Format(Val(ds.Tables("tmpSSF").Rows(0)("xamt") & ""), "0.00") + Format(Val(ds.Tables("tmpFD").Rows(0)("xamt") & ""), "0.00") + TotalIncome

        objRange(1 + excelRow, 13).value = "-"
        objRange(1 + excelRow, 14).value = "."
        objRange(1 + excelRow, 15).value = "."

        If str.Length <> 0 Then
            Dim filename = IO.Path.ChangeExtension(IO.Path.GetTempFileName, ".txt")
            My.Computer.FileSystem.WriteAllText(filename, str.ToString, False, System.Text.Encoding.UTF8)
            Process.Start(filename)
        End If

        XtraProgressBar1.Visible = False
        ' Columns are auto-fitted and Excel is shown. Nothing is saved here, so the user decides
        ' whether to save the workbook.
        appExcel.Columns.AutoFit()

        appExcel.Visible = True


    End Sub

End Class
