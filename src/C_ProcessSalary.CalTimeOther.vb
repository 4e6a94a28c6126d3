' Adds ten per-code amounts from the rows of the TS table into the running totals held on
' C_Salary, one pass per IncomeAuto code from A8 to A17, each pass reading its own TS column.
' Within a pass, each row's amount is added to a running total and Check_TempN is called with that
' total. Cal_Cal turns the row's own amount into OT figures, and for rows whose StatusType is N it
' also produces AB, LA, LE and ER figures. When ChkCust is zalnorex, a saving is built up from the
' Add table's rate. After each pass, the pass total feeds the SSF, PF and tax totals through the
' Add row and the dvPersonTaxCom view that the rest of the class shares. Text comparison makes the
' string tests here case-insensitive, such as those on StatusType and ChkCust.
Option Compare Text
Partial Public Class C_ProcessSalary
    Function Cal_TimeOther()
        ' ChkShift1 is set to 0 at the start of each of the ten passes.
        Dim ChkShift As Double, ChkShift1 As Double
        ' TempType is set only inside a pass that runs. A pass skipped because Ck_TypeProgram_Eco
        ' is 3 leaves it at the code from an earlier pass, and the shared tail after the If chain
        ' then uses that older code.
        Dim TempType As String
        ' drAdd holds the Add rows whose IncomeAuto matches the current code. Only the first row
        ' is read, so the Add table must hold a match for every code used. Reading drAdd(0) from
        ' an empty result raises an exception.
        Dim drAdd() As DataRow
        Dim N As Integer, I As Integer
        ' Each pass pairs one code with one TS column: 1 is A8 with ShiftN, 2 is A9 with ShiftOT,
        ' 3 is A10 with ShiftOVOT, 4 is A11 with FoodN, 5 is A12 with FoodOT, 6 is A13 with
        ' FoodOVOT, 7 is A14 with Special1, 8 is A15 with Special2, 9 is A16 with Special3, and 10
        ' is A17 with Special4. Passes 3, 6, 7, 9 and 10 run only when Ck_TypeProgram_Eco is not
        ' 3.
        For N = 1 To 10
            ChkShift1 = 0
            If N = 1 Then
                TempType = "A8"
                ' The running total starts again at 0 in each pass, so the tail figures for each
                ' code come only from that code's own column.
                ChkShift = 0
                ' With no TS rows at all, the pass still calls Check_TempN once with a total of 0.
                ' The saving and the tail then use whatever ChkShift holds after that call.
                If dsTS.Tables("TS").Rows.Count = 0 Then
                    Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                    ' Option Compare Text makes this test match zalnorex in any letter case.
                    If ChkCust = "zalnorex" Then
                        ' The filter puts TempType between single quotes. The fixed codes A8 to
                        ' A17 contain no quote, so the filter text stays well formed.
                        drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                        ' A null Per5 takes the Else branch, which leaves V_SavingPaySum as it
                        ' was. Only a Per5 equal to True adds to the saving.
                        If Not IsDBNull(drAdd(0).Item("Per5")) Then
                            If drAdd(0).Item("Per5") = True Then
                                ' Nothing has been counted yet in this pass, so the whole of
                                ' ChkShift is multiplied by incomeTypenum. If ChkShift is still 0
                                ' after Check_TempN, this adds 0.
                                C_Salary.V_SavingPaySum += ChkShift * drAdd(0).Item("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                Else
                    ' Every row adds to the running total, whatever its StatusType. StatusType
                    ' only decides which C_Salary figures receive the row's own amount.
                    For I = 0 To dsTS.Tables("TS").Rows.Count - 1
                        ' Adding an empty string turns a null cell into text, which Val reads as
                        ' 0. Val also reads only the leading number of a text, so "2.5h" gives 2.5
                        ' and "x" gives 0.
                        ChkShift += Val(dsTS.Tables("TS").Rows(I).Item("ShiftN") & "")
                        ' Check_TempN is called after the row has been added, so it sees the total
                        ' so far, this row included. With rows of 2 and then 3, it is called with
                        ' 2 and then with 5.
                        Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                        ' Rows whose StatusType is N, in either letter case, feed the main OT, AB,
                        ' LA, LE and ER totals. Rows with any other status feed only A_SumOTCP and
                        ' V_ShiftNP.
                        If dsTS.Tables("TS").Rows(I).Item("StatusType") = "N" Then
                            ' Cal_Cal receives the row's own amount, not the running total, so the
                            ' OT result is built up row by row.
                            C_Salary.A_SumOTC += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftN") & ""))

                            ' V_ShiftN is assigned, not added to, so after the loop it holds the
                            ' amount of the last N row. With N rows of 2 and then 3 it ends at 3,
                            ' while the running total is 5.
                            C_Salary.V_ShiftN = Val(dsTS.Tables("TS").Rows(I).Item("ShiftN") & "")
                            ' AB, LA, LE and ER are worked out only for N rows. Each uses the same
                            ' row amount and differs only in the first argument passed to Cal_Cal.
                            C_Salary.A_SumAB += Cal_Cal("AB", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftN") & ""))
                            C_Salary.A_SumLA += Cal_Cal("LA", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftN") & ""))
                            C_Salary.A_SumLE += Cal_Cal("LE", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftN") & ""))
                            C_Salary.A_SumER += Cal_Cal("ER", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftN") & ""))
                            If ChkCust = "zalnorex" Then
                                ' The Add lookup is repeated for every row, even though TempType
                                ' does not change within a pass. Each repeat gives the same match.
                                drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                ' ChkShift1 holds the part of the running total already counted
                                ' in the saving. It is reset to 0 at the start of each pass.
                                If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                    If drAdd(0).Item("Per5") = True Then
                                        ' This adds the part of the running total not yet counted,
                                        ' times incomeTypenum. With a rate of 10 and N rows of 2 and
                                        ' 3, it adds 20 and then 30, 50 in all.
                                        C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                        ' Storing the total here is what stops a later row in this
                                        ' pass from adding the same units to the saving again.
                                        ChkShift1 = ChkShift
                                    End If
                                Else
                                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                End If
                            End If
                        Else
                            ' A non-N row adds its OT figure to A_SumOTCP rather than A_SumOTC, so
                            ' the two kinds of row stay in separate totals.
                            C_Salary.A_SumOTCP += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftN") & ""))
                            ' Like V_ShiftN, this value is overwritten by each row and ends with
                            ' the amount of the last non-N row.
                            C_Salary.V_ShiftNP = Val(dsTS.Tables("TS").Rows(I).Item("ShiftN") & "")
                            If ChkCust = "zalnorex" Then
                                drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                    ' A non-N row adds to the saving only when the running total
                                    ' has moved since the last counted row. With N 2 then other 0,
                                    ' ChkShift stays 2, which equals ChkShift1, so nothing is
                                    ' added. With N 2 then other 1, ChkShift is 3 and 1 times
                                    ' incomeTypenum is added. A later non-N row of 0 adds nothing,
                                    ' because ChkShift1 is updated in this branch too.
                                    If drAdd(0).Item("Per5") = True And ChkShift1 <> ChkShift Then
                                        C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                        ChkShift1 = ChkShift
                                    End If
                                Else
                                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                End If
                            End If
                        End If
                    Next
                End If
            ElseIf N = 2 Then
                ' Pass 2 repeats pass 1 for code A9 with the ShiftOT column, and writes V_ShiftOT
                ' and V_ShiftOTP instead of the ShiftN fields.
                TempType = "A9"
                ChkShift = 0
                If dsTS.Tables("TS").Rows.Count = 0 Then
                    Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                    If ChkCust = "zalnorex" Then
                        drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                        If Not IsDBNull(drAdd(0).Item("Per5")) Then
                            If drAdd(0).Item("Per5") = True Then
                                C_Salary.V_SavingPaySum += ChkShift * drAdd(0).Item("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                Else
                    For I = 0 To dsTS.Tables("TS").Rows.Count - 1
                        ' ChkShift1 was set to 0 at the top of this pass, so the saving here
                        ' counts only ShiftOT amounts and nothing carried over from pass 1.
                        ChkShift += Val(dsTS.Tables("TS").Rows(I).Item("ShiftOT") & "")
                        ' As in pass 1, Check_TempN sees the ShiftOT total so far, including this
                        ' row.
                        Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                        If dsTS.Tables("TS").Rows(I).Item("StatusType") = "N" Then
                            C_Salary.A_SumOTC += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOT") & ""))
                            ' V_ShiftOT ends with the ShiftOT amount of the last N row, not with a
                            ' sum.
                            C_Salary.V_ShiftOT = Val(dsTS.Tables("TS").Rows(I).Item("ShiftOT") & "")
                            C_Salary.A_SumAB += Cal_Cal("AB", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOT") & ""))
                            C_Salary.A_SumLA += Cal_Cal("LA", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOT") & ""))
                            C_Salary.A_SumLE += Cal_Cal("LE", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOT") & ""))
                            C_Salary.A_SumER += Cal_Cal("ER", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOT") & ""))
                            If ChkCust = "zalnorex" Then
                                drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                    If drAdd(0).Item("Per5") = True Then
                                        ' With a rate of 10 and N rows of 1.5 and then 0.5, this
                                        ' adds 15 and then 5. That is (1.5 - 0) times 10, followed
                                        ' by (2 - 1.5) times 10.
                                        C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                        ChkShift1 = ChkShift
                                    End If
                                Else
                                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                End If
                            End If
                        Else
                            C_Salary.A_SumOTCP += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOT") & ""))
                            ' V_ShiftOTP is overwritten by each non-N row, so it keeps the last
                            ' such row's ShiftOT amount.
                            C_Salary.V_ShiftOTP = Val(dsTS.Tables("TS").Rows(I).Item("ShiftOT") & "")
                            If ChkCust = "zalnorex" Then
                                drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                    ' The difference here also covers units from earlier N rows
                                    ' that were not yet counted. That can happen when Per5 changes
                                    ' between rows, but with the same Per5 on every lookup the N
                                    ' branch has already counted them.
                                    If drAdd(0).Item("Per5") = True And ChkShift1 <> ChkShift Then
                                        C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                        ChkShift1 = ChkShift
                                    End If
                                Else
                                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                End If
                            End If
                        End If
                    Next
                End If
            ElseIf N = 3 Then
                ' When Ck_TypeProgram_Eco is 3, this pass only sets ChkShift to 0. TempType keeps
                ' the value left by pass 2, which is A9 as set there, so the tail runs again for
                ' that code with a total of 0.
                If Ck_TypeProgram_Eco <> 3 Then
                    ' A10 pairs with the ShiftOVOT column. Rows feed V_ShiftOVOT or V_ShiftOVOTP
                    ' depending on StatusType.
                    TempType = "A10"
                    ChkShift = 0
                    If dsTS.Tables("TS").Rows.Count = 0 Then
                        Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                        If ChkCust = "zalnorex" Then
                            drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                            If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                If drAdd(0).Item("Per5") = True Then
                                    C_Salary.V_SavingPaySum += ChkShift * drAdd(0).Item("incomeTypenum")
                                End If
                            Else
                                C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                            End If
                        End If
                    Else
                        For I = 0 To dsTS.Tables("TS").Rows.Count - 1
                            ' The total for this pass is built only from ShiftOVOT, starting at 0.
                            ChkShift += Val(dsTS.Tables("TS").Rows(I).Item("ShiftOVOT") & "")
                            Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                            If dsTS.Tables("TS").Rows(I).Item("StatusType") = "N" Then
                                C_Salary.A_SumOTC += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOVOT") & ""))
                                ' V_ShiftOVOT keeps the ShiftOVOT amount of the last N row.
                                C_Salary.V_ShiftOVOT = Val(dsTS.Tables("TS").Rows(I).Item("ShiftOVOT") & "")
                                C_Salary.A_SumAB += Cal_Cal("AB", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOVOT") & ""))
                                C_Salary.A_SumLA += Cal_Cal("LA", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOVOT") & ""))
                                C_Salary.A_SumLE += Cal_Cal("LE", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOVOT") & ""))
                                C_Salary.A_SumER += Cal_Cal("ER", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOVOT") & ""))
                                If ChkCust = "zalnorex" Then
                                    drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                    If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                        If drAdd(0).Item("Per5") = True Then
                                            ' This follows the same accrual as pass 1. Only the
                                            ' part of the ShiftOVOT total added since the last
                                            ' counted row is multiplied by the rate.
                                            C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                            ChkShift1 = ChkShift
                                        End If
                                    Else
                                        C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                    End If
                                End If
                            Else
                                C_Salary.A_SumOTCP += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("ShiftOVOT") & ""))
                                ' V_ShiftOVOTP keeps the ShiftOVOT amount of the last non-N row.
                                C_Salary.V_ShiftOVOTP = Val(dsTS.Tables("TS").Rows(I).Item("ShiftOVOT") & "")
                                If ChkCust = "zalnorex" Then
                                    drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                    If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                        If drAdd(0).Item("Per5") = True And ChkShift1 <> ChkShift Then
                                            C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                            ChkShift1 = ChkShift
                                        End If
                                    Else
                                        C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                    End If
                                End If
                            End If
                        Next
                    End If
                Else
                    ' Setting ChkShift to 0 stops pass 2's A9 total from reaching the tail again.
                    ' The tail then adds 0 to A_SumTax, A_SumTaxCom and A_SumTaxSalary, while what
                    ' the SSF, PF and Cal_SumAllow calls return for 0 depends on those methods.
                    ChkShift = 0
                End If
            ElseIf N = 4 Then
                ' Pass 4 runs whatever Ck_TypeProgram_Eco holds. It handles code A11 with the
                ' FoodN column and writes V_FoodN and V_FoodNP.
                TempType = "A11"
                ChkShift = 0
                If dsTS.Tables("TS").Rows.Count = 0 Then
                    Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                    If ChkCust = "zalnorex" Then
                        drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                        If Not IsDBNull(drAdd(0).Item("Per5")) Then
                            If drAdd(0).Item("Per5") = True Then
                                C_Salary.V_SavingPaySum += ChkShift * drAdd(0).Item("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                Else
                    For I = 0 To dsTS.Tables("TS").Rows.Count - 1
                        ' FoodN amounts build up the running total for A11 from 0, one row after
                        ' another.
                        ChkShift += Val(dsTS.Tables("TS").Rows(I).Item("FoodN") & "")
                        Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                        If dsTS.Tables("TS").Rows(I).Item("StatusType") = "N" Then
                            C_Salary.A_SumOTC += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodN") & ""))
                            ' V_FoodN is overwritten by each N row and ends with the last one's
                            ' FoodN amount.
                            C_Salary.V_FoodN = Val(dsTS.Tables("TS").Rows(I).Item("FoodN") & "")
                            C_Salary.A_SumAB += Cal_Cal("AB", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodN") & ""))
                            C_Salary.A_SumLA += Cal_Cal("LA", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodN") & ""))
                            C_Salary.A_SumLE += Cal_Cal("LE", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodN") & ""))
                            C_Salary.A_SumER += Cal_Cal("ER", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodN") & ""))
                            If ChkCust = "zalnorex" Then
                                drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                    If drAdd(0).Item("Per5") = True Then
                                        ' With a rate of 5 and N rows of 1, 1 and 2, this adds 5,
                                        ' then 5, then 10, so the saving grows by 20 in all, which
                                        ' is 4 times 5.
                                        C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                        ChkShift1 = ChkShift
                                    End If
                                Else
                                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                End If
                            End If
                        Else
                            C_Salary.A_SumOTCP += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodN") & ""))
                            ' V_FoodNP keeps the FoodN amount of the last non-N row.
                            C_Salary.V_FoodNP = Val(dsTS.Tables("TS").Rows(I).Item("FoodN") & "")
                            If ChkCust = "zalnorex" Then
                                drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                    If drAdd(0).Item("Per5") = True And ChkShift1 <> ChkShift Then
                                        C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                        ChkShift1 = ChkShift
                                    End If
                                Else
                                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                End If
                            End If
                        End If
                    Next
                End If
            ElseIf N = 5 Then
                ' Pass 5 also runs unconditionally, for code A12 with the FoodOT column. Its
                ' TempType is the code a skipped pass 6 or 7 leaves in place.
                TempType = "A12"
                ChkShift = 0
                If dsTS.Tables("TS").Rows.Count = 0 Then
                    Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                    If ChkCust = "zalnorex" Then
                        drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                        If Not IsDBNull(drAdd(0).Item("Per5")) Then
                            If drAdd(0).Item("Per5") = True Then
                                C_Salary.V_SavingPaySum += ChkShift * drAdd(0).Item("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                Else
                    For I = 0 To dsTS.Tables("TS").Rows.Count - 1
                        ' FoodOT amounts make up the running total for A12.
                        ChkShift += Val(dsTS.Tables("TS").Rows(I).Item("FoodOT") & "")
                        Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                        If dsTS.Tables("TS").Rows(I).Item("StatusType") = "N" Then
                            C_Salary.A_SumOTC += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOT") & ""))
                            ' V_FoodOT ends with the FoodOT amount of the last N row.
                            C_Salary.V_FoodOT = Val(dsTS.Tables("TS").Rows(I).Item("FoodOT") & "")
                            C_Salary.A_SumAB += Cal_Cal("AB", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOT") & ""))
                            C_Salary.A_SumLA += Cal_Cal("LA", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOT") & ""))
                            C_Salary.A_SumLE += Cal_Cal("LE", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOT") & ""))
                            C_Salary.A_SumER += Cal_Cal("ER", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOT") & ""))
                            If ChkCust = "zalnorex" Then
                                drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                    If drAdd(0).Item("Per5") = True Then
                                        C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                        ChkShift1 = ChkShift
                                    End If
                                Else
                                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                End If
                            End If
                        Else
                            C_Salary.A_SumOTCP += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOT") & ""))
                            ' V_FoodOTP ends with the FoodOT amount of the last non-N row.
                            C_Salary.V_FoodOTP = Val(dsTS.Tables("TS").Rows(I).Item("FoodOT") & "")
                            If ChkCust = "zalnorex" Then
                                drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                    If drAdd(0).Item("Per5") = True And ChkShift1 <> ChkShift Then
                                        C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                        ChkShift1 = ChkShift
                                    End If
                                Else
                                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                End If
                            End If
                        End If
                    Next
                End If
            ElseIf N = 6 Then
                ' When Ck_TypeProgram_Eco is 3, pass 6 is skipped. TempType then still holds the
                ' A12 set in pass 5, so the tail runs for A12 again with a total of 0.
                If Ck_TypeProgram_Eco <> 3 Then
                    TempType = "A13"
                    ChkShift = 0
                    If dsTS.Tables("TS").Rows.Count = 0 Then
                        Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                        If ChkCust = "zalnorex" Then
                            drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                            If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                If drAdd(0).Item("Per5") = True Then
                                    C_Salary.V_SavingPaySum += ChkShift * drAdd(0).Item("incomeTypenum")
                                End If
                            Else
                                C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                            End If
                        End If
                    Else
                        For I = 0 To dsTS.Tables("TS").Rows.Count - 1
                            ' FoodOVOT amounts make up the running total for A13.
                            ChkShift += Val(dsTS.Tables("TS").Rows(I).Item("FoodOVOT") & "")
                            Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                            If dsTS.Tables("TS").Rows(I).Item("StatusType") = "N" Then
                                C_Salary.A_SumOTC += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOVOT") & ""))
                                ' V_FoodOVOT is set from each N row in turn and keeps the last
                                ' one's value.
                                C_Salary.V_FoodOVOT = Val(dsTS.Tables("TS").Rows(I).Item("FoodOVOT") & "")
                                C_Salary.A_SumAB += Cal_Cal("AB", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOVOT") & ""))
                                C_Salary.A_SumLA += Cal_Cal("LA", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOVOT") & ""))
                                C_Salary.A_SumLE += Cal_Cal("LE", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOVOT") & ""))
                                C_Salary.A_SumER += Cal_Cal("ER", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOVOT") & ""))
                                If ChkCust = "zalnorex" Then
                                    drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                    If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                        If drAdd(0).Item("Per5") = True Then
                                            C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                            ChkShift1 = ChkShift
                                        End If
                                    Else
                                        C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                    End If
                                End If
                            Else
                                C_Salary.A_SumOTCP += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("FoodOVOT") & ""))
                                ' V_FoodOVOTP is set from each non-N row in turn and keeps the
                                ' last one's value.
                                C_Salary.V_FoodOVOTP = Val(dsTS.Tables("TS").Rows(I).Item("FoodOVOT") & "")
                                If ChkCust = "zalnorex" Then
                                    drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                    If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                        If drAdd(0).Item("Per5") = True And ChkShift1 <> ChkShift Then
                                            C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                            ChkShift1 = ChkShift
                                        End If
                                    Else
                                        C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                    End If
                                End If
                            End If
                        Next
                    End If
                Else
                    ChkShift = 0
                End If
            ElseIf N = 7 Then
                ' Pass 7 uses the same Ck_TypeProgram_Eco test as pass 6. If the value stays 3
                ' across both passes, both are skipped, TempType is still A12, and the tail runs a
                ' third time for A12 with a total of 0.
                If Ck_TypeProgram_Eco <> 3 Then
                    TempType = "A14"
                    ChkShift = 0
                    If dsTS.Tables("TS").Rows.Count = 0 Then
                        Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                        If ChkCust = "zalnorex" Then
                            drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                            If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                If drAdd(0).Item("Per5") = True Then
                                    C_Salary.V_SavingPaySum += ChkShift * drAdd(0).Item("incomeTypenum")
                                End If
                            Else
                                C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                            End If
                        End If
                    Else
                        For I = 0 To dsTS.Tables("TS").Rows.Count - 1
                            ' Special1 amounts make up the running total for A14.
                            ChkShift += Val(dsTS.Tables("TS").Rows(I).Item("Special1") & "")
                            Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                            If dsTS.Tables("TS").Rows(I).Item("StatusType") = "N" Then
                                C_Salary.A_SumOTC += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special1") & ""))
                                ' This Special1 is a C_Salary member, distinct from the TS column
                                ' of the same name. It ends with the Special1 amount of the last N
                                ' row.
                                C_Salary.Special1 = Val(dsTS.Tables("TS").Rows(I).Item("Special1") & "")
                                C_Salary.A_SumAB += Cal_Cal("AB", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special1") & ""))
                                C_Salary.A_SumLA += Cal_Cal("LA", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special1") & ""))
                                C_Salary.A_SumLE += Cal_Cal("LE", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special1") & ""))
                                C_Salary.A_SumER += Cal_Cal("ER", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special1") & ""))
                                If ChkCust = "zalnorex" Then
                                    drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                    If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                        If drAdd(0).Item("Per5") = True Then
                                            C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                            ChkShift1 = ChkShift
                                        End If
                                    Else
                                        C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                    End If
                                End If
                            Else
                                C_Salary.A_SumOTCP += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special1") & ""))
                                ' Special1P keeps the Special1 amount of the last non-N row.
                                C_Salary.Special1P = Val(dsTS.Tables("TS").Rows(I).Item("Special1") & "")
                                If ChkCust = "zalnorex" Then
                                    drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                    If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                        If drAdd(0).Item("Per5") = True And ChkShift1 <> ChkShift Then
                                            C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                            ChkShift1 = ChkShift
                                        End If
                                    Else
                                        C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                    End If
                                End If
                            End If
                        Next
                    End If
                Else
                    ChkShift = 0
                End If
            ElseIf N = 8 Then
                ' Pass 8 always runs, for code A15 with the Special2 column. Its TempType is what
                ' a skipped pass 9 or 10 leaves in place.
                TempType = "A15"
                ChkShift = 0
                If dsTS.Tables("TS").Rows.Count = 0 Then
                    Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                    If ChkCust = "zalnorex" Then
                        drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                        If Not IsDBNull(drAdd(0).Item("Per5")) Then
                            If drAdd(0).Item("Per5") = True Then
                                C_Salary.V_SavingPaySum += ChkShift * drAdd(0).Item("incomeTypenum")
                            End If
                        Else
                            C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                        End If
                    End If
                Else
                    For I = 0 To dsTS.Tables("TS").Rows.Count - 1
                        ' Special2 amounts make up the running total for A15.
                        ChkShift += Val(dsTS.Tables("TS").Rows(I).Item("Special2") & "")
                        Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                        If dsTS.Tables("TS").Rows(I).Item("StatusType") = "N" Then
                            C_Salary.A_SumOTC += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special2") & ""))
                            ' C_Salary.Special2 ends with the Special2 amount of the last N row,
                            ' and Special2P with that of the last non-N row.
                            C_Salary.Special2 = Val(dsTS.Tables("TS").Rows(I).Item("Special2") & "")
                            C_Salary.A_SumAB += Cal_Cal("AB", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special2") & ""))
                            C_Salary.A_SumLA += Cal_Cal("LA", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special2") & ""))
                            C_Salary.A_SumLE += Cal_Cal("LE", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special2") & ""))
                            C_Salary.A_SumER += Cal_Cal("ER", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special2") & ""))
                            If ChkCust = "zalnorex" Then
                                drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                    If drAdd(0).Item("Per5") = True Then
                                        ' The Special2 saving uses the same difference rule as the
                                        ' other passes, so each unit of the pass total is
                                        ' multiplied by the rate at most once.
                                        C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                        ChkShift1 = ChkShift
                                    End If
                                Else
                                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                End If
                            End If
                        Else
                            C_Salary.A_SumOTCP += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special2") & ""))
                            C_Salary.Special2P = Val(dsTS.Tables("TS").Rows(I).Item("Special2") & "")
                            If ChkCust = "zalnorex" Then
                                drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                    If drAdd(0).Item("Per5") = True And ChkShift1 <> ChkShift Then
                                        C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                        ChkShift1 = ChkShift
                                    End If
                                Else
                                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                End If
                            End If
                        End If
                    Next
                End If
            ElseIf N = 9 Then
                ' When Ck_TypeProgram_Eco is 3, pass 9 is skipped and TempType keeps the A15 set
                ' in pass 8.
                If Ck_TypeProgram_Eco <> 3 Then
                    TempType = "A16"
                    ChkShift = 0
                    If dsTS.Tables("TS").Rows.Count = 0 Then
                        Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                        If ChkCust = "zalnorex" Then
                            drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                            If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                If drAdd(0).Item("Per5") = True Then
                                    C_Salary.V_SavingPaySum += ChkShift * drAdd(0).Item("incomeTypenum")
                                End If
                            Else
                                C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                            End If
                        End If
                    Else
                        For I = 0 To dsTS.Tables("TS").Rows.Count - 1
                            ' Special3 amounts make up the running total for A16.
                            ChkShift += Val(dsTS.Tables("TS").Rows(I).Item("Special3") & "")
                            Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                            If dsTS.Tables("TS").Rows(I).Item("StatusType") = "N" Then
                                C_Salary.A_SumOTC += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special3") & ""))
                                ' Special3 ends with the last N row's amount, and Special3P with
                                ' the last non-N row's amount.
                                C_Salary.Special3 = Val(dsTS.Tables("TS").Rows(I).Item("Special3") & "")
                                C_Salary.A_SumAB += Cal_Cal("AB", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special3") & ""))
                                C_Salary.A_SumLA += Cal_Cal("LA", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special3") & ""))
                                C_Salary.A_SumLE += Cal_Cal("LE", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special3") & ""))
                                C_Salary.A_SumER += Cal_Cal("ER", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special3") & ""))
                                If ChkCust = "zalnorex" Then
                                    drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                    If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                        If drAdd(0).Item("Per5") = True Then
                                            C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                            ChkShift1 = ChkShift
                                        End If
                                    Else
                                        C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                    End If
                                End If
                            Else
                                C_Salary.A_SumOTCP += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special3") & ""))
                                C_Salary.Special3P = Val(dsTS.Tables("TS").Rows(I).Item("Special3") & "")
                                If ChkCust = "zalnorex" Then
                                    drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                    If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                        If drAdd(0).Item("Per5") = True And ChkShift1 <> ChkShift Then
                                            C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                            ChkShift1 = ChkShift
                                        End If
                                    Else
                                        C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                    End If
                                End If
                            End If
                        Next
                    End If
                Else
                    ChkShift = 0
                End If
            ElseIf N = 10 Then
                ' Pass 10 shares the Ck_TypeProgram_Eco test. If it is skipped after pass 9 was
                ' skipped too, TempType is still A15 and the tail runs for A15 with a total of 0.
                If Ck_TypeProgram_Eco <> 3 Then
                    TempType = "A17"
                    ChkShift = 0
                    If dsTS.Tables("TS").Rows.Count = 0 Then
                        Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                        If ChkCust = "zalnorex" Then
                            drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                            If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                If drAdd(0).Item("Per5") = True Then
                                    C_Salary.V_SavingPaySum += ChkShift * drAdd(0).Item("incomeTypenum")
                                End If
                            Else
                                C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                            End If
                        End If
                    Else
                        For I = 0 To dsTS.Tables("TS").Rows.Count - 1
                            ' Special4 amounts make up the running total for A17, the last code
                            ' handled.
                            ChkShift += Val(dsTS.Tables("TS").Rows(I).Item("Special4") & "")
                            Check_TempN(TempType, ChkShift, ChkShift, ChkEdit)
                            If dsTS.Tables("TS").Rows(I).Item("StatusType") = "N" Then
                                C_Salary.A_SumOTC += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special4") & ""))
                                ' Special4 ends with the last N row's amount, and Special4P with
                                ' the last non-N row's amount.
                                C_Salary.Special4 = Val(dsTS.Tables("TS").Rows(I).Item("Special4") & "")
                                C_Salary.A_SumAB += Cal_Cal("AB", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special4") & ""))
                                C_Salary.A_SumLA += Cal_Cal("LA", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special4") & ""))
                                C_Salary.A_SumLE += Cal_Cal("LE", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special4") & ""))
                                C_Salary.A_SumER += Cal_Cal("ER", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special4") & ""))
                                If ChkCust = "zalnorex" Then
                                    drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                    If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                        If drAdd(0).Item("Per5") = True Then
                                            C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                            ChkShift1 = ChkShift
                                        End If
                                    Else
                                        C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                    End If
                                End If
                            Else
                                C_Salary.A_SumOTCP += Cal_Cal("OT", TempType, Val(dsTS.Tables("TS").Rows(I).Item("Special4") & ""))
                                C_Salary.Special4P = Val(dsTS.Tables("TS").Rows(I).Item("Special4") & "")
                                If ChkCust = "zalnorex" Then
                                    drAdd = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
                                    If Not IsDBNull(drAdd(0).Item("Per5")) Then
                                        If drAdd(0).Item("Per5") = True And ChkShift1 <> ChkShift Then
                                            C_Salary.V_SavingPaySum += (ChkShift - ChkShift1) * drAdd(0).Item("incomeTypenum")
                                            ChkShift1 = ChkShift
                                        End If
                                    Else
                                        C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
                                    End If
                                End If
                            End If
                        Next
                    End If
                Else
                    ' This zero is what the tail sees for a skipped pass 10, whatever total pass 9
                    ' or 8 left behind.
                    ChkShift = 0
                End If
            End If
            ' The tail runs after every pass, skipped ones included, and works on the pass total
            ' rather than on single rows. With ShiftN rows of 2 and 3, and ChkShift ending at 5,
            ' each call here gets 5.
            C_Salary.A_SumSSFC += Cal_Cal("SSF", TempType, ChkShift)
            C_Salary.A_SumPFC += Cal_Cal("PF", TempType, ChkShift)
            ' The Sp totals get the same Cal_Cal calls as the two lines above, so the SSF and PF
            ' figures are added a second time, into separately named totals.
            C_Salary.A_SumSSFCSp += Cal_Cal("SSF", TempType, ChkShift)
            C_Salary.A_SumPFCSp += Cal_Cal("PF", TempType, ChkShift)
            ' drr is a field shared with the rest of the class, so after the loop it still holds
            ' the Add rows for the last code used. The Add table needs a row for that code,
            ' because drr(0) is read straight away.
            drr = dsAdd.Tables("Add").Select("IncomeAuto='" & TempType & "'")
            ' Only codes whose IncomeTax is True add to the tax totals. IncomeFix then chooses
            ' between a Cal_SumAllow result and the raw pass total.
            If drr(0).Item("IncomeTax") = True Then
                If drr(0).Item("IncomeFix") = True Then
                    ' Cal_SumAllow receives the IncomeAuto of the matched Add row, the pass total,
                    ' and "N". Its result goes to A_SumTotalTax rather than A_SumTax.
                    C_Salary.A_SumTotalTax += Cal_SumAllow(drr(0).Item("IncomeAuto"), ChkShift, "N")
                    ' RowFilter stays set on the shared view after each pass, so when the function
                    ' returns, dvPersonTaxCom is still filtered to the last code that reached this
                    ' point.
                    dvPersonTaxCom.RowFilter = "IncomeAuto= '" & TempType & "' "
                    If dvPersonTaxCom.Count <> 0 Then
                        ' Cal_SumAllow is called a second time with the same arguments, so a code
                        ' listed in dvPersonTaxCom adds that same figure to A_SumTotalTaxCom.
                        C_Salary.A_SumTotalTaxCom += Cal_SumAllow(drr(0).Item("IncomeAuto"), ChkShift, "N")
                    End If
                Else
                    ' When IncomeFix is False, the raw total counts. A pass total of 5 adds 5 to
                    ' A_SumTax, and another 5 to A_SumTaxCom if dvPersonTaxCom lists the code.
                    C_Salary.A_SumTax += ChkShift
                    dvPersonTaxCom.RowFilter = "IncomeAuto= '" & TempType & "' "
                    If dvPersonTaxCom.Count <> 0 Then
                        C_Salary.A_SumTaxCom += ChkShift
                    End If
                End If
            End If
            ' Every pass adds its total here whatever IncomeTax holds, so pass totals of 5 and 2
            ' raise A_SumTaxSalary by 7 over those two passes. A skipped pass adds 0.
            C_Salary.A_SumTaxSalary += ChkShift
        Next
        ' Every path ends here, so callers never get a value back from this function.
        Cal_TimeOther = Nothing
    End Function
End Class
