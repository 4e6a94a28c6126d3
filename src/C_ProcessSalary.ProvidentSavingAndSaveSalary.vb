' Works out provident-saving contributions and writes salary and overtime income rows into
' PRT_Payment. Cal_ProvidentSaving reloads dsAllow with summed A1 income rows, then derives
' employee and company amounts from C_Salary.V_SavingPaySum and rate fields, choosing the formula
' by the customer code in ChkCust, and passes each amount through IncomeRound. Save_Salary and
' Save_SalaryBRASAFEN insert one A1 row per person, and Save_OT inserts rows A2 to A7 under one
' transaction. State flows through C_Salary and class fields such as cExecute, cmdsqlStr and the
' TmpCmb names and codes, which must be filled before any save. Option Compare Text makes the
' ChkCust string tests ignore letter case.
Option Compare Text

Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic

Partial Public Class C_ProcessSalary

    'Share Condition...

    '********BRASAFEN
    '*****************
    Public Function Cal_ProvidentSaving()
        ' Starts False and is handed as the last argument to every IncomeRound call below.
        Dim ChkValiadCeiling As Boolean = False

        ' Restricts the summed rows to auto income code A1 for the current company; the leading
        ' "and" relies on TmpSqlNoPeriod already being a complete condition.
        WhereAllow = "  and PR_ConfigIncome.InComeAuto='A1'  " & _
                    " and PR_ConfigIncome.ID_Company = " & CompanyID & " "

        Try
            ' Any exception from Clear is swallowed so the dataset is still reloaded.
            dsAllow.Clear()
        Catch ex As Exception

        End Try

        sqlStr = LoadSQLPayroll.sqlSumAmount + " where " & TmpSqlNoPeriod & WhereAllow
        daAllow.GetDataset(dsAllow, sqlStr, "Saving")

        ' Default employee share is a percentage of the saving base, e.g. a sum of 20000 at
        ' V_SavingPerEmp "5" gives 20000 * 5 / 100 = 1000.
        C_Salary.V_SavingPayEmp = C_Salary.V_SavingPaySum * CDbl(C_Salary.V_SavingPerEmp) / 100
        ' Format returns text rounded to two decimals, so assigning it back trims the amount, e.g.
        ' 1234.567 becomes 1234.57.
        If ChkCust = "garrivex" Then
            'Fixed Round....
            C_Salary.V_SavingPayEmp = Format(C_Salary.V_SavingPayEmp, "#0.00")
        End If
        RateSavingEmp = CDbl(C_Salary.V_SavingPerEmp)

        ' Only these two customer codes compute a company share here; for any other code
        ' V_SavingPayCom keeps whatever value it already held.
        If ChkCust = "telleFen" Then
            'A1.1 Saving Employee
            C_Salary.V_SavingPayEmp = Format(C_Salary.V_SavingPayEmp, "#0.00")
            ' V_SavingPayEmp is passed as both the second and third argument, together with the
            ' employee saving auto code.
            Call IncomeRound(C_Salary.V_IncomeAutosaving, C_Salary.V_SavingPayEmp, C_Salary.V_SavingPayEmp, ChkValiadCeiling)

            'A1.2 Saving Company
            C_Salary.V_SavingPayCom = C_Salary.V_SavingPaySum * CDbl(C_Salary.V_SavingPerCom) / 100
            ' Company share uses V_SavingPerCom the same way, e.g. 20000 at 3 percent gives
            ' 600.00.
            C_Salary.V_SavingPayCom = Format(C_Salary.V_SavingPayCom, "#0.00")
            RateSavingCom = CDbl(C_Salary.V_SavingPerCom)
            Call IncomeRound(C_Salary.V_IncomeAutosavingcom, C_Salary.V_SavingPayCom, C_Salary.V_SavingPayCom, ChkValiadCeiling)
        ElseIf ChkCust = "zalnorex" Then
            ' Recomputes the employee share from V_ShareEPer, replacing the value from the
            ' V_SavingPerEmp formula above.
            C_Salary.V_SavingPayEmp = C_Salary.V_SavingPaySum * C_Salary.V_ShareEPer / 100
            RateSavingEmp = (C_Salary.V_ShareEPer)
            C_Salary.V_SavingPayEmp = Format(C_Salary.V_SavingPayEmp, "#0.00")
            Call IncomeRound(C_Salary.V_IncomeAutosaving, C_Salary.V_SavingPayEmp, C_Salary.V_SavingPayEmp, ChkValiadCeiling)

            ' Company share comes from V_ShareCPer, and RateSavingCom records that same
            ' percentage.
            C_Salary.V_SavingPayCom = C_Salary.V_SavingPaySum * C_Salary.V_ShareCPer / 100
            C_Salary.V_SavingPayCom = Format(C_Salary.V_SavingPayCom, "#0.00")
            RateSavingCom = (C_Salary.V_ShareCPer)
            Call IncomeRound(C_Salary.V_IncomeAutosavingcom, C_Salary.V_SavingPayCom, C_Salary.V_SavingPayCom, ChkValiadCeiling)
        End If
    End Function ' Cal_ProvidentSaving

    ''' <summary>
    ''' Treats the Per fields as fixed amounts rather than percentages: each is copied into its Pay
    ''' field and formatted to two decimals, e.g. 500 becomes 500.00.
    ''' </summary>
    Public Function cal_ProvidentsavingSiam()

        C_Salary.V_SavingPayEmp = C_Salary.V_SavingPerEmp
        C_Salary.V_SavingPayEmp = Format(C_Salary.V_SavingPayEmp, "#0.00")

        C_Salary.V_SavingPayCom = C_Salary.V_SavingPerCom
        C_Salary.V_SavingPayCom = Format(C_Salary.V_SavingPayCom, "#0.00")

    End Function

    ''' <summary>
    ''' Inserts the person's A1 salary row inside its own transaction. Each save method uses the
    ''' same sequence: BeginTransaction, set sqlStr, cmdConnection, add parameters, Transaction,
    ''' ExecuteNonQuery, then Commit.
    ''' </summary>
    Public Function Save_Salary()

        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        Try

            'STR SQL
            cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,Salary,ChkTax,ChkSSF,ChkPF,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode,NoTawi50, Chk20 )" & _
                          "Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "

            ' The statement uses unnamed ? markers, so the sqlParameter_Value calls must follow
            ' the column order; the @pN names simply count them in that order.
            cExecute.sqlStr = cmdsqlStr 'bind string to sql
            cExecute.cmdConnection() 'call sqlConnectionExecute

            ' cExecute.sqlParameter_Value(Value,TypeCode,Value)
            cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
            cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
            cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
            cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
            ' A1 marks the salary row, while Save_OT writes A2 to A7.
            cExecute.sqlParameter_Value("@p5", "NV", "A1")

            'Support ถ้าสิ้นสุดสัญญางานก่อนเริ่มงวด แล้วลืมยกเลิกเงินเดือนไว้ในระบบอื่น--------------
            If C_Salary.V_EmpEndDate <> Nothing And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork Then
                ' When an end date is set and it is earlier than the period's work start date,
                ' Amount is written as zero while Salary at @p7 still carries V_Salary.
                C_Salary.V_SumSalaryNet = 0
            End If
            '-----------------------------------------------------------------------------------------

            cExecute.sqlParameter_Value("@p6", "DO", Format(Val(C_Salary.V_SumSalaryNet), "0.00"))
            ' Val turns text into a number and yields 0 when no leading digits are present, e.g.
            ' "12abc" gives 12.
            cExecute.sqlParameter_Value("@p7", "DO", Val(C_Salary.V_Salary))
            cExecute.sqlParameter_Value("@p8", "B", C_Salary.A_ChkTaxSal)
            cExecute.sqlParameter_Value("@p9", "B", C_Salary.A_ChkSSFSal)
            cExecute.sqlParameter_Value("@p10", "B", C_Salary.A_ChkPFSal)

            ' The six organisation-level names, the position name and their codes come from class
            ' fields that must be filled before this call.
            cExecute.sqlParameter_Value("@p11", "NV", TmpCmb1)
            cExecute.sqlParameter_Value("@p12", "NV", TmpCmb2)
            cExecute.sqlParameter_Value("@p13", "NV", TmpCmb3)
            cExecute.sqlParameter_Value("@p14", "NV", TmpCmb4)
            cExecute.sqlParameter_Value("@p15", "NV", TmpCmb5)
            cExecute.sqlParameter_Value("@p16", "NV", TmpCmb6)
            cExecute.sqlParameter_Value("@p17", "NV", TmpPos)
            cExecute.sqlParameter_Value("@p18", "NV", TmpCmb1Code)
            cExecute.sqlParameter_Value("@p19", "NV", TmpCmb2Code)
            cExecute.sqlParameter_Value("@p20", "NV", TmpCmb3Code)
            cExecute.sqlParameter_Value("@p21", "NV", TmpCmb4Code)
            cExecute.sqlParameter_Value("@p22", "NV", TmpCmb5Code)
            cExecute.sqlParameter_Value("@p23", "NV", TmpCmb6Code)
            cExecute.sqlParameter_Value("@p24", "NV", TmpPosCode)
            ' NoTawi50 is always written as 0 for the salary row.
            cExecute.sqlParameter_Value("@p25", "B", 0)
            cExecute.sqlParameter_Value("@p26", "B", C_Salary.A_Chk20Sal)

            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")

            cExecute.Commit()

        Catch ex As Exception
            ' Throw with no argument rethrows the original exception with its stack trace after
            ' the insert is undone.
            cExecute.Rollback()
            Throw
        End Try

    End Function

    'Add BRASAFEN
    Public Function Save_SalaryBRASAFEN()

        ' Same insert as Save_Salary, plus four extra columns: the rate in RateS, an amount, and
        ' the currency name and code taken from CurrencyNS and CurrencyCS.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        Try

            'STR SQL
            cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,Salary,ChkTax,ChkSSF,ChkPF,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode,NoTawi50, Chk20, RateBRASAFEN,AmountBRASAFEN,CurrencyName,CurrencyCode )" & _
                          "Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "

            cExecute.sqlStr = cmdsqlStr 'bind string to sql
            cExecute.cmdConnection() 'call sqlConnectionExecute

            ' cExecute.sqlParameter_Value(Value,TypeCode,Value)
            cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
            cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
            cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
            cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
            cExecute.sqlParameter_Value("@p5", "NV", "A1")

            'Support ถ้าสิ้นสุดสัญญางานก่อนเริ่มงวด แล้วลืมยกเลิกเงินเดือนไว้ในระบบอื่น--------------
            If C_Salary.V_EmpEndDate <> Nothing And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork Then
                ' Zeroes the net amount under the same end-date rule as Save_Salary.
                C_Salary.V_SumSalaryNet = 0
            End If
            '-----------------------------------------------------------------------------------------

            cExecute.sqlParameter_Value("@p6", "DO", Format(Val(C_Salary.V_SumSalaryNet), "0.00"))
            cExecute.sqlParameter_Value("@p7", "DO", Val(C_Salary.V_Salary))
            cExecute.sqlParameter_Value("@p8", "B", C_Salary.A_ChkTaxSal)
            cExecute.sqlParameter_Value("@p9", "B", C_Salary.A_ChkSSFSal)
            cExecute.sqlParameter_Value("@p10", "B", C_Salary.A_ChkPFSal)

            cExecute.sqlParameter_Value("@p11", "NV", TmpCmb1)
            cExecute.sqlParameter_Value("@p12", "NV", TmpCmb2)
            cExecute.sqlParameter_Value("@p13", "NV", TmpCmb3)
            cExecute.sqlParameter_Value("@p14", "NV", TmpCmb4)
            cExecute.sqlParameter_Value("@p15", "NV", TmpCmb5)
            cExecute.sqlParameter_Value("@p16", "NV", TmpCmb6)
            cExecute.sqlParameter_Value("@p17", "NV", TmpPos)
            cExecute.sqlParameter_Value("@p18", "NV", TmpCmb1Code)
            cExecute.sqlParameter_Value("@p19", "NV", TmpCmb2Code)
            cExecute.sqlParameter_Value("@p20", "NV", TmpCmb3Code)
            cExecute.sqlParameter_Value("@p21", "NV", TmpCmb4Code)
            cExecute.sqlParameter_Value("@p22", "NV", TmpCmb5Code)
            cExecute.sqlParameter_Value("@p23", "NV", TmpCmb6Code)
            cExecute.sqlParameter_Value("@p24", "NV", TmpPosCode)
            cExecute.sqlParameter_Value("@p25", "B", 0)
            cExecute.sqlParameter_Value("@p26", "B", C_Salary.A_Chk20Sal)
            ' RateS is a class field and is written as given, with no conversion.
            cExecute.sqlParameter_Value("@p27", "DO", RateS)
            ' The AmountBRASAFEN column receives V_Salary, the same value as the Salary column at
            ' @p7.
            cExecute.sqlParameter_Value("@p28", "DO", Val(C_Salary.V_Salary))
            cExecute.sqlParameter_Value("@p29", "NV", CurrencyNS)
            cExecute.sqlParameter_Value("@p30", "NV", CurrencyCS)

            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")

            cExecute.Commit()

        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Writes six overtime rows, codes A2 to A7 for OT1 to OT6, and commits them together so either
    ''' all six are stored or none are. Every row is inserted, including rows whose amount is zero.
    ''' </summary>
    Public Function Save_OT()
        Dim I As Integer = 0
        Dim TErnType As String = ""

        Dim strerntype As String
        Dim tmpTax, tmpSSF, tmpPF, tmp20 As Boolean
        Dim ChkT As Double

        ' When file logging is on, a heading line carrying the year, month and period is written
        ' before the rows are processed.
        If CK_File = True Then
            chkString = " ----- " & "รายการได้ OT ประจำ ปี " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----" & """"
            Call File_WriteLine(chkString)
        End If

        Try

            cExecute = New connExecute("")
            cExecute.BeginTransaction()

            ' The loop index is also the income code suffix, and OT number = I - 1, e.g. I = 4
            ' handles V_PayOT3 as code A4.
            For I = 2 To 7

                If I = 2 Then

                    ' The OT amount and its P companion are added, then rounded by RoundM with the
                    ' "OT" mode. The rounded value is written back into V_PayOT1, so later code
                    ' sees the rounded figure.
                    strerntype = RoundM(C_Salary.V_PayOT1 + C_Salary.V_PayOT1P, "OT")
                    C_Salary.V_PayOT1 = CDbl(strerntype)

                    tmpTax = C_Salary.A_ChkTaxOT1
                    tmpSSF = C_Salary.A_ChkSSFOT1
                    tmpPF = C_Salary.A_ChkPFOT1
                    tmp20 = C_Salary.A_Chk20OT1

                ElseIf I = 3 Then

                    strerntype = RoundM(C_Salary.V_PayOT2 + C_Salary.V_PayOT2P, "OT")
                    C_Salary.V_PayOT2 = CDbl(strerntype)

                    tmpTax = C_Salary.A_ChkTaxOT2
                    tmpSSF = C_Salary.A_ChkSSFOT2
                    tmpPF = C_Salary.A_ChkPFOT2
                    tmp20 = C_Salary.A_Chk20OT2

                ElseIf I = 4 Then

                    strerntype = RoundM(C_Salary.V_PayOT3 + C_Salary.V_PayOT3P, "OT")
                    C_Salary.V_PayOT3 = CDbl(strerntype)

                    tmpTax = C_Salary.A_ChkTaxOT3
                    tmpSSF = C_Salary.A_ChkSSFOT3
                    tmpPF = C_Salary.A_ChkPFOT3
                    tmp20 = C_Salary.A_Chk20OT3

                ElseIf I = 5 Then

                    strerntype = RoundM(C_Salary.V_PayOT4 + C_Salary.V_PayOT4P, "OT")
                    C_Salary.V_PayOT4 = CDbl(strerntype)

                    tmpTax = C_Salary.A_ChkTaxOT4
                    tmpSSF = C_Salary.A_ChkSSFOT4
                    tmpPF = C_Salary.A_ChkPFOT4
                    tmp20 = C_Salary.A_Chk20OT4

                ElseIf I = 6 Then

                    strerntype = RoundM(C_Salary.V_PayOT5 + C_Salary.V_PayOT5P, "OT")
                    C_Salary.V_PayOT5 = CDbl(strerntype)

                    tmpTax = C_Salary.A_ChkTaxOT5
                    tmpSSF = C_Salary.A_ChkSSFOT5
                    tmpPF = C_Salary.A_ChkPFOT5
                    tmp20 = C_Salary.A_Chk20OT5

                ElseIf I = 7 Then

                    strerntype = RoundM(C_Salary.V_PayOT6 + C_Salary.V_PayOT6P, "OT")
                    C_Salary.V_PayOT6 = CDbl(strerntype)

                    tmpTax = C_Salary.A_ChkTaxOT6
                    tmpSSF = C_Salary.A_ChkSSFOT6
                    tmpPF = C_Salary.A_ChkPFOT6
                    tmp20 = C_Salary.A_Chk20OT6
                End If

                ' ChkT is seeded with the rounded amount and passed to Check_Temp with the income
                ' code. Whatever ChkT holds afterwards is the value that gets written, while
                ' V_PayOTn keeps the value from before Check_Temp.
                ChkT = CDbl(strerntype)
                Call Check_Temp("A" & I, CDbl(strerntype), ChkT)
                ' The Double is stored back as text and turned into a number again by Val at @p6.
                strerntype = ChkT

                'STR SQL
                cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,ChkTax,ChkSSF,ChkPF,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT ,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50,chk20 )" & _
                            "Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "

                ' The command is rebuilt for each row. This column list has no Salary column, so
                ' the flags sit at @p7 to @p9, one place earlier than in Save_Salary.
                cExecute.sqlStr = cmdsqlStr 'bind string to sql
                cExecute.cmdConnection() 'call sqlConnectionExecute

                ' cExecute.sqlParameter_Value(Value,TypeCode,Value)
                cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))

                cExecute.sqlParameter_Value("@p5", "NV", "A" & I)

                cExecute.sqlParameter_Value("@p6", "DO", Val(strerntype))
                cExecute.sqlParameter_Value("@p7", "B", tmpTax)
                cExecute.sqlParameter_Value("@p8", "B", tmpSSF)
                cExecute.sqlParameter_Value("@p9", "B", tmpPF)

                cExecute.sqlParameter_Value("@p10", "NV", TmpCmb1)
                cExecute.sqlParameter_Value("@p11", "NV", TmpCmb2)
                cExecute.sqlParameter_Value("@p12", "NV", TmpCmb3)
                cExecute.sqlParameter_Value("@p13", "NV", TmpCmb4)
                cExecute.sqlParameter_Value("@p14", "NV", TmpCmb5)
                cExecute.sqlParameter_Value("@p15", "NV", TmpCmb6)
                cExecute.sqlParameter_Value("@p16", "NV", TmpPos)
                cExecute.sqlParameter_Value("@p17", "NV", TmpCmb1Code)
                cExecute.sqlParameter_Value("@p18", "NV", TmpCmb2Code)
                cExecute.sqlParameter_Value("@p19", "NV", TmpCmb3Code)
                cExecute.sqlParameter_Value("@p20", "NV", TmpCmb4Code)
                cExecute.sqlParameter_Value("@p21", "NV", TmpCmb5Code)
                cExecute.sqlParameter_Value("@p22", "NV", TmpCmb6Code)
                cExecute.sqlParameter_Value("@p23", "NV", TmpPosCode)
                ' As in the salary insert, NoTawi50 is fixed at 0.
                cExecute.sqlParameter_Value("@p24", "B", 0)
                cExecute.sqlParameter_Value("@p25", "B", tmp20)

                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

            Next

            ' Commit runs once after the loop, so a failure on any of the six rows rolls back the
            ' rows inserted before it.
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try

    End Function

End Class
