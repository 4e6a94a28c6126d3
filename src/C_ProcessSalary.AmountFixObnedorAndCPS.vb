' Works out an allowance amount tied to the person's position, and loads compensation figures for
' the salary run of one person and period. FuncGetAmountFixObnedor looks up the position's fixed
' amount. In normal periods it then spreads that amount over the days covered by any allowance
' change that starts inside the work period. The Cal_ subs copy stored payment or compensation
' rows into C_Salary fields and hand them to Check_Temp, and CalCPSOld totals earlier A19 income
' up to a limit. All of these share sqlStr, ds and da, and each clears its named table before
' loading it so rows from an earlier call are not carried over.
Option Compare Text

Partial Public Class C_ProcessSalary

    'DataSet 

    'สำหรับตรวจสอบ

    Function FuncGetAmountFixObnedor(ByVal TmpIncomeAuto As String) As Double
        Dim drChange As DataRow
        Dim AmountNew As Double
        Dim AmountDiff As Double

        Dim NumDateDiff As Integer
        Dim TmpDiffAmount As Double

        Try
            ' Tables("AmountFix") is Nothing before the first load, so the exception from Clear is
            ' swallowed on purpose.
            dsAmountFix.Tables("AmountFix").Clear()
        Catch ex As Exception

        End Try

        If CkPeriodSP = 0 Then
            sqlStr = "select * from PRT_IncomePosition " & " where  " & _
        "IncomeAuto='" & Replace(TmpIncomeAuto, "'", "''") & "' " & _
        " and PositionID='" & TmpPositionid & "' "
        Else
            ' In special periods the income code comes from the shared row dr, and the
            ' TmpIncomeAuto argument is ignored.
            sqlStr = "select * from PRT_IncomePosition " & " where  " & _
        "IncomeAuto='" & Replace(dr("IncomeAuto") & "", "'", "''") & "' " & _
        " and PositionID='" & TmpPositionid & "' "
        End If

        daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFix")
        ' Special periods return AmountMoney as it is, with no proration. If no row matches, the
        ' function returns the Double default of 0.
        If CkPeriodSP <> 0 Then
            If dsAmountFix.Tables("AmountFix").Rows.Count > 0 Then
                FuncGetAmountFixObnedor = dsAmountFix.Tables("AmountFix").Rows(0)("AmountMoney")
            End If
        Else
            ' Selects allowance change rows whose start date SDDate falls inside the person's work
            ' period.
            sqlStr = " SELECT * FROM PRT_HistoryAllwance" & _
            " Where IncomeAuto = '" & Replace(TmpIncomeAuto, "'", "''") & "'" & _
            " and personid = " & C_Salary.V_PersonID & _
            " and SDDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartWork) & "'" & _
            " and SDDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndWork) & "' "
            Try
                dsChangeAllw.Tables("ChangeAllw").Clear()
            Catch ex As Exception

            End Try
            daChangeAllw.GetDataset(dsChangeAllw, sqlStr, "ChangeAllw")

            If dsChangeAllw.Tables("ChangeAllw").Rows.Count > 0 Then

                ' AmountDiff stays 0 when there is no fixed row or CkEndDateNoPay is set, so the
                ' whole AmountAllw is then prorated.
                If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And CkEndDateNoPay = False Then
                    AmountDiff = GetAmountFixChange()
                End If

                ' Only the first change row is used, even if several fall in the period.
                drChange = dsChangeAllw.Tables("ChangeAllw").Rows(0)

                If IsDBNull(drChange("EDDate")) Then
                    ' For an open-ended change the day count is inclusive. A start on the 10th
                    ' with a period ending on the 31st gives 22 days.
                    NumDateDiff = DateDiff(DateInterval.Day, CDate(drChange("SDDate")), C_Salary.V_PeriodDateEndWork, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                    If C_Salary.V_Chk30 = True Then
                        ' Under the 30-day convention the count is 30 minus the days from the
                        ' period start to SDDate. A period starting on the 1st with a change on
                        ' the 10th gives 30 - 9 = 21.
                        NumDateDiff = 30 - DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, CDate(drChange("SDDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    End If

                    If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then


                        ' A 31-day month counted as 30 is cut to 29, and a full 31 becomes 30, so
                        ' the later division by V_MonthProcess stays in step with a 30-day month.
                        If DPM = 31 And NumDateDiff = 30 Then
                            NumDateDiff = NumDateDiff - 1
                        End If

                        If NumDateDiff = 31 Then
                            NumDateDiff = 30
                        End If

                        ' And binds tighter than Or, so this reads as (28 and 28) or (29 and 29).
                        ' A full February therefore counts as 30 days.
                        If DPM = 28 And NumDateDiff = 28 Or DPM = 29 And NumDateDiff = 29 Then
                            NumDateDiff = 30
                        End If
                    Else

                    End If
                Else
                    ' A closed change counts the days from SDDate to EDDate inclusive, and none of
                    ' the 30-day adjustments apply.
                    NumDateDiff = DateDiff(DateInterval.Day, CDate(drChange("SDDate")), CDate(drChange("EDDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                End If

                ' Only the gap between the new allowance and the fixed base is prorated. With
                ' AmountAllw 3000, AmountDiff 1500, V_MonthProcess 30 and 21 days, the result is
                ' (1500 / 30) * 21 = 1050, so AmountNew is 2550.
                TmpDiffAmount = ((CDbl(drChange("AmountAllw")) - AmountDiff) / C_Salary.V_MonthProcess) * NumDateDiff


                AmountNew = AmountDiff + TmpDiffAmount


                ' The prorated total is capped at the new allowance, because the day count can run
                ' past V_MonthProcess.
                If AmountNew > CDbl(drChange("AmountAllw")) Then
                    AmountNew = CDbl(drChange("AmountAllw"))
                End If

            Else

                ' With no change rows, the unprorated fixed amount is used. If there is no fixed
                ' row, AmountNew stays 0.
                If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And CkEndDateNoPay = False Then
                    AmountDiff = GetAmountFixNoChange()
                    AmountNew = AmountDiff
                End If

            End If
            ' A negative result, for example from AmountAllw being below the base, is clamped to
            ' 0.
            If AmountNew < 0 Then AmountNew = 0

            FuncGetAmountFixObnedor = AmountNew
        End If
    End Function


    'รายการอื่น=======================================================================================
    Sub Cal_CPS1()
        '14.2)เงินชดเชยก่อนปีภาษี (รายการเงินได้รายการที่ "A18")

        WritePayment("-----รายการได้เงินชดเชย 1 " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
        ' Reads an already stored A18 payment for this exact year, month and period rather than
        ' calculating one.
        sqlStr = "Select * from PRT_Payment Where Personid = " & C_Salary.V_PersonID & " and PayYear = '" & Replace(Trim(C_Salary.V_Year), "'", "''") & "'" & _
        " and PayMonth = '" & Replace(Trim(C_Salary.V_Month), "'", "''") & "'" & _
        " and PayPeriod = '" & Replace(Trim(C_Salary.V_Period), "'", "''") & "' " & _
        " and IncomeAuto = 'A18' "
        Try
            ds.Tables("CPS1").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "CPS1")
        ' Reset first, so a person with no A18 row gets 0 instead of the previous person's value.
        C_Salary.V_CPS1Person = 0
        If ds.Tables("CPS1").Rows.Count > 0 Then
            C_Salary.V_CPS1Person = Val(ds.Tables("CPS1").Rows(0)("Amount") & "")
        End If
        Check_Temp("A18", C_Salary.V_CPS1Person, C_Salary.V_CPS1Person)
    End Sub
    Sub Cal_TaxCPS1()
        'เงินชดเชยก่อนปีภาษี (หักภาษี)
        WritePayment("-----รายการหักภาษีเงินชดเชย 1 " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
        ' Same pattern as Cal_CPS1, but for the E6 deduction row.
        sqlStr = "Select * from PRT_Payment Where Personid = " & C_Salary.V_PersonID & " and PayYear = '" & Replace(Trim(C_Salary.V_Year), "'", "''") & "'" & _
        " and PayMonth = '" & Replace(Trim(C_Salary.V_Month), "'", "''") & "'" & _
        " and PayPeriod = '" & Replace(Trim(C_Salary.V_Period), "'", "''") & "' " & _
        " and IncomeAuto = 'E6' "
        Try
            ds.Tables("TaxCPS1").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "TaxCPS1")
        C_Salary.V_TaxCPS1Person = 0
        If ds.Tables("TaxCPS1").Rows.Count > 0 Then
            C_Salary.V_TaxCPS1Person = Val(ds.Tables("TaxCPS1").Rows(0)("Amount") & "")
        End If
        Check_Temp("E6", C_Salary.V_TaxCPS1Person, C_Salary.V_TaxCPS1Person)

    End Sub
    Sub Cal_CPS2()
        '14)เงินชดเชย
        WritePayment("-----รายการได้เงินชดเชย 2 " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
        ' Loads every compensation record for the year. Month and period are then filtered in
        ' memory, which lets the year's rows also be checked for the Out flag.
        sqlStr = "Select * from PRT_CompensateRecord Where Personid = " & C_Salary.V_PersonID & " and CPSYear = '" & Replace(Trim(C_Salary.V_Year), "'", "''") & "'  "
        Try
            ds.Tables("CPS").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "CPS")
        C_Salary.V_CPS2Person = 0

        If ds.Tables("CPS").Rows.Count > 0 Then
            Dim Rows() As DataRow
            Rows = ds.Tables("CPS").Select(" CPSMonth = '" & Trim(C_Salary.V_Month) & "'" & _
            " and CPSPeriod = '" & Trim(C_Salary.V_Period) & "' ")

            If Rows.Length <> 0 Then
                C_Salary.V_CPS2Person = Val(Rows(0)("CPSAmount") & "")

                ' A DBNull Out concatenated with "" gives "", so a missing flag counts as not paid
                ' out.
                If Rows(0)("Out") & "" = "" Then
                    C_Salary.V_CPSOut = False
                ElseIf Rows(0)("Out") = True Then
                    C_Salary.V_CPSOut = True
                Else
                    C_Salary.V_CPSOut = False
                End If
            Else
                Dim Rows1() As DataRow
                ' When nothing is recorded for this period, any record in the year marked Out sets
                ' V_CPSOut, and the amount stays 0.
                Rows1 = ds.Tables("CPS").Select(" Out = 'true' ")
                If Rows1.Length <> 0 Then
                    C_Salary.V_CPSOut = True
                Else
                    Try
                        C_Salary.V_CPS2Person = Val(Rows1(0)("CPSAmount") & "")
                        C_Salary.V_CPSOut = False
                    Catch ex As Exception
                        MessageBox.Show(" มีการจ่ายเงินชดเชย 2 ไปแล้ว คุณยังต้องการจ่ายเงินในงวดนี้ใช่หรือไม่", Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        C_Salary.V_CPS2Person = 0
                        C_Salary.V_CPSOut = False
                    End Try
                End If
            End If
        End If
        Check_Temp("A19", C_Salary.V_CPS2Person, C_Salary.V_CPS2Person)
        ' The compensation amount is added to the running taxable total A_SumTax after it is
        ' recorded.
        C_Salary.A_SumTax += C_Salary.V_CPS2Person
    End Sub
    Function CalCPSOld() As Double
        Dim Tsql As String
        ' The filter keeps only taxable A19 income of type A for the current company. It is
        ' appended after the year condition in TmpSqlYear4.
        Tsql = " and " & _
        " PR_ConfigIncome.IncomeType='" & "A" & "'  " & _
        " and PR_ConfigIncome.id_company  = " & CompanyID & " " & _
        " and  PR_ConfigIncome.InComeAuto = 'A19'" & _
        " and   PR_ConfigIncome.InComeTax=1 "

        sqlStr = LoadSQLPayroll.sqlSumAmount & _
        " where " & TmpSqlYear4 & Tsql

        Try
            ds.Tables("CPS").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "CPS")
        If ds.Tables("CPS").Rows.Count > 0 Then
            CalCPSOld = Val(ds.Tables("CPS").Rows(0)("Sum") & "")
            ' The summed amount is capped at V_OverCPS. For example, a sum of 400000 with a cap of
            ' 300000 returns 300000.
            If CalCPSOld > C_Salary.V_OverCPS Then
                CalCPSOld = C_Salary.V_OverCPS
            End If
        Else
            CalCPSOld = 0
        End If
    End Function
End Class
