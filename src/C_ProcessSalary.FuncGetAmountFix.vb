' Works out how much of a fixed allowance to pay one person for one income code in the current pay
' period. It reads PRT_AmountFix or PRT_IncomePosition and the change history in
' PRT_HistoryAllwance, through the shared datasets dsAmountFix and dsChangeAllw and the shared
' query string sqlStr. Both functions branch on CkPeriodSP: when it is non-zero they return the
' stored amount of the first matching row. When it is zero they look for an allowance change
' starting inside the period and add a day-based share of the change to the full amount from
' GetAmountFixChange or GetAmountFixNoChange. The person, period dates and day-count flags come
' from C_Salary and must be set before either call, and Option Compare Text makes flag tests such
' as = "Y" ignore case.
Option Compare Text
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class C_ProcessSalary

#Region " attribues DB "

    'Verstion 20151029
#End Region

    ''' <summary>
    ''' Returns 0 whenever no branch assigns the result, since an unassigned Double function result
    ''' is 0.
    ''' </summary>
    Function FuncGetAmountFix(ByVal TmpIncomeAuto As String) As Double
        Dim AmountProrate1, AmountProrate2, AmountProrate3 As Double
        Dim drChangeSalary As DataRow
        Dim Dayleft As Integer
        Dim TotalWorkingDayofPeriod As Integer
        ' Days per pay run follow the number of periods in a month: 1 gives 30, 2 gives 15, 3
        ' gives 10 and 4 gives 8. Any other value leaves it at 0.
        Select Case C_Salary.V_TotalPeriod
            Case 1
                TotalWorkingDayofPeriod = 30
            Case 2
                TotalWorkingDayofPeriod = 15
            Case 3
                TotalWorkingDayofPeriod = 10
            Case 4
                TotalWorkingDayofPeriod = 8
        End Select
        Dim ex As Exception
        Try
            ' If the table does not exist yet, Tables returns Nothing and Clear throws; the empty
            ' Catch ignores that so the fill below still runs.
            dsAmountFix.Tables("AmountFix").Clear()
        Catch ex
        End Try
        ' With CkPeriodSP zero the income code comes from the argument, otherwise from the shared
        ' row dr. Either way, single quotes are doubled before the code goes into the SQL text.
        If CkPeriodSP = 0 Then
            sqlStr = "select * from PRT_AmountFix " & _
                    " where  IncomeAuto='" & Replace(TmpIncomeAuto, "'", "''") & "'" & _
                    "  and PersonID='" & C_Salary.V_PersonID & "' "
        Else
            sqlStr = "select * from PRT_AmountFix " & _
                    " where  IncomeAuto='" & Replace(dr("IncomeAuto") & "", "'", "''") & "'" & _
                    "  and PersonID='" & C_Salary.V_PersonID & "' "
        End If
        daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFix")
        If dsAmountFix.Tables("AmountFix").Rows.Count > 0 Then
            ' A row with AmountMoney 0 while the percent option is on is treated as a percentage
            ' allowance. It is reloaded below with AmountMoney computed in SQL.
            If Val(dsAmountFix.Tables("AmountFix").Rows(0)("AmountMoney") & "") = 0 And C_Salary.V_chkpercent = "Y" Then
                If Val(dsAmountFix.Tables("AmountFix").Rows(0)("PercentSalary") & "") <> 0 Then
                    Try
                        dsAmountFix.Tables("AmountFix").Clear()
                    Catch ex
                    End Try
                    ' The base is V_SumSalaryNet when ChkChangeSalaryWork is set, otherwise the
                    ' Salary column of PNT_Person. For example, PercentSalary 10 on a base of
                    ' 20000 gives an AmountMoney of 2000.
                    If ChkChangeSalaryWork Then
                        If CkPeriodSP = 0 Then
                            ' The computed value is aliased as AmountMoney, so the rest of the
                            ' code reads a percentage row exactly as it reads a fixed-amount row.
                            sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,(PercentSalary * " & C_Salary.V_SumSalaryNet & ")/100 as AmountMoney "
                            sqlStr &= " from PRT_AmountFix "
                            sqlStr &= " LEFT OUTER JOIN "
                            sqlStr &= " PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID "
                            sqlStr &= "  where  IncomeAuto='" & Replace(TmpIncomeAuto, "'", "''") & "'" & _
                                    "  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "
                        Else
                            sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,(PercentSalary * " & C_Salary.V_SumSalaryNet & ")/100 as AmountMoney "
                            sqlStr &= " from PRT_AmountFix "
                            sqlStr &= " LEFT OUTER JOIN "
                            sqlStr &= " PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID "
                            sqlStr &= "  where  IncomeAuto='" & Replace(dr("IncomeAuto") & "", "'", "''") & "'" & _
                                    "  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "
                        End If
                    Else
                        If CkPeriodSP = 0 Then
                            sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,(PercentSalary * Salary)/100 as AmountMoney "
                            sqlStr &= " from PRT_AmountFix "
                            sqlStr &= " LEFT OUTER JOIN "
                            sqlStr &= " PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID "
                            sqlStr &= "  where  IncomeAuto='" & Replace(TmpIncomeAuto, "'", "''") & "'" & _
                                    "  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "

                        Else
                            sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,(PercentSalary * Salary)/100 as AmountMoney "
                            sqlStr &= " from PRT_AmountFix "
                            sqlStr &= " LEFT OUTER JOIN "
                            sqlStr &= " PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID "
                            sqlStr &= "  where  IncomeAuto='" & Replace(dr("IncomeAuto") & "", "'", "''") & "'" & _
                                    "  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "

                        End If
                    End If
                    ' This refill replaces the first result; if it returns no rows, the checks
                    ' below act as if no fixed amount was set.
                    daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFix")
                End If
            End If
        End If
        ' When CkPeriodSP is non-zero, the stored or computed AmountMoney is returned as is, with
        ' no proration, history lookup or floor at zero.
        If CkPeriodSP <> 0 Then
            If dsAmountFix.Tables("AmountFix").Rows.Count > 0 Then
                FuncGetAmountFix = dsAmountFix.Tables("AmountFix").Rows(0)("AmountMoney")
            End If
        Else
            ' Only changes whose SDDate lies between V_PeriodDateStartWorkP and
            ' V_PeriodDateEndWorkP count, and only the first returned row is used below.
            sqlStr = " SELECT * FROM PRT_HistoryAllwance" & _
                  " Where IncomeAuto = '" & Replace(TmpIncomeAuto, "'", "''") & "'" & _
                  " and personid = " & C_Salary.V_PersonID & _
                  " and SDDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "'" & _
                  " and SDDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "' "
            Dim ex1 As Exception
            Try
                dsChangeAllw.Tables("ChangeAllw").Clear()
            Catch ex1
            End Try
            daChangeAllw.GetDataset(dsChangeAllw, sqlStr, "ChangeAllw")
            If dsChangeAllw.Tables("ChangeAllw").Rows.Count > 0 Then
                ' AmountProrate2 holds the full amount before the change. It stays 0 when no fixed
                ' row exists or CkEndDateNoPay is set, and then the whole new allowance is
                ' prorated.
                If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And ModulClass.CkEndDateNoPay = False Then
                    AmountProrate2 = GetAmountFixChange() ' จำนวนเงินเต็ม
                End If
                drChangeSalary = dsChangeAllw.Tables("ChangeAllw").Rows(0)
                ' Dayleft counts the days the new amount applies, from SDDate through the period
                ' end inclusive; SDDate on the 16th with a period ending on the 31st gives 16.
                If IsDBNull(drChangeSalary("EDDate")) = True Then
                    Dayleft = DateDiff(DateInterval.Day, CDate(drChangeSalary("SDDate")), C_Salary.V_PeriodDateEndWork) + 1
                    ' Under the 30-day rule, Dayleft becomes the run's days minus the days before
                    ' the change. With TotalWorkingDayofPeriod 30 and SDDate ten days after
                    ' V_PeriodDateStartWork it is 20. When V_SalaryCal is "T", TmpWorkChangeAllw
                    ' is subtracted instead.
                    If C_Salary.V_Chk30 = True And C_Salary.V_ChkInReg = "N" Then ' คิดเงินหัก ทุกกรณี ให้คิดเป็น 30 วัน
                        If C_Salary.V_SalaryCal = "T" Then
                            Dayleft = TotalWorkingDayofPeriod - TmpWorkChangeAllw

                        Else
                            Dayleft = TotalWorkingDayofPeriod - DateDiff(DateInterval.Day, _
                               C_Salary.V_PeriodDateStartWork, CDate(drChangeSalary("SDDate")))
                        End If
                    End If

                    ' Normalises to a 30-day month: 30 days left in a 31-day month drops to 29,
                    ' and 31 drops to 30. In February, 28 or 29 days left becomes 30 when the
                    ' change starts on the period start. The 30-to-29 step runs first, so only a
                    ' full 31 ends as 30.
                    If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                        If DPM = 31 And Dayleft = 30 Then    '29/07/2012
                            Dayleft = Dayleft - 1
                        End If

                        If Dayleft = 31 Then Dayleft = 30 ' เดือนที่เพลี่ยกัน

                        If (DPM = 28 And Dayleft = 28 And C_Salary.V_PeriodDateStartWorkP = drChangeSalary("SDDate")) Or _
                        (DPM = 29 And Dayleft = 29 And C_Salary.V_PeriodDateStartWorkP = drChangeSalary("SDDate")) _
                        Then Dayleft = 30
                    End If
                ElseIf IsDBNull(drChangeSalary("EDDate")) = False And IsDBNull(drChangeSalary("SDDate")) = False Then
                    ' With an end date, the span runs from SDDate to the earlier of EDDate and
                    ' V_PeriodDateEndWork, inclusive.
                    Dayleft = DateDiff(DateInterval.Day, CDate(drChangeSalary("SDDate")), CDate(IIf(CDate(drChangeSalary("EDDate")) < C_Salary.V_PeriodDateEndWork, drChangeSalary("EDDate"), C_Salary.V_PeriodDateEndWork))) + 1
                    If C_Salary.V_Chk30 = True And C_Salary.V_ChkInReg = "N" Then ' คิดเงินหัก ทุกกรณี ให้คิดเป็น 30 วัน
                        If C_Salary.V_SalaryCal = "T" Then
                            Dayleft = TotalWorkingDayofPeriod - TmpWorkChangeAllw

                        Else
                            Dayleft = TotalWorkingDayofPeriod - DateDiff(DateInterval.Day, _
                               C_Salary.V_PeriodDateStartWork, CDate(drChangeSalary("SDDate")))
                        End If
                    End If

                    If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                        If DPM = 31 And Dayleft = 30 Then
                            Dayleft = Dayleft - 1
                        End If

                        If Dayleft = 31 Then Dayleft = 30 ' เดือนที่เพลี่ยกัน
                        ' Unlike the open-ended case, this February rule does not require SDDate
                        ' to equal the period start.
                        If (DPM = 28 And Dayleft = 28) Or _
                        (DPM = 29 And Dayleft = 29) Then Dayleft = 30
                    End If
                Else
                    ' The remaining case counts SDDate to EDDate inclusive, with no clipping to
                    ' the period end and none of the 30-day adjustments.
                    Dayleft = DateDiff(DateInterval.Day, CDate(drChangeSalary("SDDate")), CDate(drChangeSalary("EDDate"))) + 1
                End If
                ' AmountProrate1 is the new AmountAllw minus the full old amount. A negative value
                ' marks a decrease and chooses among the branches below.
                AmountProrate1 = drChangeSalary("AmountAllw") - AmountProrate2
                ' With two periods a month, the difference is paid per day over 15 days: new 3000,
                ' old 1500 and Dayleft 10 give 1500 / 15 * 10 = 1000.
                If TmpPeriodTotalFix = 2 And TotalWorkingDayofPeriod = 15 Then
                    ' แบ่งสัดส่วนของงวดที่มี เงินเพิ่มเท่ากัน บาท ต่อวัน
                    AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / TotalWorkingDayofPeriod) * Dayleft
                Else
                    ' Dates are compared as ConvertDate strings. A change on the period start
                    ' under the 30-day rule pays Dayleft + 1 days over V_MonthProcess. A negative
                    ' result with 30 or more days is recomputed on exactly 30.
                    If ConvertDate(drChangeSalary("SDDate")) = ConvertDate(C_Salary.V_PeriodDateStartWorkP) And C_Salary.V_Chk30 Then
                        AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_MonthProcess) * (Dayleft + 1)
                        If AmountProrate3 < 0 Then
                            If Dayleft >= 30 Then
                                AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_MonthProcess) * 30
                            End If
                        End If

                    ElseIf AmountProrate1 < 0 Then

                        ' A decrease starting on the period start is prorated over V_MonthProcess
                        ' on Dayleft days, capped at 30.
                        If ConvertDate(drChangeSalary("SDDate")) = ConvertDate(C_Salary.V_PeriodDateStartWorkP) Then
                            If Dayleft >= 30 Then
                                AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_MonthProcess) * 30
                            Else
                                AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_MonthProcess) * Dayleft
                            End If ' ถ้าเริ่มที่วันที่ 1 1 2 สูตรคำนวณจะเป็น ค่าเบี้ยเลี้ยงใหม่ -ค่าเบี้ยเลี้ยงเก่า / จำนวนวันในเดือน X จำนวนวันที่ทำงานจริง
                        Else
                            ' For daily pay the divisor is V_RealWD when real working days apply,
                            ' else V_MonthProcess. Without the 30-day rule, one day is taken off
                            ' Dayleft. Both sides of the DPM 31 test use the same formulas.
                            If C_Salary.V_SalaryPeriod = "D" Then
                                If C_Salary.V_Chk30 Then
                                    If DPM = 31 Then
                                        If C_Salary.V_ChkRealWD = "Y" Then
                                            AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_RealWD) * Dayleft
                                        Else
                                            AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_MonthProcess) * Dayleft
                                        End If
                                    Else
                                        If C_Salary.V_ChkRealWD = "Y" Then
                                            AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_RealWD) * Dayleft
                                        Else
                                            AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_MonthProcess) * Dayleft
                                        End If
                                    End If
                                Else
                                    If C_Salary.V_ChkRealWD = "Y" Then
                                        AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_RealWD) * (Dayleft - 1)
                                    Else
                                        AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_MonthProcess) * (Dayleft - 1)
                                    End If
                                End If
                            Else
                                If C_Salary.V_ChkRealWD = "Y" Then
                                    AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_RealWD) * Dayleft
                                Else
                                    AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_MonthProcess) * Dayleft
                                End If
                            End If
                        End If
                    Else
                        ' An increase not covered above is prorated over V_MonthProcess: new 5000,
                        ' old 2000, V_MonthProcess 30 and Dayleft 20 give 3000 / 30 * 20 = 2000,
                        ' so 4000 is paid.
                        AmountProrate3 = ((drChangeSalary("AmountAllw") - AmountProrate2) / C_Salary.V_MonthProcess) * Dayleft
                    End If
                End If

                ' Both branches add the old full amount and the prorated difference. Only an
                ' increase is capped at the new AmountAllw.
                If AmountProrate1 < 0 Then
                    FuncGetAmountFix = AmountProrate2 + AmountProrate3
                Else
                    FuncGetAmountFix = AmountProrate2 + AmountProrate3
                    If FuncGetAmountFix > drChangeSalary("AmountAllw") Then
                        FuncGetAmountFix = drChangeSalary("AmountAllw")
                    End If
                End If
            Else
                ' With no change in the period, the full amount from GetAmountFixNoChange is paid.
                ' If no fixed row exists or CkEndDateNoPay is set, the result is 0.
                If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And ModulClass.CkEndDateNoPay = False Then
                    AmountProrate2 = GetAmountFixNoChange() ' จำนวนเงินเต็ม
                    FuncGetAmountFix = AmountProrate2
                End If
            End If
            ' A decrease can push the sum below zero, so the result is floored at 0, in this path
            ' only.
            If FuncGetAmountFix < 0 Then
                FuncGetAmountFix = 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the amount by position from PRT_IncomePosition for TmpPositionid instead of a
    ''' per-person PRT_AmountFix row, and applies no day-based proration.
    ''' </summary>
    Function FuncGetAmountFixNProrateObnedor(ByVal TmpIncomeAuto As String) As Double
        Dim drChangeSalary As DataRow
        Dim AmountFull, AmountProrate As Double
        Dim ex As Exception
        Try
            dsAmountFix.Tables("AmountFix").Clear()
        Catch ex
        End Try
        If CkPeriodSP = 0 Then
            sqlStr = "select * from PRT_IncomePosition " & _
                    " where  IncomeAuto='" & Replace(TmpIncomeAuto, "'", "''") & "'" & _
                    "  and PositionID='" & TmpPositionid & "' "

        Else
            sqlStr = "select * from PRT_IncomePosition " & _
                  " where  IncomeAuto='" & Replace(dr("IncomeAuto") & "", "'", "''") & "'" & _
                  "  and PositionID='" & TmpPositionid & "' "

        End If
        daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFix")
        ' When CkPeriodSP is non-zero, returns the Amount column of the first position row, or 0
        ' when none match.
        If CkPeriodSP <> 0 Then
            If dsAmountFix.Tables("AmountFix").Rows.Count > 0 Then
                FuncGetAmountFixNProrateObnedor = dsAmountFix.Tables("AmountFix").Rows(0)("Amount")
            End If
        Else
            ' The change window here is V_PeriodDateStartWork to V_PeriodDateEndWork, not the
            ' P-suffixed dates that FuncGetAmountFix uses.
            sqlStr = " SELECT * FROM PRT_HistoryAllwance" & _
                        " Where IncomeAuto = '" & Replace(TmpIncomeAuto, "'", "''") & "'" & _
                        " and personid = " & C_Salary.V_PersonID & _
                        " and SDDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartWork) & "'" & _
                        " and SDDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndWork) & "' "
            Dim ex1 As Exception

            Try
                dsChangeAllw.Tables("ChangeAllw").Clear()
            Catch ex1
            End Try
            daChangeAllw.GetDataset(dsChangeAllw, sqlStr, "ChangeAllw")
            If dsChangeAllw.Tables("ChangeAllw").Rows.Count > 0 Then

                If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And ModulClass.CkEndDateNoPay = False Then
                    AmountFull = GetAmountFixChange() ' จำนวนเงินเต็ม
                End If
                drChangeSalary = dsChangeAllw.Tables("ChangeAllw").Rows(0)

                If IsDBNull(drChangeSalary("EDDate")) = True Then
                Else
                End If
                ' AmountProrate is fixed at 0, so with a change the result is the amount from
                ' GetAmountFixChange, capped at the new AmountAllw. It is 0 when that call was
                ' skipped.
                AmountProrate = 0
                FuncGetAmountFixNProrateObnedor = AmountFull + AmountProrate
                If FuncGetAmountFixNProrateObnedor > drChangeSalary("AmountAllw") Then
                    FuncGetAmountFixNProrateObnedor = drChangeSalary("AmountAllw")
                End If
            Else
                If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And ModulClass.CkEndDateNoPay = False Then
                    AmountFull = GetAmountFixNoChange() ' จำนวนเงินเต็ม
                    FuncGetAmountFixNProrateObnedor = AmountFull
                End If
            End If


            ' Negative results are floored at 0, as in FuncGetAmountFix.
            If FuncGetAmountFixNProrateObnedor < 0 Then
                FuncGetAmountFixNProrateObnedor = 0
            End If
        End If

    End Function


End Class
