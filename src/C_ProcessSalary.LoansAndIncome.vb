Option Compare Text
Imports System.Data.SqlClient
Partial Public Class C_ProcessSalary


    Public Function GetLoan(ByVal TmpIncomeAuto As Long, ByVal TmpPersonID As Long, ByVal TmpLoanCode As String) As Double

        Dim TmpDv As DataView
        Dim TmpStr, TmpNethourCode As String

        If Module1.ChkCust = "ssup" Then
            If ModulClass.ChkChangeSalaryWork Then


                'check
                sqlStr = " Select CalPMT" & _
                " " & _
                " FROM         WFP_PersonLoanDetail INNER JOIN" & _
                "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID  " & _
                " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
                ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0  "

                Try
                    ds.Tables("loanchk").Clear()
                Catch ex As System.Exception
                End Try
                da.GetDataset(ds, sqlStr, "loanchk")

                If Not (ds.Tables("loanchk").Rows.Count = 0) Then

                    If ds.Tables("loanchk").Rows(0).Item("CalPMT") = True Then

                        sqlStr = " Select Sum(PayLoan) as SumAmount" & _
                        " FROM         WFP_PersonLoanDetail INNER JOIN" & _
                        "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
                        " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
                        ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "
                    Else
                        sqlStr = " Select Sum(PayAmount) as SumAmount" & _
                    " FROM         WFP_PersonLoanDetail INNER JOIN" & _
            "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
            " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
            ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "

                    End If
                End If

            Else
                'check
                sqlStr = " Select CalPMT" & _
                " " & _
                " FROM         WFP_PersonLoanDetail INNER JOIN" & _
                "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID  " & _
                " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
                ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "'  and WFP_PersonLoanDetail.StatusPayComplete = 0  "
                Try
                    ds.Tables("loanchk").Clear()
                Catch ex As System.Exception
                End Try
                da.GetDataset(ds, sqlStr, "loanchk")

                If Not (ds.Tables("loanchk").Rows.Count = 0) Then

                    If ds.Tables("loanchk").Rows(0).Item("CalPMT") = True Then

                        sqlStr = " Select Sum(PayLoan) as SumAmount" & _
                        " FROM         WFP_PersonLoanDetail INNER JOIN" & _
                        "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
                        " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
                        ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkLoan) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkLoan) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "
                    Else
                        sqlStr = " Select Sum(PayAmount) as SumAmount" & _
                    " FROM         WFP_PersonLoanDetail INNER JOIN" & _
            "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
            " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
            ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkLoan) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkLoan) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "

                    End If
                End If
            End If

        Else

            If dsConfigLoanInt.Tables("ConfigLoanInt").Rows.Count > 0 Then
                If ModulClass.ChkChangeSalaryWork Then

                    sqlStr = " Select Sum(PayLoan) as SumAmount" & _
                    " FROM         WFP_PersonLoanDetail INNER JOIN" & _
                    "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
                    " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
                    ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "
                Else

                    sqlStr = " Select Sum(PayLoan) as SumAmount" & _
                " FROM         WFP_PersonLoanDetail INNER JOIN" & _
        "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
        " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
        ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkLoan) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkLoan) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "


                End If

            Else
                If ModulClass.ChkChangeSalaryWork Then


                    sqlStr = " Select Sum(PayAmount) as SumAmount" & _
                    " FROM         WFP_PersonLoanDetail INNER JOIN" & _
            "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
            " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
            ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "
                Else

                    sqlStr = " Select Sum(PayAmount) as SumAmount" & _
            " FROM         WFP_PersonLoanDetail INNER JOIN" & _
    "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
    " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
            ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkLoan) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkLoan) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "


                End If
            End If


        End If
        Try
            ds.Tables("loan").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "loan")
        If ds.Tables("loan").Rows.Count > 0 Then
            Return Val(ds.Tables("loan").Rows(0).Item("sumAmount") & "")
        Else
            Return 0
        End If

    End Function
    Public Function GetLoanint(ByVal TmpIncomeAuto As Long, ByVal TmpPersonID As Long, ByVal TmpLoanCode As String) As Double

        Dim TmpDv As DataView
        Dim TmpStr, TmpNethourCode As String


        If ModulClass.ChkChangeSalaryWork Then


            sqlStr = " Select Sum(PayCharge) as SumCharge" & _
        " FROM         WFP_PersonLoanDetail INNER JOIN" & _
            "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
        " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
        ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "
        Else

            sqlStr = " Select Sum(PayCharge) as SumCharge" & _
    " FROM         WFP_PersonLoanDetail INNER JOIN" & _
        "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
    " Where Person_id = " & TmpPersonID & " and WFP_PersonLoan.Loan_Code in (" & TmpLoanCode & _
    ")  and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkLoan) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkLoan) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "


        End If

        Try
            ds.Tables("Charge").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Charge")
        If ds.Tables("Charge").Rows.Count > 0 Then
            Return Val(ds.Tables("Charge").Rows(0).Item("SumCharge") & "")
        Else
            Return 0
        End If

    End Function
    Public Function GetCALACC(ByVal TmpIncomeAutoACC As Long, ByVal TmpPersonIDAcc As Long) As Double

        Dim TmpStr As String
        Dim TmpDv As DataView


        If ModulClass.ChkChangeSalaryWork Then

            sqlStr = " Select Sum(PayAmount) as SumAmount" & _
        " FROM         WFP_PersonLoanDetail INNER JOIN" & _
        "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
        " Where Person_id = " & TmpPersonIDAcc & _
        " and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "

        Else
            sqlStr = " Select Sum(PayAmount) as SumAmount" & _
        " FROM         WFP_PersonLoanDetail INNER JOIN" & _
        "                      WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID" & _
        " Where Person_id = " & TmpPersonIDAcc & _
        "   and PayDate >=  '" & ConvertDate(C_Salary.V_PeriodDateStartWorkLoan) & "' and PayDate <=  '" & ConvertDate(C_Salary.V_PeriodDateEndWorkLoan) & "' and WFP_PersonLoanDetail.StatusPayComplete = 0 Group by Person_id  "

        End If

        Try
            ds.Tables("ACC").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "ACC")
        If ds.Tables("ACC").Rows.Count > 0 Then
            Return Val(ds.Tables("ACC").Rows(0).Item("sumAmount") & "")
        Else
            Return 0
        End If

    End Function

    Private Sub Getincome()
        Try
            dsProIncome.Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select * from PRT_Payment_Temp Inner Join PR_ConfigIncome ON PRT_Payment_Temp.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PRT_Payment_Temp.PersonID= '" & TmpPersonID & "' and PRT_Payment_Temp.PayYear='" & Replace(TmpYear, "'", "''") & "' and PRT_Payment_Temp.PayMonth='" & Replace(TmpMonth, "'", "''") & "' and PRT_Payment_Temp.PayPeriod='" & Replace(TmpPeriod, "'", "''") & "' order by PR_ConfigIncome.IncomeID "

        daProIncome.GetDataset(dsProIncome, sqlStr, "ProIncome")

    End Sub
    Public Sub GetRound_Income()
        Try
            dsIncomeRound.Tables("IncomeRound").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select * From PR_ConfigIncomeRound where ID_Company='" & ModulClass.CompanyID & "' order by incomeauto ,P"

        daIncomeRound.GetDataset(dsIncomeRound, sqlStr, "IncomeRound")
    End Sub

End Class
