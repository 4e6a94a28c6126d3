' Rebuilds the PRT_TmpReport_Lin rows for one company and pay period from payroll data. It first
' deletes the existing rows for the chosen period, month and year in its own transaction. Then,
' for each PNM_Cmb4 row and each income entry, it runs a grouped summary query and inserts one row
' per result, all inside a second transaction that commits only at the end. The date filter in
' TmpYMP is chosen from the form controls and is applied to every summary query. A progress bar
' advances once per Cmb4 row.
Option Compare Text
Option Strict Off
Imports System.Data
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "Old_R"
#End Region

    Public Sub exportbycost()

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; for example
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    Public Sub Lin()
        Dim oExcel As New Excel.Application
        Dim WHcostcenter As String = ""
        If chkAmountZero.Checked = True Then
            WHcostcenter = " and amount <> 0 "
        End If
        If MccMonth2.Text <> "" Then
            ' Range mode compares the concatenated PayYear + PayMonth text. Months are padded to
            ' two digits, so month 3 to month 7 becomes year & "03" to year & "07", and both sides
            ' compare correctly as fixed-width digit strings.
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlLiteral(Trim(MccMonth2.Value).PadLeft(2, "0")) & "' "
        Else
            If chkmonth.Checked = True Then
                ' Single-month mode ignores the period and matches every period in that month and
                ' year.
                TmpYMP = "  and PRT_Payment.PayMonth='" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                ' Default mode narrows to one period inside the month and year.
                TmpYMP = " and PRT_Payment.PayPeriod='" & SqlLiteral(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "'   and PRT_Payment.PayMonth='" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If

        End If

        ' This is computed once before the loops, so the same extra filter applies to every Cmb4
        ' row and income entry.
        Wh = _Wh()

        Dim iInitial As Integer = 0
        Dim col, row As Integer
        Dim i, j, S As Integer
        Dim n, R, P As Integer
        Dim a, b1, cmb3ID, cname As String
        Dim c As Object

        n = 0
        R = 0
        P = 0

        col = 3
        row = 1
        S = 0

        PgBar(0) = IncomeList.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        sqlStr = "select * from PNM_Cmb4 "
        Try
            ' DataTableCollection returns Nothing for a missing table, so on the first run Clear
            ' throws and the empty Catch lets loading continue.
            ds.Tables("PNM_Cmb4").Clear()
        Catch ex As Exception
        End Try
        Dim daCmb4 As New Mydata(adoConn)
        daCmb4.GetDataset(ds, sqlStr, "PNM_Cmb4")
        PgBar(0) = ds.Tables("PNM_Cmb4").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0


        cExecute = New connExecute("")


        Try
            cExecute.BeginTransaction()


            ' The delete keys on period, month and year from the controls whichever mode built
            ' TmpYMP. The ? placeholders are matched by position, so the three values are added in
            ' the same order.
            sql = "delete from PRT_TmpReport_Lin where Company_ID =" & CompanyID & " and PRT_TmpReport_Lin.PayPeriod=? " _
                    & "  and PRT_TmpReport_Lin.PayMonth=?  and PRT_TmpReport_Lin.PayYear=?  "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.sqlParameter_Value("@p1", "C", Trim(ccmPeriod.Text).PadLeft(2, "0"))
            cExecute.sqlParameter_Value("@p2", "C", Trim(mccMonth.Value).PadLeft(2, "0"))
            cExecute.sqlParameter_Value("@p3", "C", ccmYear.Value.Year)
            cExecute.ExecuteNonQuery("")
            ' The delete is committed on its own before any insert. If it fails, the message is
            ' shown and the insert phase still runs.
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try

        Dim cn As New connExecute("")
        cn.cmdConnection()
        cExecute = New connExecute("")
        ' The eighteen positional placeholders pair in order with @p1 to @p18, which are set for
        ' every inserted row.
        cmdsqlStr = " INSERT INTO PRT_TmpReport_Lin(cmb4ID,cmb4Code,Cmb4NameT,cmb2ID,cmb2Code,Cmb2NameT,cmb3Code,Cmb3NameT,CostCenterCode,TypeProcess,NPerson,IncomeAuto,Amount,Company_ID,PayPeriod,PayMonth,PayYear,cmb3show) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cExecute.sqlStr = cmdsqlStr
        ' One transaction spans every insert for every Cmb4 row and income entry, so a failure
        ' anywhere undoes them all.
        cExecute.BeginTransaction()
        cExecute.cmdConnection()
        cExecute.Transaction()
        Try
            For Each rowsin As DataRow In ds.Tables("PNM_Cmb4").Rows


                For i = 1 To IncomeList.Count
                    WHcostcenter = ""

                    Dim itemA = incomenot(i)

                    ' A missing entry becomes '0', so the IN list in the query stays syntactically
                    ' valid.
                    If itemA = Nothing Then
                        itemA = "'0'"
                    End If
                    ' For the A2 and A3 income codes, summary rows whose amount is zero are left
                    ' out.
                    If Strings.Left(itemA, 4) = "'A2'" Or Strings.Left(itemA, 4) = "'A3'" Then
                        WHcostcenter = " and amount <> 0 "
                    End If

                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception
                    End Try


                    sqlStr = "  SELECT      pnm_cmb2.cmb2id,pnm_cmb2.cmb2code,pnm_cmb2.cmb2namet , pnm_cmb3.cmb3code,pnm_cmb3.cmb3namet , PRM_CostCenter.CostCenterNameT ,  PNT_Person.TypeProcessSalary ,"
                    ' Amount is multiplied by the income's IncomeTypeNum before summing, and
                    ' NPerson counts each person once per group.
                    sqlStr &= " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount , Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
                    sqlStr &= " FROM  PRT_DataPay "
                    sqlStr &= " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr &= " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                    sqlStr &= " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
                    sqlStr &= " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                    sqlStr &= " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
                    sqlStr &= " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
                    sqlStr &= "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
                    sqlStr &= "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
                    sqlStr &= "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
                    sqlStr &= "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
                    sqlStr &= " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
                    sqlStr &= "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
                    sqlStr &= "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
                    sqlStr &= "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "

                    sqlStr = sqlStr + " Where " + WhereUser + WhereCompany & TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    sqlStr += (" and incometype in('A','E','Z')  " & WHcostcenter & " and PR_ConfigIncome.incomeauto in (" & itemA & ") and PNM_Cmb4.Cmb4ID  = " & rowsin("Cmb4ID"))
                    sqlStr += " group by pnm_cmb2.cmb2id,pnm_cmb2.cmb2code,pnm_cmb2.cmb2namet , pnm_cmb3.cmb3code,pnm_cmb3.cmb3namet , PRM_CostCenter.CostCenterNameT , PNT_Person.TypeProcessSalary  "
                    ' Ordering by cmb2id first keeps rows of one Cmb2 group together, which the E7
                    ' name accumulation below depends on.
                    sqlStr += "  order by pnm_cmb2.cmb2id,pnm_cmb2.cmb2code,pnm_cmb2.cmb2namet , pnm_cmb3.cmb3code,pnm_cmb3.cmb3namet , PRM_CostCenter.CostCenterNameT , PNT_Person.TypeProcessSalary "

                    da.GetDataset(ds, sqlStr, "Export")

                    c = captionListT(i) & ""
                    ' An income entry with no summary rows adds nothing and moves straight to the
                    ' next entry.
                    If ds.Tables("Export").Rows.Count = 0 Then
                        Continue For
                    End If
                    ' MB2ID and the section names are set again on each pass of the enclosing loops.
                    Dim MB2ID As Integer = 0
                    Dim MB3ID As Integer
                    Dim Amount As Double
                    Dim tSpace As String
                    Dim MB3Name As String = "", MB3Namek As String = ""

                    For Each row1 As Object In ds.Tables("Export").Rows
                        ' The same command is reused: each row overwrites all eighteen parameter
                        ' values, and each ExecuteNonQuery inserts one record.
                        cExecute.sqlParameter_Value("@p1", "NM", rowsin("Cmb4ID"))
                        cExecute.sqlParameter_Value("@p2", "NV", Trim(rowsin("Cmb4Code") & ""))
                        cExecute.sqlParameter_Value("@p3", "NV", Trim(rowsin("Cmb4NameT") & ""))

                        cExecute.sqlParameter_Value("@p4", "NM", row1("Cmb2ID"))
                        cExecute.sqlParameter_Value("@p5", "NV", Trim(row1("Cmb2Code") & ""))
                        cExecute.sqlParameter_Value("@p6", "NV", Trim(row1("Cmb2NameT") & ""))

                        cExecute.sqlParameter_Value("@p7", "NV", Trim(row1("Cmb3Code") & ""))
                        cExecute.sqlParameter_Value("@p8", "NV", Trim(row1("Cmb3NameT") & ""))

                        cExecute.sqlParameter_Value("@p9", "NV", Trim(row1("CostCenterNameT") & ""))
                        cExecute.sqlParameter_Value("@p10", "C", Trim(row1("TypeProcessSalary") & ""))

                        cExecute.sqlParameter_Value("@p11", "I", Val(row1("NPerson")))
                        cExecute.sqlParameter_Value("@p12", "C", itemA)

                        ' The amount is stored as text with two decimals, for example 1234.5
                        ' becomes "1234.50".
                        cExecute.sqlParameter_Value("@p13", "DO", Format(Val(row1("amount") & ""), "0.00"))
                        cExecute.sqlParameter_Value("@p14", "NM", CompanyID)

                        cExecute.sqlParameter_Value("@p15", "C", Trim(ccmPeriod.Text).PadLeft(2, "0"))
                        cExecute.sqlParameter_Value("@p16", "C", Trim(mccMonth.Value).PadLeft(2, "0"))
                        cExecute.sqlParameter_Value("@p17", "C", ccmYear.Value.Year)
                        ' For E7, cmb3show collects the Cmb3 names seen so far in the current Cmb2
                        ' group. For rows (Cmb2 2, X), (2, X), (2, Y), (5, Z) it stores "X", "X",
                        ' "X , Y", "Z". A name equal to the previous row's name is not added
                        ' again.
                        If itemA.Substring(0, 4) = "'E7'" Then

                            If row1("Cmb2ID") = MB2ID Then
                                If MB3Namek <> Trim(row1("Cmb3NameT") & "") Then
                                    MB3Name = MB3Name & " , " & Trim(row1("Cmb3NameT") & "")
                                Else
                                    MB3Name = MB3Name
                                End If
                            Else

                                ' A new Cmb2 group restarts the list with only this row's Cmb3
                                ' name.
                                MB3Name = ""
                                MB3Name = Trim(row1("Cmb3NameT") & "")

                            End If
                            cExecute.sqlParameter_Value("@p18", "NV", Trim(MB3Name & "") & "")
                            cExecute.ExecuteNonQuery("")
                            ' The group ID and last name are recorded after the insert so the next
                            ' row can tell whether it continues the same group.
                            MB2ID = row1("Cmb2ID")
                            MB3Namek = Trim(row1("Cmb3NameT") & "")
                            MB3Name = MB3Name
                        Else
                            ' MB3Name is only changed in the E7 branch and starts empty for each
                            ' income entry, so other entries store an empty cmb3show.
                            cExecute.sqlParameter_Value("@p18", "NV", Trim(MB3Name & ""))
                            cExecute.ExecuteNonQuery("")
                        End If



                    Next


                Next
                ' This lets the form repaint the progress bar between Cmb4 rows during the long
                ' loop.
                Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' The percentage is the number of Cmb4 rows done over the total; 3 of 8 gives
                    ' Int(37.5) = 37. With no Cmb4 rows the loop body never runs, so no division
                    ' by zero occurs.
                    XtraProgressBar1.BarValue = (Int(PgBar(1) / PgBar(0) * 100))
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)

                End If

            Next
            ' Commit happens only after every Cmb4 row has been processed; the completion message
            ' follows it.
            cExecute.Commit()
            XtraProgressBar1.Visible = False
            MsgBox("ส่งออกข้อมูลสำเร็จ")

        Catch ex As Exception
            ' Every insert made so far is rolled back, and the error text is shown with the prefix
            ' "11_".
            cExecute.Rollback()
            MsgBox("11_" & ex.Message)
        End Try

    End Sub


End Class
