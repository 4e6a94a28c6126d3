' Builds a per-person table of monthly income totals for a payroll report and stores it in
' PRT_TmpPayrollReportAllCom, keyed by the current computer name. calSumbyMonth first deletes this
' computer's earlier rows, then loads the persons to report into the shared dataset table FindP,
' with a person-status filter chosen from the form's check boxes. For each listed person it runs a
' grouped query that sums type 'A' income, weighted by IncomeTypeNum, into twelve month columns,
' and inserts one row through a single insert command prepared before the loop. A progress bar
' follows the loop and is hidden at the end.
Option Compare Text

Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Data.Common

Imports Microsoft.ApplicationBlocks
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports System.Math
Imports System.Data.OleDb

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TmpWh and TmpYMP are raw SQL fragments appended right after a complete condition, so each
    ''' must be empty or begin with its own connector such as AND. TmpYMP goes into both the person
    ''' list and every per-person sum, so one period filter limits both; TmpWh limits only the
    ''' person list.
    ''' </summary>
    Private Sub calSumbyMonth(ByVal TmpWh As String, ByVal TmpYMP As String)
        Dim pNumPerson As Integer = 0
        Dim dr As DataRow

        cExecute = New connExecute

        Try
            cExecute.BeginTransaction()

            ' Only rows carrying this computer's ComName are removed, so runs on other computers
            ' keep their rows in the shared table.
            sql = "delete from PRT_TmpPayrollReportAllCom where ComputerName = ?"
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.sqlParameter_Value("@p1", "NV", ComName)
            cExecute.ExecuteNonQuery()

            cExecute.Commit()

        Catch Ex As Exception
            ' On failure the message is shown and the delete is rolled back, but the method still
            ' goes on, so new rows are added to any rows that were left.
            MessageBox.Show(Ex.Message)
            cExecute.Rollback()
        End Try

        ' The three branches share the same select and joins and differ only in the status filter:
        ' with chkshowresign checked no status filter is added, with ChkResing checked
        ' WherePersonStatus0 is added, and otherwise WherePersonStatus1 is added.
        If chkshowresign.Checked = True Then
            sqlStr = " Select Distinct PNT_Person.PersonID,PayYear "

            sqlStr &= " From PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_Payment ON PRT_DataPay.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN       PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "

            sqlStr &= " Where " & WhereUser & _
                      " and PNT_Person.ChkDeletePerson = 1  " & TmpWh & TmpYMP & " Order by PNT_Person.PersonID "

        Else
            If ChkResing.Checked = True Then

                sqlStr = " Select Distinct PNT_Person.PersonID,PayYear "

                sqlStr &= " From PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_Payment ON PRT_DataPay.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN       PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "

                sqlStr &= " Where " & WhereUser & _
                          " and PNT_Person.ChkDeletePerson = 1  " & WherePersonStatus0 & TmpWh & TmpYMP & "  Order by PNT_Person.PersonID "

            Else
                sqlStr = " Select Distinct PNT_Person.PersonID,PayYear "

                sqlStr &= " From PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_Payment ON PRT_DataPay.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN       PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "

                sqlStr &= " Where " & WhereUser & _
                          " and PNT_Person.ChkDeletePerson = 1  " & WherePersonStatus1 & TmpWh & TmpYMP & "  Order by PNT_Person.PersonID "

            End If
        End If

        Try
            ' The error is ignored because FindP does not exist yet on the first run, and clearing
            ' it on later runs stops old persons from mixing into the new list.
            ds.Tables("FindP").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "FindP")

        Dim MyArr(2) As Long
        Dim a As New connExecute

        ' MyArr(0) holds the total number of persons and MyArr(1) the number processed, and both
        ' feed the percentage below.
        MyArr(0) = ds.Tables("FindP").Rows.Count
        MyArr(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        ' i is advanced once per pass in step with the For Each, so Rows(i) below is the same row
        ' as dr.
        i = 0


        cExecute = New connExecute

        ' The insert is prepared once and reused for every person, and its parameters are given in
        ' the same order as this column list.
        cmdsqlStr = " INSERT INTO PRT_TmpPayrollReportAllCom(Personid,ID_company,CompanyYear,CompanyMonth,CompanyPeriod," & _
                            "Column1,Column2,Column3,Column4,Column5,Column6,Column7,Column8,Column9,Column10,Column11,Column12,ComputerName)" & _
                            " VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        For Each dr In ds.Tables("FindP").Rows

            ' Each monthly column adds IncomeTypeNum * Amount only for type 'A' income whose
            ' PayMonth is that month, so a month with no matching payment sums to NULL. Payments
            ' with NoTawi50 set to anything but 0 or NULL, zero amounts, and income settings of
            ' another company are left out.
            a.sqlStr = " SELECT      personid," & _
            "  sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '01' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End  ) )as Column1 ," & _
            "  sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '02'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column2 ," & _
            " sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '03' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column3," & _
            "   sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '04' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column4," & _
            "  sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '05' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount   End  ) )as Column5," & _
            "    sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '06' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column6," & _
            "  sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '07' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column7," & _
            "    sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '08' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column8," & _
            "    sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '09' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column9," & _
            " sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '10' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column10," & _
            "  sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '11' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column11," & _
            "  sum((case when PR_ConfigIncome.IncomeType = 'A' and  Prt_payment.PayMonth = '12' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column12" & _
            " FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" & _
            "     PRM_PayrollReportCodeCom ON PR_ConfigIncome.ReportCodeCom = PRM_PayrollReportCodeCom.ReportCodeCom " & _
            " WHERE   (PRT_Payment.NoTawi50 = 0 OR " & _
            " PRT_Payment.NoTawi50 IS NULL) " & TmpYMP & " AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND (PRT_Payment.PersonID = ? ) " & _
            "AND (PRT_Payment.Amount <> 0) " & _
            " group by personid;"

            a.cmdConnection()
            a.sqlParameter_Value("@p1", "NM", ds.Tables("FindP").Rows(i).Item("PersonID"))
            ' The query runs once as a scalar and then again as a reader, and the row is read only
            ' when the scalar result is not an empty string; under Option Compare Text this test
            ' ignores case.
            If a.ExecuteScalar <> "" Then

                ' SingleRow fits because the query groups by one person ID, which gives at most
                ' one row.
                Using reader As DbDataReader = a.ExecuteReader(CommandBehavior.SingleRow)
                    If reader.Read Then

                        ' Appending "" and then calling Val turns a NULL into 0, so a month with
                        ' no payments is stored as 0, not NULL.
                        cExecute.sqlParameter_Value("@p1", "NM", Val(reader("PersonID") & ""))
                        cExecute.sqlParameter_Value("@p2", "NM", CompanyID)
                        ' Every row is marked with the year picked in ccmYear and with "00" as
                        ' month and period, which marks it as a yearly row spread across twelve
                        ' columns.
                        cExecute.sqlParameter_Value("@p3", "C", ccmYear.Value.Year)
                        cExecute.sqlParameter_Value("@p4", "C", "00")
                        cExecute.sqlParameter_Value("@p5", "C", "00")

                        cExecute.sqlParameter_Value("@p6", "DO", Val(reader("Column1") & ""))
                        cExecute.sqlParameter_Value("@p7", "DO", Val(reader("Column2") & ""))
                        cExecute.sqlParameter_Value("@p8", "DO", Val(reader("Column3") & ""))
                        cExecute.sqlParameter_Value("@p9", "DO", Val(reader("Column4") & ""))
                        cExecute.sqlParameter_Value("@p10", "DO", Val(reader("Column5") & ""))
                        cExecute.sqlParameter_Value("@p11", "DO", Val(reader("Column6") & ""))
                        cExecute.sqlParameter_Value("@p12", "DO", Val(reader("Column7") & ""))
                        cExecute.sqlParameter_Value("@p13", "DO", Val(reader("Column8") & ""))
                        cExecute.sqlParameter_Value("@p14", "DO", Val(reader("Column9") & ""))
                        cExecute.sqlParameter_Value("@p15", "DO", Val(reader("Column10") & ""))
                        cExecute.sqlParameter_Value("@p16", "DO", Val(reader("Column11") & ""))
                        cExecute.sqlParameter_Value("@p17", "DO", Val(reader("Column12") & ""))
                        cExecute.sqlParameter_Value("@p18", "NV", ComName)
                        Try
                            ' Insert errors are ignored, so a person whose row fails is skipped
                            ' with no message and the loop goes on.
                            cExecute.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                    End If
                End Using
            End If

            i += 1
            ' DoEvents keeps the form repainting and taking input during a loop that makes two
            ' database round trips per person.
            Application.DoEvents()

            MyArr(1) += 1
            ' The bar is moved only while it is below its maximum. With 8 persons, the third pass
            ' sets Int(3 / 8 * 100) = 37. When there are no persons the loop body never runs, so
            ' the division never sees a zero total.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(MyArr(1) / MyArr(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep()
            End If
        Next

        ' The bar is hidden after the last person, and the results can then be read from the table
        ' by ComName.
        XtraProgressBar1.Visible = False
    End Sub

End Class
