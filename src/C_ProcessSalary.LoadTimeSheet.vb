' Loads one person's timesheet rows for a chosen period, month and year, then copies each row's
' working time, overtime, absence, leave, late and early figures into shared fields on C_Salary
' and on this class, for later salary steps to read. The query key comes from C_Salary.V_PersonID,
' V_Period, V_Month and V_Year, so those must be set before LoadTimeSheet is called. Rows whose
' StatusType is "N" fill one set of fields, and other rows fill a parallel set whose names end in
' P. Each row overwrites its set, so if several rows share a status, the last one read wins.
' Option Compare Text makes every string comparison here case-insensitive, including the ChkCust
' customer checks.
Option Compare Text

Imports System.DirectoryServices
Imports Janus.Windows.GridEX

Imports PayrollNet.Module1

Partial Public Class C_ProcessSalary
    'Timesheet
    'OT

    Public Sub LoadTimeSheet()
        ' Empties both datasets so tables from an earlier call do not stay behind; any error
        ' raised while clearing is swallowed and the load goes on.
        Try
            dsTime.Tables.Clear()
            dsTS.Tables.Clear()
        Catch ex As Exception
        End Try

        ' Appends a filter to the base timesheet query, comparing all four key values as quoted
        ' strings. Each single quote is doubled so it stays inside its SQL literal, for example
        ' a'b becomes a''b.
        ModulClass.sqlStr = LoadSQLPayroll.sqlDataTimeSheet & _
            "  where  PRT_TimeSheet.PersonID='" & Replace(CStr(C_Salary.V_PersonID), "'", "''") & "' and  PRT_TimeSheet.TSPeriod= '" & Replace(C_Salary.V_Period, "'", "''") & "'" _
                 & " and PRT_TimeSheet.TSMonth= '" & Replace(C_Salary.V_Month, "'", "''") & "'" _
                 & " and PRT_TimeSheet.TSYear= '" & Replace(C_Salary.V_Year, "'", "''") & "'"

        ' Fills dsTS with the rows for this person and period under the table name "TS", which
        ' every read below uses.
        Call daTS.GetDataset(dsTS, ModulClass.sqlStr, "TS")

        ' With no rows the loop body never runs, so every field keeps the value left by an earlier
        ' call.
        For i As Integer = 0 To dsTS.Tables("TS").Rows.Count - 1
            ' Under Option Compare Text, a lowercase "n" also selects this branch.
            If dsTS.Tables("TS").Rows(i)("StatusType") = "N" Then
                ' Appending "" turns a DBNull into an empty string, so a null or empty WorkDec
                ' becomes 0. Otherwise the raw column value is assigned with implicit conversion.
                If (dsTS.Tables("TS").Rows(i)("WorkDec") & "") = "" Then
                    C_Salary.V_TimeCut = 0
                Else
                    C_Salary.V_TimeCut = dsTS.Tables("TS").Rows(i)("WorkDec")
                End If
                '------------------------------------------------------------------------
                If (dsTS.Tables("TS").Rows(i)("WorkD") & "") = "" Then 'GetDate Working
                    C_Salary.V_DateWorkD = 0
                Else
                    ' Working days include paid holidays, for example WorkD 20 and HolidayPay 2
                    ' give 22. A null HolidayPay adds 0, because Val of an empty string is 0.
                    C_Salary.V_DateWorkD = dsTS.Tables("TS").Rows(i)("WorkD") + Val(dsTS.Tables("TS").Rows(i)("HolidayPay") & "")
                End If
                ' Gives the same sum as above, but through Val on both parts, so a null WorkD
                ' still counts the holidays. For example, WorkD null and HolidayPay 2 give 2 here,
                ' while V_DateWorkD stays 0.
                C_Salary.V_DateWorkDCTK = Val(dsTS.Tables("TS").Rows(i)("WorkD") & "") + Val(dsTS.Tables("TS").Rows(i)("HolidayPay") & "")
                '-----------------------------------------------------------------------
                If (dsTS.Tables("TS").Rows(i)("WorkH") & "") = "" Then 'GetTime  Working
                    C_Salary.V_DateWorkH = 0
                Else
                    ' The hour and minute parts are kept in separate fields, not merged into one
                    ' total here.
                    C_Salary.V_DateWorkH = dsTS.Tables("TS").Rows(i)("WorkH")
                End If
                '-----------------------------------------------------------------------
                If (dsTS.Tables("TS").Rows(i)("WorkM") & "") = "" Then 'GetTime  Working
                    C_Salary.V_DateWorkM = 0
                Else
                    C_Salary.V_DateWorkM = dsTS.Tables("TS").Rows(i)("WorkM")
                End If
                '-----------------------------------------------------------------------
                If ChkCust = "valdaro" Then 'GetTime  Working
                    ' Adds the Brilanix hours and minutes, then carries whole hours out of the
                    ' minutes. For example, 7 h 50 m plus 0 h 25 m gives 7 h 75 m, which becomes 8
                    ' h 15 m.
                    C_Salary.V_DateWorkH = C_Salary.V_DateWorkH + Val(dsTS.Tables("TS").Rows(i)("Brilanix_MLI") & "")
                    C_Salary.V_DateWorkM = C_Salary.V_DateWorkM + Val(dsTS.Tables("TS").Rows(i)("Brilanix_MLD") & "")
                    C_Salary.V_DateWorkH = C_Salary.V_DateWorkH + (C_Salary.V_DateWorkM \ 60)
                    C_Salary.V_DateWorkM = (C_Salary.V_DateWorkM Mod 60)
                End If
                '-----------------------------------------------------------------------
                If (dsTS.Tables("TS").Rows(i)("WorkB") & "") = "" Then 'GetTime  Working
                    ' WorkB goes into a salary field, not a day or hour count, with the same
                    ' null-to-zero rule.
                    C_Salary.V_SalaryDateWorkB = 0
                Else
                    C_Salary.V_SalaryDateWorkB = dsTS.Tables("TS").Rows(i)("WorkB")
                End If
                '-----------------------------------------------------------------------
                If (dsTS.Tables("TS").Rows(i)("WorkHoliday") & "") = "" Then 'GetTime  Working
                    C_Salary.V_DateHNormal = 0
                Else
                    ' WorkHoliday is held apart from HolidayPay, which is stored just below and
                    ' has also been added into the day totals above.
                    C_Salary.V_DateHNormal = dsTS.Tables("TS").Rows(i)("WorkHoliday")
                End If
                '===============Worl Holiday=================
                If (dsTS.Tables("TS").Rows(i)("HolidayPay") & "") = "" Then 'GetTime  Working
                    C_Salary.V_DateHoliday = 0
                Else
                    C_Salary.V_DateHoliday = dsTS.Tables("TS").Rows(i)("HolidayPay")
                End If
                '==============             OT-m             ==========================
                C_Salary.V_NumOT1 = Val(dsTS.Tables("TS").Rows(i)("OT1H") & "")
                C_Salary.V_NumOT2 = Val(dsTS.Tables("TS").Rows(i)("OT2H") & "")
                C_Salary.V_NumOT3 = Val(dsTS.Tables("TS").Rows(i)("OT3H") & "")
                C_Salary.V_NumOT4 = Val(dsTS.Tables("TS").Rows(i)("OT4H") & "")
                C_Salary.V_NumOT5 = Val(dsTS.Tables("TS").Rows(i)("OT5H") & "")
                C_Salary.V_NumOT6 = Val(dsTS.Tables("TS").Rows(i)("OT6H") & "")
                ' For "sus" and "garrivex" the OTTDK columns are not read, so these fields keep
                ' whatever an earlier row or call left in them.
                If (ChkCust <> "sus") And (ChkCust <> "garrivex") Then
                    C_Salary.V_NumOT_3 = Val(dsTS.Tables("TS").Rows(i)("OTTDK_03H") & "")
                    C_Salary.V_NumOT_5 = Val(dsTS.Tables("TS").Rows(i)("OTTDK_05H") & "")
                End If
                ' OT hours go into C_Salary fields, while OT minutes go into this class's own
                ' fields, one per OT level from 1 to 6. Val reads the leading number of the text
                ' and gives 0 for a null column.
                NumOT1 = Val(dsTS.Tables("TS").Rows(i)("OT1M") & "")
                NumOT2 = Val(dsTS.Tables("TS").Rows(i)("OT2M") & "")
                NumOT3 = Val(dsTS.Tables("TS").Rows(i)("OT3M") & "")
                NumOT4 = Val(dsTS.Tables("TS").Rows(i)("OT4M") & "")
                NumOT5 = Val(dsTS.Tables("TS").Rows(i)("OT5M") & "")
                NumOT6 = Val(dsTS.Tables("TS").Rows(i)("OT6M") & "")
                If (ChkCust <> "sus") And (ChkCust <> "garrivex") Then
                    NumOT_3 = Val(dsTS.Tables("TS").Rows(i)("OTTDK_03M") & "")
                    NumOT_5 = Val(dsTS.Tables("TS").Rows(i)("OTTDK_05M") & "")
                End If
                ' Runs after the reads above, so "raldavan" always ends with zero OTTDK hours and
                ' minutes.
                If ChkCust = "raldavan" Then
                    C_Salary.V_NumOT_3 = 0
                    C_Salary.V_NumOT_5 = 0
                    NumOT_3 = 0
                    NumOT_5 = 0
                End If
                ' The OTnB columns are stored per level as V_PayBOT1 to V_PayBOT6, with null read
                ' as 0.
                C_Salary.V_PayBOT1 = Val(dsTS.Tables("TS").Rows(i)("OT1B") & "")
                C_Salary.V_PayBOT2 = Val(dsTS.Tables("TS").Rows(i)("OT2B") & "")
                C_Salary.V_PayBOT3 = Val(dsTS.Tables("TS").Rows(i)("OT3B") & "")
                C_Salary.V_PayBOT4 = Val(dsTS.Tables("TS").Rows(i)("OT4B") & "")
                C_Salary.V_PayBOT5 = Val(dsTS.Tables("TS").Rows(i)("OT5B") & "")
                C_Salary.V_PayBOT6 = Val(dsTS.Tables("TS").Rows(i)("OT6B") & "")
                '------------------------------AbsentD------------------------------------
                NumDAbsent = Val(dsTS.Tables("TS").Rows(i)("AbsentD") & "")
                ' Absence time is held in minutes, with days kept in a separate field. For
                ' example, AbsentH 2 and AbsentM 15 give 2 * 60 + 15 = 135.
                NumHAbsent = Val(dsTS.Tables("TS").Rows(i)("AbsentH") & "") * 60 + Val(dsTS.Tables("TS").Rows(i)("AbsentM") & "")
                '-----------------------------LeaveD -------------------------------------
                NumDLeave = Val(dsTS.Tables("TS").Rows(i)("LeaveDD") & "")
                ' Leave time is folded into minutes the same way, for example LeaveDH 1 and
                ' LeaveDM 30 give 90.
                NumHLeave = Val(dsTS.Tables("TS").Rows(i)("LeaveDH") & "") * 60 + Val(dsTS.Tables("TS").Rows(i)("LeaveDM") & "")
                '------------------------------------------------------------------------
                NumHLate = Val(dsTS.Tables("TS").Rows(i)("LateH") & "") * 60 + Val(dsTS.Tables("TS").Rows(i)("LateM") & "")
                ' Late and early totals are also in minutes, for example EarlyH 0 and EarlyM 45
                ' give 45.
                NumHEarly = Val(dsTS.Tables("TS").Rows(i)("EarlyH") & "") * 60 + Val(dsTS.Tables("TS").Rows(i)("EarlyM") & "")
                ' These fields are read only for "fusion". For other customers, NumILeave and
                ' NumHILeave keep whatever an earlier row or call left in them.
                If ChkCust = "fusion" Then
                    NumILeave = Val(dsTS.Tables("TS").Rows(i)("LeaveID") & "")
                    NumHILeave = Val(dsTS.Tables("TS").Rows(i)("LeaveIH") & "") * 60 + Val(dsTS.Tables("TS").Rows(i)("LeaveIM") & "")
                End If
                '------------------------------------------------------------------------
            Else 'P
                ' Every StatusType other than "N" lands here and fills the P fields step for step,
                ' like the "N" branch. A change to one branch usually needs the matching change in
                ' the other, or the two sets will disagree.
                If (dsTS.Tables("TS").Rows(i)("WorkDec") & "") = "" Then 'GetDate Working
                    C_Salary.V_TimeCutP = 0
                Else
                    C_Salary.V_TimeCutP = dsTS.Tables("TS").Rows(i)("WorkDec")
                End If
                '------------------------------------------------------------------------
                If (dsTS.Tables("TS").Rows(i)("WorkD") & "") = "" Then 'GetDate Working
                    C_Salary.V_DateWorkDP = 0
                Else
                    ' As in the "N" branch, Val turns a null HolidayPay into 0.
                    C_Salary.V_DateWorkDP = dsTS.Tables("TS").Rows(i)("WorkD") + Val(dsTS.Tables("TS").Rows(i)("HolidayPay") & "")
                End If
                ' As in the "N" branch, this version counts holidays even when WorkD is null.
                C_Salary.V_DateWorkDPCTK = Val(dsTS.Tables("TS").Rows(i)("WorkD") & "") + Val(dsTS.Tables("TS").Rows(i)("HolidayPay") & "")
                '-----------------------------------------------------------------------
                If (dsTS.Tables("TS").Rows(i)("WorkH") & "") = "" Then 'GetTime  Working
                    C_Salary.V_DateWorkHP = 0
                Else
                    C_Salary.V_DateWorkHP = dsTS.Tables("TS").Rows(i)("WorkH")
                End If
                '-----------------------------------------------------------------------
                If (dsTS.Tables("TS").Rows(i)("WorkM") & "") = "" Then 'GetTime  Working
                    C_Salary.V_DateWorkMP = 0
                Else
                    C_Salary.V_DateWorkMP = dsTS.Tables("TS").Rows(i)("WorkM")
                End If
                '-----------------------------------------------------------------------
                If ChkCust = "valdaro" Then 'GetTime  Working
                    ' Uses the same hour and minute carry as the "N" branch, for example 7 h 75 m
                    ' becomes 8 h 15 m.
                    C_Salary.V_DateWorkHP = C_Salary.V_DateWorkHP + Val(dsTS.Tables("TS").Rows(i)("Brilanix_MLI") & "")
                    C_Salary.V_DateWorkMP = C_Salary.V_DateWorkMP + Val(dsTS.Tables("TS").Rows(i)("Brilanix_MLD") & "")
                    C_Salary.V_DateWorkHP = C_Salary.V_DateWorkHP + (C_Salary.V_DateWorkMP \ 60)
                    C_Salary.V_DateWorkMP = (C_Salary.V_DateWorkMP Mod 60)
                End If
                '-----------------------------------------------------------------------
                If (dsTS.Tables("TS").Rows(i)("WorkB") & "") = "" Then 'GetTime  Working
                    C_Salary.V_SalaryDateWorkBP = 0
                Else
                    ' Uses the same null-to-zero rule as above, here for the P salary field.
                    C_Salary.V_SalaryDateWorkBP = dsTS.Tables("TS").Rows(i)("WorkB")
                End If
                '-----------------------------------------------------------------------
                If (dsTS.Tables("TS").Rows(i)("WorkHoliday") & "") = "" Then 'GetTime  Working
                    C_Salary.V_DateHNormalP = 0
                Else
                    C_Salary.V_DateHNormalP = dsTS.Tables("TS").Rows(i)("WorkHoliday")
                End If
                ' HolidayPay is stored on its own here, even though the day totals above already
                ' include it.
                If (dsTS.Tables("TS").Rows(i)("HolidayPay") & "") = "" Then 'GetTime  Working
                    C_Salary.V_DateHolidayP = 0
                Else
                    C_Salary.V_DateHolidayP = dsTS.Tables("TS").Rows(i)("HolidayPay")
                End If
                '==============             OT-m             ==========================
                C_Salary.V_NumOT1P = Val(dsTS.Tables("TS").Rows(i)("OT1H") & "")
                ' The P overtime hours follow the same Val rule, so a null or non-numeric column
                ' gives 0.
                C_Salary.V_NumOT2P = Val(dsTS.Tables("TS").Rows(i)("OT2H") & "")
                C_Salary.V_NumOT3P = Val(dsTS.Tables("TS").Rows(i)("OT3H") & "")
                C_Salary.V_NumOT4P = Val(dsTS.Tables("TS").Rows(i)("OT4H") & "")
                C_Salary.V_NumOT5P = Val(dsTS.Tables("TS").Rows(i)("OT5H") & "")
                C_Salary.V_NumOT6P = Val(dsTS.Tables("TS").Rows(i)("OT6H") & "")

                ' For "sus" and "garrivex" these P fields keep their earlier values.
                If (ChkCust <> "sus") And (ChkCust <> "garrivex") Then
                    C_Salary.V_NumOT_3P = Val(dsTS.Tables("TS").Rows(i)("OTTDK_03H") & "")
                    C_Salary.V_NumOT_5P = Val(dsTS.Tables("TS").Rows(i)("OTTDK_05H") & "")
                End If
                ' The P overtime minutes again go into this class's fields, not into C_Salary.
                NumOT1P = Val(dsTS.Tables("TS").Rows(i)("OT1M") & "")
                NumOT2P = Val(dsTS.Tables("TS").Rows(i)("OT2M") & "")
                NumOT3P = Val(dsTS.Tables("TS").Rows(i)("OT3M") & "")
                NumOT4P = Val(dsTS.Tables("TS").Rows(i)("OT4M") & "")
                NumOT5P = Val(dsTS.Tables("TS").Rows(i)("OT5M") & "")
                NumOT6P = Val(dsTS.Tables("TS").Rows(i)("OT6M") & "")
                If (ChkCust <> "sus") And (ChkCust <> "garrivex") Then
                    NumOT_3P = Val(dsTS.Tables("TS").Rows(i)("OTTDK_03M") & "")
                    NumOT_5P = Val(dsTS.Tables("TS").Rows(i)("OTTDK_05M") & "")
                End If
                ' This check sits after the OTTDK reads, so for "raldavan" the P OTTDK hours and
                ' minutes always end at zero.
                If ChkCust = "raldavan" Then
                    C_Salary.V_NumOT_3P = 0
                    C_Salary.V_NumOT_5P = 0
                    NumOT_3P = 0
                    NumOT_5P = 0
                End If
                ' The OTnB columns are stored as the P pay fields, one per OT level.
                C_Salary.V_PayBOT1P = Val(dsTS.Tables("TS").Rows(i)("OT1B") & "")
                C_Salary.V_PayBOT2P = Val(dsTS.Tables("TS").Rows(i)("OT2B") & "")
                C_Salary.V_PayBOT3P = Val(dsTS.Tables("TS").Rows(i)("OT3B") & "")
                C_Salary.V_PayBOT4P = Val(dsTS.Tables("TS").Rows(i)("OT4B") & "")
                C_Salary.V_PayBOT5P = Val(dsTS.Tables("TS").Rows(i)("OT5B") & "")
                C_Salary.V_PayBOT6P = Val(dsTS.Tables("TS").Rows(i)("OT6B") & "")
                '------------------------------AbsentD------------------------------------
                NumDAbsentP = Val(dsTS.Tables("TS").Rows(i)("AbsentD") & "")
                ' P absence minutes use the same hours-to-minutes fold, for example AbsentH 3 and
                ' AbsentM 0 give 180.
                NumHAbsentP = Val(dsTS.Tables("TS").Rows(i)("AbsentH") & "") * 60 + Val(dsTS.Tables("TS").Rows(i)("AbsentM") & "")
                '-----------------------------LeaveD -------------------------------------
                NumDLeaveP = Val(dsTS.Tables("TS").Rows(i)("LeaveDD") & "")
                ' P leave minutes use the same fold as the "N" branch.
                NumHLeaveP = Val(dsTS.Tables("TS").Rows(i)("LeaveDH") & "") * 60 + Val(dsTS.Tables("TS").Rows(i)("LeaveDM") & "")
                '------------------------------------------------------------------------
                NumHLateP = Val(dsTS.Tables("TS").Rows(i)("LateH") & "") * 60 + Val(dsTS.Tables("TS").Rows(i)("LateM") & "")
                ' The P late and early figures are also minute totals.
                NumHEarlyP = Val(dsTS.Tables("TS").Rows(i)("EarlyH") & "") * 60 + Val(dsTS.Tables("TS").Rows(i)("EarlyM") & "")
                '------------------------------------------------------------------------
                If ChkCust = "fusion" Then
                    ' As in the "N" branch, only "fusion" refreshes these P fields, and for other
                    ' customers they keep their earlier values.
                    NumILeaveP = Val(dsTS.Tables("TS").Rows(i)("LeaveID") & "")
                    NumHILeaveP = Val(dsTS.Tables("TS").Rows(i)("LeaveIH") & "") * 60 + Val(dsTS.Tables("TS").Rows(i)("LeaveIM") & "")
                End If
            End If 'N
        Next
    End Sub
End Class
