' Writes two social-security rows to PRT_Payment for the current employee and pay period inside
' one transaction: an employee deduction coded E7 and a company-paid amount coded A21. Each pass
' writes a header line through WritePayment, picks the special-period or regular amount, passes it
' through Check_Temp, stores it back on C_Salary, then binds parameters and runs an insert. Both
' rows commit or roll back together. ChkCust only decides whether the rate columns RateSSFEmp_P
' and RateSSFCom_P are also written. Option Compare Text makes string tests such as the ChkCust
' check case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports ClosedXML
Imports ClosedXML.Excel


Partial Public Class C_ProcessSalary

    ''' <summary>
    ''' Reads its inputs from shared state (C_Salary, CkPeriodSP, the Tmp fields) that the caller
    ''' must fill first. Errors surface as message boxes and are not rethrown, so the caller carries
    ''' on after a rollback.
    ''' </summary>
    Public Function Save_SSF()
        Dim xCode As String

        '=== PRT_Payment
        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Pelteno" Then
            ' One connection and transaction serve both inserts, and Commit runs only after both
            ' passes succeed.
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try
                Dim I As Integer = 0
                ' Runs exactly twice: I = 0 writes the employee deduction (E7), I = 1 writes the
                ' company contribution (A21).
                While I <= 1
                    If I = 0 Then

                        WritePayment(" -----รายการหักประกันสังคม " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")

                        ' A non-zero CkPeriodSP selects the special-period amounts instead of the
                        ' regular ones.
                        If CkPeriodSP <> 0 Then
                            ChkIncome = C_Salary.V_SSFPayEmpSp
                        Else
                            ChkIncome = C_Salary.V_SSFPayEmp
                        End If
                        xCode = "E7"
                        Check_Temp(xCode, ChkIncome, ChkIncome)
                        ' The regular field gets the value even when it came from the
                        ' special-period field, so later readers of V_SSFPayEmp see the special
                        ' amount in that case.
                        C_Salary.V_SSFPayEmp = ChkIncome
                    Else

                        WritePayment(" -----รายการได้ประกันสังคมบริษัทจ่ายให้ " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")

                        If CkPeriodSP <> 0 Then
                            ChkIncome = C_Salary.V_SSFPayComSp
                        Else
                            ChkIncome = C_Salary.V_SSFPayCom
                        End If
                        xCode = "A21"
                        Check_Temp(xCode, ChkIncome, ChkIncome)
                        C_Salary.V_SSFPayCom = ChkIncome
                    End If

                    ' 23 columns and 23 placeholders. The ? markers are positional, so the order
                    ' of the sqlParameter_Value calls below must match this column list exactly;
                    ' the @p names do not bind by name.
                    cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount " & _
                                    ",Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT , " & _
                                    " Cmb6NameT , PositionNameT,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode,NoTawi50,RateSSFEmp_P,RateSSFCom_P " &
                                    " )Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                    cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                    cExecute.sqlParameter_Value("@p5", "NV", xCode)

                    ' An employee whose end date is set (not "00:00:00") and earlier than the
                    ' period's start date gets Amount 0. For example, an end date of the 15th
                    ' against a period starting on the 1st of the next month inserts 0. This runs
                    ' after the write-back to C_Salary, so C_Salary keeps the non-zero figure.
                    If C_Salary.V_EmpEndDate <> "00:00:00" And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork Then
                        ChkIncome = 0
                    End If

                    ' Val turns ChkIncome into a Double for the numeric Amount column.
                    cExecute.sqlParameter_Value("@p6", "DO", Val(ChkIncome))
                    cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
                    cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
                    cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
                    cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
                    cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
                    cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
                    cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
                    cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
                    cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
                    cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
                    cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
                    cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
                    cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
                    cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
                    ' NoTawi50 is written as 0 on both rows.
                    cExecute.sqlParameter_Value("@p21", "B", 0)
                    ' Both the E7 and the A21 row carry the same pair of rate values.
                    cExecute.sqlParameter_Value("@p22", "DO", TmpSSFEmpPay)
                    cExecute.sqlParameter_Value("@p23", "DO", TmpSSFComPay)

                    ' Called on every pass once the parameters are bound and just before the
                    ' insert runs.
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    I += 1
                End While
                cExecute.Commit()
            Catch ex As Exception
                ' A failure in either pass undoes both, so a lone E7 row without its A21 row is
                ' not left behind.
                cExecute.Rollback()
                MsgBox(ex.Message)
                MsgBox(ex.StackTrace.ToString)
            End Try
        Else
            ' All other customers take the same two passes but without the rate columns.
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try
                Dim I As Integer = 0
                While I <= 1
                    If I = 0 Then

                        WritePayment(" -----รายการหักประกันสังคม " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")

                        If CkPeriodSP <> 0 Then
                            ChkIncome = C_Salary.V_SSFPayEmpSp
                        Else
                            ChkIncome = C_Salary.V_SSFPayEmp
                        End If
                        xCode = "E7"
                        Check_Temp(xCode, ChkIncome, ChkIncome)
                        C_Salary.V_SSFPayEmp = ChkIncome
                    Else

                        WritePayment(" -----รายการได้ประกันสังคมบริษัทจ่ายให้ " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")

                        If CkPeriodSP <> 0 Then
                            ChkIncome = C_Salary.V_SSFPayComSp
                        Else
                            ChkIncome = C_Salary.V_SSFPayCom
                        End If
                        xCode = "A21"
                        Check_Temp(xCode, ChkIncome, ChkIncome)
                        C_Salary.V_SSFPayCom = ChkIncome
                    End If

                    ' 21 columns and 21 placeholders; the rate columns are left out, so the calls
                    ' stop at @p21.
                    cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount " & _
                                    ",Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT , " & _
                                    " Cmb6NameT , PositionNameT,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode,NoTawi50 " &
                                    " )Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                    cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                    cExecute.sqlParameter_Value("@p5", "NV", xCode)

                    ' Same zeroing rule as the other branch, applied after the value has been
                    ' written back to C_Salary.
                    If C_Salary.V_EmpEndDate <> "00:00:00" And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork Then
                        ChkIncome = 0
                    End If

                    cExecute.sqlParameter_Value("@p6", "DO", Val(ChkIncome))
                    cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
                    cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
                    cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
                    cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
                    cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
                    cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
                    cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
                    cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
                    cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
                    cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
                    cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
                    cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
                    cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
                    cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
                    cExecute.sqlParameter_Value("@p21", "B", 0)

                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    I += 1
                End While
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
                MsgBox(ex.Message)
                MsgBox(ex.StackTrace.ToString)
            End Try
        End If

    End Function
End Class
