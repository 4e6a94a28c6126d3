' Works out, for one employee, how many days of a monthly pay period are paid at the base rate and
' how many at a changed rate. It also chooses the salary rates that overtime is paid at when a
' salary change falls in the overtime period. Both methods read and write shared fields on
' C_Salary and the class flags ChkChangeSalaryWork and ChkChangeSalaryOT. Both reload the same
' "ChangeSal" table from PNT_ChangeSalary, so each call replaces whatever the other left there.
' LoadPayrollSheet relies on the period dates, employee start and end dates, CkStartDate and
' CkEndDate being set beforehand, and it leaves its results in C_Salary fields.
Option Compare Text

Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Microsoft.Office.Interop.Excel
Imports ClosedXML.Excel
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class C_ProcessSalary

#Disable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0044 ' Add readonly modifier
    ''' <summary>
    ''' Does nothing unless the process type is "M". Otherwise it clears the day and cut counters,
    ''' sets DPM, finds the latest salary change, and fills V_TimeCut/V_DateWorkD for the base rate
    ''' and V_TimeCutP/V_DateWorkDP for the new rate.
    ''' </summary>
    Public Sub LoadPayrollSheet()

        If C_Salary.V_TypeProcessSalary = "M" Then
            ' For "soldato" the D and H day counters are not reset here, so they keep whatever
            ' values they held before this call.
            If ChkCust = "soldato" Then
                C_Salary.V_DateWorkM = 0
                C_Salary.V_DateWorkMP = 0
                C_Salary.V_DateHNormal = 0
                C_Salary.V_DateHNormalP = 0
                C_Salary.V_DateHoliday = 0
                C_Salary.V_DateHolidayP = 0
                C_Salary.V_TimeCut = 0
                C_Salary.V_TimeCutP = 0
                C_Salary.V_SalaryWorkP = 0
            Else
                C_Salary.V_DateWorkD = 0
                C_Salary.V_DateWorkDP = 0
                C_Salary.V_DateWorkH = 0
                C_Salary.V_DateWorkHP = 0
                C_Salary.V_DateWorkM = 0
                C_Salary.V_DateWorkMP = 0
                C_Salary.V_DateHNormal = 0
                C_Salary.V_DateHNormalP = 0
                C_Salary.V_DateHoliday = 0
                C_Salary.V_DateHolidayP = 0
                C_Salary.V_TimeCut = 0
                C_Salary.V_TimeCutP = 0
                C_Salary.V_SalaryWorkP = 0
            End If

            ' DPM is the inclusive day count of the period, so 1 to 31 January gives 31. DPMResing
            ' keeps that real count for the end-date branch after DPM may be replaced below.
            DPM = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_PeriodDateEndWork) + 1
            DPMResing = DPM
            ' With the 30-day rule the period length is fixed by the number of periods in the
            ' month: 30, 15, 10 or 8. Any other V_TotalPeriod value keeps the real count.
            If C_Salary.V_Chk30 = True Then
                Select Case C_Salary.V_TotalPeriod
                    Case 1
                        DPM = 30
                    Case 2
                        DPM = 15
                    Case 3
                        DPM = 10
                    Case 4
                        DPM = 8
                End Select
            End If

            ' Matches changes dated inside the P work period, or dated exactly on the current
            ' period start. Sorting by Salaryid descending puts the most recently entered change
            ' in row 0.
            sqlStr = "select * from PNT_ChangeSalary Where ( ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and ChangeDate <= '" & _
                        ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "' " _
             & " or (ChangeDate = '" & ConvertDate(C_Salary.V_PeriodDateStartWork) & "' ) ) and PersonID = " & C_Salary.V_PersonID & " order by Salaryid desc"
            ' Clearing first stops rows from an earlier employee or call mixing with this query's
            ' rows. The error is swallowed so the first call, before the table exists, still goes
            ' on.
            Try
                dsChangeSal.Tables("ChangeSal").Clear()
            Catch ex As Exception
            End Try
            daChangeSal.GetDataset(dsChangeSal, sqlStr, "ChangeSal")
            If dsChangeSal.Tables("ChangeSal").Rows.Count > 0 Then
                ChkChangeSalaryWork = True
                ' Only the newest change is used. V_SalaryDiff is its new salary minus the current
                ' V_Salary, so 18000 against 15000 gives 3000.
                C_Salary.V_SalaryWorkP = dsChangeSal.Tables("ChangeSal").Rows(0)("NewSalary")
                C_Salary.V_SalaryDiff = C_Salary.V_SalaryWorkP - C_Salary.V_Salary
            Else
                ChkChangeSalaryWork = False
                C_Salary.V_SalaryWorkP = 0
                C_Salary.V_SalaryDiff = 0
            End If

            ' Each branch needs an exact mix of the three flags.
            If CkStartDate = False And CkEndDate = False And ChkChangeSalaryWork = False Then
                ' No start, end or change inside the period, so every calendar day of the period
                ' counts, even when DPM was fixed at 30 by the 30-day rule.
                C_Salary.V_TimeCut = 0
                C_Salary.V_DateWorkD = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_PeriodDateEndWork) + 1
            ElseIf CkStartDate = True And CkEndDate = False And ChkChangeSalaryWork = False Then
                C_Salary.V_TimeCut = 0
                ' The cut is the days before the start date, with no +1 because the start day is
                ' worked. Example: period starting 1 January, start 10 January, DPM 31 gives a cut
                ' of 9 and 22 days.
                C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpStartDate)
                C_Salary.V_DateWorkD = DPM - C_Salary.V_TimeCut
                ' When real working days are off and a daily-paid employee would get 30 of 31
                ' days, one more day is taken off, so 30 becomes 29.
                If C_Salary.V_ChkRealWD = "N" Then
                    If DPM = 31 And C_Salary.V_DateWorkD = 30 Then
                        If C_Salary.V_SalaryPeriod = "D" Then
                            C_Salary.V_DateWorkD = C_Salary.V_DateWorkD - 1
                        End If
                    End If
                End If
            ElseIf CkStartDate = False And CkEndDate = True And ChkChangeSalaryWork = False Then
                C_Salary.V_TimeCut = 0
                ' Under the 30-day rule with a long real month, the days after the end date are
                ' cut without +1. Example: end 20 January, period end 31 January, DPM 30 gives a
                ' cut of 11 and 19 days.
                If DPMResing > 30 And C_Salary.V_Chk30 = True Then
                    C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork)
                ElseIf DPMResing = 28 And C_Salary.V_Chk30 = True Then
                    ' For a 28-day February under the 30-day rule, the cut gets +1 for daily pay
                    ' and +3 otherwise. Example: end 20 February, DPM 30 gives 8+3=11 and 19 days.
                    If C_Salary.V_SalaryPeriod = "D" Then
                        C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork) + 1
                    Else
                        C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork) + 3
                    End If
                ElseIf DPMResing > 15 And C_Salary.V_TotalPeriod = 2 And C_Salary.V_Chk30 = True Then
                    ' For the second half of a two-period month longer than 15 days, the days
                    ' after the end date are cut without +1.
                    C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork)
                Else
                    ' In every other case the cut is inclusive, so end 20 January in 1–31 January
                    ' gives 12 and 19 days.
                    C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork) + 1
                End If
                C_Salary.V_DateWorkD = DPM - C_Salary.V_TimeCut
                If DPM = 31 And (C_Salary.V_DateWorkD = 30 And C_Salary.V_TypeProcessSalary = "D") Then
                    If C_Salary.V_SalaryPeriod = "D" Then
                        C_Salary.V_DateWorkD = C_Salary.V_DateWorkD - 1
                    End If
                End If
                If C_Salary.V_ChkRealWD = "N" Then
                    If DPM = 31 And C_Salary.V_DateWorkD = 30 Then
                        If C_Salary.V_SalaryPeriod = "D" Then
                            C_Salary.V_DateWorkD = C_Salary.V_DateWorkD - 1
                        End If
                    End If
                End If
            ElseIf CkStartDate = True And CkEndDate = True And ChkChangeSalaryWork = False Then
                C_Salary.V_TimeCut = 0
                If C_Salary.V_Chk30 = True Then
                    ' The days before the start and the days after the end are added together.
                    ' Only the non-30-day rule adds 1 for the end day.
                    C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpStartDate) + DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork)
                Else
                    C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpStartDate) + DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork) + 1
                End If

                C_Salary.V_DateWorkD = DPM - C_Salary.V_TimeCut
            ElseIf CkStartDate = False And CkEndDate = False And ChkChangeSalaryWork = True Then
                C_Salary.V_TimeCut = 0
                C_Salary.V_TimeCutP = 0
                C_Salary.V_TimeCut = 0
                ' As in the leaver branches below, the base rate covers every day worked, here the
                ' whole period, and the difference the days from the change date; only DP is cut.
                C_Salary.V_TimeCut = 0
                ' TimeCutP is the days from period start to the change date. With DPM 30 and a
                ' change on the 11th it is 10, so DateWorkDP is 20 and DateWorkD stays 30.
                C_Salary.V_TimeCutP = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, CDate(dsChangeSal.Tables("ChangeSal").Rows(0)("ChangeDate")))
                If C_Salary.V_ChkRealWD = "N" Then
                    C_Salary.V_DateWorkD = DPM - C_Salary.V_TimeCut
                Else
                    ' With real working days on, both counts are taken from V_RealWD instead of
                    ' DPM.
                    C_Salary.V_DateWorkD = C_Salary.V_RealWD - C_Salary.V_TimeCut
                End If
                If C_Salary.V_ChkRealWD = "N" Then
                    C_Salary.V_DateWorkDP = DPM - C_Salary.V_TimeCutP
                Else
                    C_Salary.V_DateWorkDP = C_Salary.V_RealWD - C_Salary.V_TimeCutP
                End If
            ElseIf CkStartDate = True And CkEndDate = False And ChkChangeSalaryWork = True Then
                C_Salary.V_TimeCut = 0
                C_Salary.V_TimeCutP = 0
                ' The base-rate cut covers the days before the start, as in the start-only branch;
                ' the difference covers the change date to period end.
                C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpStartDate)
                ' Both cuts are measured from the period start, so DateWorkDP is never larger than
                ' DateWorkD when the change comes after the start date.
                C_Salary.V_TimeCutP = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, CDate(dsChangeSal.Tables("ChangeSal").Rows(0)("ChangeDate")))
                C_Salary.V_DateWorkD = DPM - C_Salary.V_TimeCut
                C_Salary.V_DateWorkDP = DPM - C_Salary.V_TimeCutP
            ElseIf CkStartDate = False And CkEndDate = True And ChkChangeSalaryWork = True Then
                C_Salary.V_TimeCut = 0
                C_Salary.V_TimeCutP = 0
                C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork) + 1
                ' The new-rate cut adds the days before the change to the inclusive days after the
                ' end date.
                C_Salary.V_TimeCutP = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, CDate(dsChangeSal.Tables("ChangeSal").Rows(0)("ChangeDate"))) + DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork) + 1
                C_Salary.V_DateWorkD = DPM - C_Salary.V_TimeCut
                C_Salary.V_DateWorkDP = DPM - C_Salary.V_TimeCutP
                If C_Salary.V_Chk30 = True Then
                    ' Under the 30-day rule both counts are recomputed straight from the dates,
                    ' without +1. Period start 1st and end 20th give 19; a change on the 11th
                    ' gives 9.
                    C_Salary.V_DateWorkD = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpEndDate)
                    C_Salary.V_DateWorkDP = DateDiff(DateInterval.Day, CDate(dsChangeSal.Tables("ChangeSal").Rows(0)("ChangeDate")), C_Salary.V_EmpEndDate)
                End If
            ElseIf CkStartDate = True And CkEndDate = True And ChkChangeSalaryWork = True Then
                C_Salary.V_TimeCut = 0
                C_Salary.V_TimeCutP = 0
                ' As in the start-and-end case, the base rate covers the start date up to the end
                ' date; as in the end-and-change case, the difference covers the change date up to
                ' the end date.
                C_Salary.V_TimeCut = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_EmpStartDate) + DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork) + 1
                C_Salary.V_TimeCutP = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, CDate(dsChangeSal.Tables("ChangeSal").Rows(0)("ChangeDate"))) + DateDiff(DateInterval.Day, C_Salary.V_EmpEndDate, C_Salary.V_PeriodDateEndWork) + 1
                C_Salary.V_DateWorkD = DPM - C_Salary.V_TimeCut
                C_Salary.V_DateWorkDP = DPM - C_Salary.V_TimeCutP
                If C_Salary.V_Chk30 = True Then
                    ' Counts from the start date to the end date, not from the period start, and
                    ' again without +1.
                    C_Salary.V_DateWorkD = DateDiff(DateInterval.Day, C_Salary.V_EmpStartDate, C_Salary.V_EmpEndDate)
                    C_Salary.V_DateWorkDP = DateDiff(DateInterval.Day, CDate(dsChangeSal.Tables("ChangeSal").Rows(0)("ChangeDate")), C_Salary.V_EmpEndDate)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Sets V_SalaryOT, the rate before any change, V_SalaryOTP, the rate after it, and
    ''' V_SalaryDiffOT for the overtime period. It reloads the same ChangeSal table that
    ''' LoadPayrollSheet uses.
    ''' </summary>
    Public Sub FindSalary_ChangeSalaryOT()

        Dim TmpSalaryAllowFix As Double = 0
        ' An empty P overtime start date (the default Date) means there is no split period, so
        ' overtime uses the current salary. ChkChangeSalaryOT is left as it was.
        If C_Salary.V_PeriodDateStartOTP.Date = Nothing Then
            C_Salary.V_SalaryOTP = 0
            C_Salary.V_SalaryOT = C_Salary.V_Salary
            C_Salary.V_SalaryDiffOT = 0
            ' For "daldevo_hos" in special period 1 with special OT marked "Y", the OT rate also
            ' adds V_SalaryDateWorkB and the value GetAllowFix_SP gives through TmpSalaryAllowFix.
            If ChkCust = "daldevo_hos" And CkPeriodSP = 1 And TmpChkOTSpacial = "Y" Then
                Call GetAllowFix_SP(TmpSalaryAllowFix)
                C_Salary.V_SalaryOT = C_Salary.V_Salary + C_Salary.V_SalaryDateWorkB + TmpSalaryAllowFix
            End If
#Disable Warning IDE0045 ' Convert to conditional expression
        ElseIf C_Salary.V_PeriodDateStartOT = Nothing And C_Salary.V_PeriodDateStartOTP = Nothing Then
#Enable Warning IDE0045 ' Convert to conditional expression
            ' Unlike the branch above, this one also clears ChkChangeSalaryOT.
            ChkChangeSalaryOT = False
            C_Salary.V_SalaryOTP = 0
            C_Salary.V_SalaryOT = C_Salary.V_Salary
            C_Salary.V_SalaryDiffOT = 0
        Else
            ' For daily processing with SalaryCal "P", any change on or after the OT start date
            ' counts. Otherwise only a change dated exactly on the OT start date counts, besides
            ' those inside the P overtime range.
            If C_Salary.V_SalaryCal = "P" And C_Salary.V_TypeProcessSalary = "D" Then
                sqlStr = "select * from PNT_ChangeSalary Where ( ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartOTP) & "' and ChangeDate <= '" & _
                        ConvertDate(C_Salary.V_PeriodDateEndOTP) & "' " _
                 & " or (ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartOT) & "' ) ) and PersonID = " & C_Salary.V_PersonID & " order by Salaryid desc "
            Else
                sqlStr = "select * from PNT_ChangeSalary Where ( ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartOTP) & "' and ChangeDate <= '" & _
                        ConvertDate(C_Salary.V_PeriodDateEndOTP) & "' " _
                 & " or (ChangeDate = '" & ConvertDate(C_Salary.V_PeriodDateStartOT) & "' ) ) and PersonID = " & C_Salary.V_PersonID & " order by Salaryid desc "
            End If
            ' Cleared before reloading for the same reason as in LoadPayrollSheet, and the error
            ' is ignored if the table does not exist yet.
            Try
                dsChangeSal.Tables("ChangeSal").Clear()
            Catch ex As Exception
            End Try

            daChangeSal.GetDataset(dsChangeSal, sqlStr, "ChangeSal")
            If dsChangeSal.Tables("ChangeSal").Rows.Count > 0 Then
                ChkChangeSalaryOT = True
                ' Both rates come from the newest change row. Old 15000 and new 18000 give a
                ' V_SalaryDiffOT of 3000.
                C_Salary.V_SalaryOTP = dsChangeSal.Tables("ChangeSal").Rows(0)("NewSalary")
                C_Salary.V_SalaryOT = dsChangeSal.Tables("ChangeSal").Rows(0)("OldSalary")
                C_Salary.V_SalaryDiffOT = C_Salary.V_SalaryOTP - C_Salary.V_SalaryOT
            Else
                ChkChangeSalaryOT = False
                ' With no change found, the after-change rate is still set to the current salary
                ' when the TS table holds exactly two rows, and to 0 otherwise.
                If dsTS.Tables("TS").Rows.Count = 2 Then
                    C_Salary.V_SalaryOTP = C_Salary.V_Salary
                Else
                    C_Salary.V_SalaryOTP = 0
                End If
                C_Salary.V_SalaryOT = C_Salary.V_Salary
                C_Salary.V_SalaryDiffOT = 0
            End If

        End If

    End Sub

End Class
