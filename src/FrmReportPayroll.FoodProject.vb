' Fills the tmpExcelfoodproject table with per-cost-center income amounts for the payroll period
' picked on the form. It first builds a period filter from the month, year and period controls and
' deletes the earlier rows for that period. Then, for each cost center and each income column, it
' sums the matching payments and inserts one row per income type, or a zero row when nothing
' matches. All inserts share one transaction, and the quoted list of cost center descriptions is
' handed to insertCost only after that transaction commits. Text comparison makes every string
' test here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form



    Public Sub foodproject()

        ' A filled second month selects a range within one year. It compares the year and month as
        ' a joined string, so months are padded to two digits: year Y with months 3 to 11 gives
        ' 'Y03' to 'Y11'. Without padding, '3' would sort after '11'. With no second month, the
        ' checkbox picks a whole month with all periods. Otherwise one period of that month is
        ' used.
        If Not (MccMonth2.Text = "") Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" _
                    & "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(CStr(MccMonth2.Value)).PadLeft(2, "0") & "' "
        Else
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") & "'" _
                    & "  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                TmpYMP = " and PRT_Payment.PayPeriod='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") _
                & "'   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0") _
                & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If

        End If


        ' The filter pieces are form-level strings. They are joined after WHERE in the per-income
        ' query below, so each piece must begin with " and".
        Wh = _Wh()

        Dim iDex, Index1, Index2, TmpIDEX As Integer


        Index1 = 0
        Index2 = 0

        iDex = 0
        ' Rows with a '-' or empty description are excluded. Ordering by description puts
        ' duplicate descriptions next to each other, which the CostCodeold check in the loop
        ' depends on.
        sqlStr = "select * from PRM_CostCenterCode where Description <> '-' " _
          & " and Description <> ''  and ID_Company = " & CompanyID & " Order by Description "
        Try
            ' The first run has no such table yet, so any error from Clear is ignored.
            ds.Tables("CostCenterCode").Clear()
        Catch ex As Exception
        End Try
        Dim daCost As New Mydata(adoConn)
        daCost.GetDataset(ds, sqlStr, "CostCenterCode")

        ' PgBar(0) holds the total number of cost centers and PgBar(1) the number done so far.
        ' They drive the percentage shown on the progress bar.
        PgBar(0) = ds.Tables("CostCenterCode").Rows.Count
        PgBar(1) = 0

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        Index1 = 2

        Dim CostCode, CostCodeold, TmpCostCode As String

        CostCode = ""
        CostCodeold = ""
        TmpCostCode = ""
        i = 0
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            ' Old rows are matched on year, the first selected month and the period text only. In
            ' range mode, rows saved under the other months of the range are not removed here.
            sql = "delete from tmpExcelfoodproject where Payyear=? and Paymonth=? and Payperiod=?"
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.sqlParameter_Value("@p1", "NV", ccmYear.Value.Year)
            cExecute.sqlParameter_Value("@p2", "NV", Trim(CStr(mccMonth.Value)).PadLeft(2, "0"))
            cExecute.sqlParameter_Value("@p3", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0"))
            cExecute.ExecuteNonQuery("")
            ' The delete commits on its own. If it fails, the message is shown and no inserts
            ' are run.
            cExecute.Commit()

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message)
            cExecute.Rollback()
            XtraProgressBar1.Visible = False
            Exit Sub
        End Try
        Dim cConn As New connExecute("")
        cConn.cmdConnection()

        cExecute = New connExecute("")
        ' The OleDb '?' placeholders are positional, so the parameters below must be supplied in
        ' exactly this column order, p1 through p16.
        cmdsqlStr = " INSERT INTO tmpExcelfoodproject(Payyear,Paymonth,Payperiod,CostCenterID,CostCenterDescription,Amount,NameHeadColumnT," _
        & "NameHeadColumnE,IncomeAutoField,IncomeType,ReportID,CompanyID,username,comname,DateSave,NoID) " _
        & "VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

        cExecute.sqlStr = cmdsqlStr

        Try
        cExecute.BeginTransaction()
        cExecute.cmdConnection()
        cExecute.Transaction()
        ' Income columns beyond this position count as type E in the zero rows. CInt rounds halves
        ' to even: 11 columns give 4, 12 give 4 (4.5), and 14 give 6 (5.5).
        Dim TmpCount As Integer = CInt((IncomeList.Count - 3) / 2)
        Dim value As Object

        For Each rows As DataRow In ds.Tables("CostCenterCode").Rows
            CostCode = rows("Description")
            ' Only a description equal to the one just before it is skipped. That catches every
            ' duplicate only because the rows arrive sorted.
            If Not (CostCode = CostCodeold) Then

                ' The caption lists and incomenot are read with the same 1-based index, so each
                ' must hold at least IncomeList.Count items.
                For iDex = 1 To IncomeList.Count

                    ' Columns with these three captions get no query and no row at all.
                    If captionListT.Item(iDex) <> "ประกันสังคมบริษัท" And captionListT.Item(iDex) <> "รายได้สุทธิ" And captionListT.Item(iDex) <> "กองทุนสำรองเลี้ยงชีพบริษัท" Then
                        ' Holds the IncomeAuto IDs for this column. They are placed straight into
                        ' the IN clause and are also stored as p9.
                        value = incomenot.Item(iDex)
                        ' Each amount is multiplied by incomeTypenum before summing. Grouping by
                        ' description and income type gives one result row per income type present
                        ' for this cost center.
                        sqlStr = "  SELECT PRM_CostCenterCode.Description,PR_ConfigIncome.incomeType,SUM(PRT_Payment.Amount  * PR_ConfigIncome.incomeTypenum ) AS amount "


                        sqlStr &= " FROM PRT_DataPay "
                        sqlStr &= " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                        sqlStr &= " INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
                        sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                        sqlStr &= " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
                        sqlStr &= " INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                        sqlStr &= " LEFT OUTER JOIN    PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
                        sqlStr &= " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                        sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "

                        sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & GroupOrderby(1)

                        sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & value & ") "
                        sqlStr += "  and PRM_CostCenterCode.Description ='" & Replace(rows("Description") & "", "'", "''") & "'" & "  and PRM_CostCenterCode.ID_Company = " & CompanyID
                        sqlStr &= " group by PRM_CostCenterCode.Description,PR_ConfigIncome.incomeType "
                        sqlStr &= " order by PRM_CostCenterCode.Description "
                        Try
                            ds.Tables("Export").Clear()
                        Catch ex As Exception
                        End Try

                        da.GetDataset(ds, sqlStr, "Export")
                        ' With no payments found, a zero row is still written, so every cost
                        ' center gets every income column in the export.
                        If ds.Tables("Export").Rows.Count = 0 Then

                            cExecute.sqlParameter_Value("@p1", "NV", ccmYear.Value.Year)
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(CStr(mccMonth.Value)).PadLeft(2, "0"))
                            cExecute.sqlParameter_Value("@p3", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0"))
                            cExecute.sqlParameter_Value("@p4", "NM", rows("CostCenterID"))
                            cExecute.sqlParameter_Value("@p5", "NV", rows("Description"))
                            cExecute.sqlParameter_Value("@p6", "DO", 0)
                            cExecute.sqlParameter_Value("@p7", "NV", captionListT.Item(iDex))
                            cExecute.sqlParameter_Value("@p8", "NV", captionListE.Item(iDex))
                            cExecute.sqlParameter_Value("@p9", "NV", value)
                            ' The total-income caption is always stored as type A, even past
                            ' TmpCount.
                            If iDex > TmpCount And captionListT.Item(iDex) <> "รวมเงินได้" Then
                                cExecute.sqlParameter_Value("@p10", "C", "E")
                            Else
                                cExecute.sqlParameter_Value("@p10", "C", "A")
                            End If

                            cExecute.sqlParameter_Value("@p11", "NM", MccConfigReport.Value)
                            cExecute.sqlParameter_Value("@p12", "NM", CompanyID)
                            cExecute.sqlParameter_Value("@p13", "NV", UserName)
                            cExecute.sqlParameter_Value("@p14", "NV", ComName)
                            cExecute.sqlParameter_Value("@p15", "D", Now)
                            cExecute.sqlParameter_Value("@p16", "NM", iDex)
                            cExecute.ExecuteNonQuery("")
                        Else
                            ' One insert is made per income type returned. It keeps the type from
                            ' the query, and a null sum becomes 0 through Val.
                            For Each row As DataRow In ds.Tables("Export").Rows

                                cExecute.sqlParameter_Value("@p1", "NV", ccmYear.Value.Year)
                                cExecute.sqlParameter_Value("@p2", "NV", Trim(CStr(mccMonth.Value)).PadLeft(2, "0"))
                                cExecute.sqlParameter_Value("@p3", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0"))
                                cExecute.sqlParameter_Value("@p4", "NM", rows("CostCenterID"))
                                cExecute.sqlParameter_Value("@p5", "NV", row("Description"))
                                cExecute.sqlParameter_Value("@p6", "DO", Val(row("amount") & ""))
                                cExecute.sqlParameter_Value("@p7", "NV", captionListT.Item(iDex))
                                cExecute.sqlParameter_Value("@p8", "NV", captionListE.Item(iDex))
                                cExecute.sqlParameter_Value("@p9", "NV", value)
                                cExecute.sqlParameter_Value("@p10", "C", row("IncomeType"))
                                cExecute.sqlParameter_Value("@p11", "NM", MccConfigReport.Value)
                                cExecute.sqlParameter_Value("@p12", "NM", CompanyID)
                                cExecute.sqlParameter_Value("@p13", "NV", UserName)
                                cExecute.sqlParameter_Value("@p14", "NV", ComName)
                                cExecute.sqlParameter_Value("@p15", "D", Now)
                                cExecute.sqlParameter_Value("@p16", "NM", iDex)
                                Index1 += 1
                                cExecute.ExecuteNonQuery("")
                            Next


                        End If
                    End If
                Next
            End If


            ' DoEvents keeps the form repainting during the long loop. Progress is counted for
            ' skipped duplicates too, so the bar still reaches the end: the 3rd of 12 rows shows
            ' Int(3/12*100) = 25.
            Application.DoEvents()
            PgBar(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then

                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If

            ' Updated on every row, so the next row is always compared with the one just before
            ' it.
            CostCodeold = CostCode

            ' Builds a comma-separated list of quoted descriptions, doubling any embedded quote: A
            ' and B'C become 'A','B''C'. Duplicates are appended as well. The counter i decides
            ' whether a leading comma is needed.
            If rows("Description") <> "" Then

                i += 1

                If i = 1 Then
                    TmpCostCode = TmpCostCode & "'" & Replace(rows("Description") & "", "'", "''") & "'"


                Else

                    TmpCostCode = TmpCostCode & ",'" & Replace(rows("Description") & "", "'", "''") & "'"

                End If
            End If

        Next

        ' All inserts are committed together. On any error they are all rolled back and the
        ' exception is rethrown, but the delete above has already been committed.
        cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            XtraProgressBar1.Visible = False
            Throw
        End Try

        XtraProgressBar1.Visible = False

        ' Reached only after a successful commit, so insertCost never runs after a failed export.
        insertCost(TmpCostCode)
    End Sub
End Class
