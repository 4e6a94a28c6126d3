' Writes automatic payroll entries into PRT_Payment: one "A19" row for the CPS addition, an "E5"
' employee-tax row plus an "A20" company-paid-tax row, and an "E6" row for an amount passed in by
' the caller. Every method follows the same path: create a connExecute, begin a transaction, set
' the same 21-column insert, bind values in column order, execute, then commit, or show the error
' in a message box and roll back. Person, period and amounts come from the shared C_Salary values.
' The organisation and position names and codes come from the Tmp* fields, so those fields must
' already hold the current person's data. ChkIncome and CalNoTax are shared state that each method
' reads or overwrites.
Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Public Class C_ProcessSalary

#Region "SAVE_CPS (เงินเพิ่ม)"
    ''' <summary>
    ''' Stores C_Salary.V_CPS2Person as one "A19" row in its own transaction. The amount is forced
    ''' to 0 when the employee left before the period's start-work date or when CalNoTax is set. For
    ''' example, 1500 is stored as 1500 unless one of those conditions holds.
    ''' </summary>
    Public Function Save_CPS()
        cExecute = New PayrollNet.connExecute("")
        cExecute.BeginTransaction()
        Dim IIncome As String
        Dim IntC As Integer
        Try
            ChkIncome = C_Salary.V_CPS2Person
            IIncome = "A19"

            ' The 21 ? placeholders match the 21 listed columns, so the sqlParameter_Value calls
            ' below must stay in this column order.
            cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount " _
         & ",Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT" _
         & ",Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50  " _
         & ")Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? " & " ) "

            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()

            cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
            cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
            cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
            cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
            cExecute.sqlParameter_Value("@p5", "NV", IIncome)

            'ไม่คิดถ้าออกก่อนระบบเงินเดือน
            If (C_Salary.V_EmpEndDate <> Nothing And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork) Then
                ChkIncome = 0
            End If


            ' CalNoTax overrides any amount, so the row is still written but with 0.
            If CalNoTax = True Then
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
            ' NoTawi50 is written as 0 on every row these methods insert.
            cExecute.sqlParameter_Value("@p21", "B", 0)
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

        Catch ex As Exception
            MsgBox(ex.Message, , "Save_CPS")
            cExecute.Rollback()
        End Try
    End Function
#End Region

#Region "SAVE_TAX (ภาษี 2 ส่วน ส่วนตัว , บริษัทจ่าย"
    ''' <summary>
    ''' Writes both tax rows in one transaction, so a failure on the second insert also undoes the
    ''' first. Each pass prepares its amount and writes the rounded value back into C_Salary, so
    ''' later code sees the figure that was stored.
    ''' </summary>
    Public Function Save_Tax()
        cExecute = New PayrollNet.connExecute("")
        cExecute.BeginTransaction()
        Dim IIncome As String
        Dim IntC As Integer
        Try
            ' Pass 0 handles tax withheld from the employee (E5). Pass 1 handles tax the company
            ' pays on the employee's behalf (A20).
            For IntC = 0 To 1
                If IntC = 0 Then
                    WritePayment(" -----รายการหักภาษี " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
                    ' A negative computed tax is stored as 0; for example, -35.5 becomes 0 before
                    ' rounding.
                    If C_Salary.V_TaxPayEmp < 0 Then
                        C_Salary.V_TaxPayEmp = 0
                    End If
                    If CalNoTax = True Then
                        C_Salary.V_TaxPayEmp = 0
                    End If
                    ' The amount is rounded with RoundM's "Tax" mode and passed through Check_Temp
                    ' with the code before the value is saved back.
                    ChkIncome = RoundM(C_Salary.V_TaxPayEmp, "Tax")
                    IIncome = "E5"
                    Check_Temp(IIncome, ChkIncome, ChkIncome)
                    ' This write-back happens before the end-date check below. C_Salary can
                    ' therefore keep a non-zero tax while the inserted row gets 0.
                    C_Salary.V_TaxPayEmp = ChkIncome
                Else
                    WritePayment(" -----รายการได้ภาษีบริษัทจ่ายให้ " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
                    If C_Salary.V_TaxPayCom < 0 Then
                        C_Salary.V_TaxPayCom = 0
                    End If
                    If CalNoTax = True Then
                        C_Salary.V_TaxPayCom = 0
                    End If
                    ChkIncome = RoundM(C_Salary.V_TaxPayCom, "Tax")
                    IIncome = "A20"
                    Check_Temp(IIncome, ChkIncome, ChkIncome)
                    C_Salary.V_TaxPayCom = ChkIncome
                End If

                cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount " _
             & ",Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT" _
             & ",Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50  " _
             & ")Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? " & " ) "

                cExecute.sqlStr = cmdsqlStr
                ' The command is rebuilt on each pass, so the second insert gets fresh parameters
                ' rather than adding to the first pass's set.
                cExecute.cmdConnection()

                cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                cExecute.sqlParameter_Value("@p5", "NV", IIncome)

                ' Same end-date rule as in Save_CPS: a person who left before the period start
                ' gets zero-amount tax rows.
                If (C_Salary.V_EmpEndDate <> Nothing And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork) Then
                    ChkIncome = 0
                End If

                ' This check repeats the one above for the database value only; C_Salary was
                ' already zeroed when CalNoTax is set.
                If CalNoTax = True Then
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

            Next
            ' Commit happens once, after both inserts, keeping the E5 and A20 rows together.
            cExecute.Commit()

        Catch ex As Exception
            MsgBox(ex.Message, , "Save_Tax")
            cExecute.Rollback()
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Inserts one "E6" row for the person and period given as arguments, rather than those in
    ''' C_Salary. The organisation and position fields still come from the Tmp* fields, and the
    ''' end-date check still reads C_Salary. Unlike the other two methods, CalNoTax is not consulted
    ''' here.
    ''' </summary>
    Public Function CPSTAX(ByVal PersonID As String, ByVal Period As String, ByVal Month As String, ByVal Year As String, ByVal Amount As String)
        cExecute = New PayrollNet.connExecute("")
        cExecute.BeginTransaction()

        Try
            ' Amount arrives as a string, and Val below converts it. Text that does not start with
            ' a number becomes 0, and "250.75abc" becomes 250.75.
            ChkIncome = Amount

            cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount " _
         & ",Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT" _
         & ",Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50  " _
         & ")Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? " & " ) "

            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()

            cExecute.sqlParameter_Value("@p1", "NM", Trim(PersonID))
            cExecute.sqlParameter_Value("@p2", "NV", Trim(Period))
            cExecute.sqlParameter_Value("@p3", "NV", Trim(Month))
            cExecute.sqlParameter_Value("@p4", "NV", Trim(Year))
            cExecute.sqlParameter_Value("@p5", "NV", "E6")

            If (C_Salary.V_EmpEndDate <> Nothing And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork) Then
                ChkIncome = 0
            End If

            ' The row amount is taken from the Amount argument, or 0 when the end date check above applies.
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
            cExecute.Commit()

        Catch ex As Exception
            ' The message box caption "Save_CPSTAX" differs from the method name, which matters
            ' when matching reported errors to code.
            MsgBox(ex.Message, , "Save_CPSTAX")
            cExecute.Rollback()
        End Try
    End Function
End Class
