' Computes one employee's salary for a pay period and leaves the results in shared C_Salary
' fields. It reads the salary record and the time-sheet row, then derives day, hour and minute
' rates for monthly ("M") or daily pay. It prices the main portion, then a second set of
' P-suffixed values, and accumulates both into V_SumSalaryNet. That total then passes through
' overrides, rounding and a manual A1 adjustment before it feeds the social security, provident
' fund and tax accumulators. Option Compare Text makes every string equality below
' case-insensitive, including the ChkCust, "M" and "N" tests.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class C_ProcessSalary
#Region "เงินเดือน"
    ''' <summary>
    ''' The caller reads the results from C_Salary fields and the A_ accumulators. V_SumSalaryNet,
    ''' V_SavingPaySum and the A_Sum* fields are added to here, not reset.
    ''' </summary>
    Public Function Cal_SalaryTime()
        Dim dacut As New Mydata(adoConn)
        Dim dscut As New DataSet
        Getincome()
        ' Builds the query for this employee's payroll record, whose Salary column is read into
        ' V_Salary further down.
        sqlStr = (LoadSQLPayroll.sqlDataPay) & "  where PRT_DataPay.PersonID='" & C_Salary.V_PersonID & "' "
        Try '   07-03-2555

            ' On the fresh DataSet the table may not exist yet, so any failure is ignored and the
            ' load below creates it.
            dscut.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        dacut.GetDataset(dscut, sqlStr, "Period")
        Dim i As Integer = 0
        Try
            ' Clears the shared ds before LoadPeriod and the time-sheet load, so "Period" holds
            ' only this employee's row for the selected period, month and year.
            ds.Tables.Clear()
        Catch ex As Exception
        End Try
        LoadPeriod()

        ' For this customer code the time-sheet query includes the Fuji_MLI and Fuji_MLD columns
        ' that are parsed below.
        If ChkCust = "dorvovel" Then
            sqlStr = (LoadSQLPayroll.sqlTimeSheettana) & "  where  PRT_TimeSheet.PersonID='" & C_Salary.V_PersonID & "' and  PRT_TimeSheet.TSPeriod= '" & C_Salary.V_Period & "' and PRT_TimeSheet.TSMonth= '" & C_Salary.V_Month & "' and PRT_TimeSheet.TSYear= '" & C_Salary.V_Year & "'"
            da.GetDataset(ds, sqlStr, "Period")
        Else
            sqlStr = (LoadSQLPayroll.sqlTimeSheet) & "  where  PRT_TimeSheet.PersonID='" & C_Salary.V_PersonID & "' and  PRT_TimeSheet.TSPeriod= '" & C_Salary.V_Period & "' and PRT_TimeSheet.TSMonth= '" & C_Salary.V_Month & "' and PRT_TimeSheet.TSYear= '" & C_Salary.V_Year & "'"
            da.GetDataset(ds, sqlStr, "Period")
        End If
        C_Salary.V_SalaryNet = 0
        Dim OTCut As Double = 0
        If ChkPeriodWork And C_Salary.V_DateWorkDP > 0 And CkPeriodSP = 0 Then
        Else
        End If
        DPM = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_PeriodDateEndWork) + 1
        C_Salary.V_Salary = Val(dscut.Tables("Period").Rows(0)("Salary") & "")
        Dim tmpfujiH As String
        Dim tmpfujiD As String
        Dim tmpfujiHD As String
        Dim tmpfujiHH As String
        Dim tmpfujiHM As String
        Dim tmpfujiDD As String
        Dim tmpfujiDH As String
        Dim tmpfujiDM As String
        Dim tmpfujiDay As Double
        Dim tmpfuji As Double
        Dim tmpfujiM As Double
        Dim tmpfujiALL As Double
        ' Splits the two text fields, which are shaped like "D-H:M". For example, "2-03:30" gives
        ' a day part of "2", an hour part of "03" and a minute part of "30". Each part falls back
        ' to a default when its split fails.
        If ChkCust = "dorvovel" AndAlso ds.Tables("Period").Rows(0)("Statustype") & "" = "N" Then
            tmpfujiH = (ds.Tables("Period").Rows(0)("Fuji_MLI") & "")
            tmpfujiD = (ds.Tables("Period").Rows(0)("Fuji_MLD") & "")
            Try
                tmpfujiHD = tmpfujiH.Split("-")(0)
            Catch ex As Exception
                tmpfujiHD = "0-00"
            End Try
            Try
                tmpfujiHH = tmpfujiH.Split("-")(1).Split(":")(0)
            Catch ex As Exception
                tmpfujiHH = "0-00:00"
            End Try
            Try
                tmpfujiHM = tmpfujiH.Split(":")(1)
            Catch ex As Exception
                tmpfujiHM = "00:00"
            End Try
            Try
                tmpfujiDD = tmpfujiD.Split("-")(0)
            Catch ex As Exception
                tmpfujiDD = "0-00"
            End Try
            Try
                tmpfujiDH = tmpfujiD.Split("-")(1).Split(":")(0)
            Catch ex As Exception
                tmpfujiDH = "0"
            End Try
            Try
                tmpfujiDM = tmpfujiD.Split(":")(1)
            Catch ex As Exception
                tmpfujiDM = "0"
            End Try
        End If

        ' Rate derivation. In monthly mode with ChkRealWD "N", V_SalaryWork 30000, V_MonthProcess
        ' 30 and V_HourMProcess 8 give 1000 per day, 125 per hour and about 2.083 per minute. With
        ' ChkRealWD "Y" the period salary is divided by V_RealWD instead.
        If C_Salary.V_TypeProcessSalary = "M" Then
            C_Salary.V_Salary_Period = C_Salary.V_SalaryWork / C_Salary.V_TotalPeriod
            ' With no periods, V_Salary_Period would be a Double division by zero, so a special
            ' period forces it to 0.
            If C_Salary.V_TotalPeriod = 0 And CkPeriodSP = 1 Then C_Salary.V_Salary_Period = 0
            If C_Salary.V_ChkRealWD = "N" Then
                C_Salary.V_SalaryDateD = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess
                C_Salary.V_SalaryDateH = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess
                C_Salary.V_SalaryDateM = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
            Else
                C_Salary.V_SalaryDateD = C_Salary.V_Salary_Period / C_Salary.V_RealWD
                C_Salary.V_SalaryDateH = C_Salary.V_Salary_Period / C_Salary.V_RealWD / C_Salary.V_HourMProcess
                C_Salary.V_SalaryDateM = C_Salary.V_Salary_Period / C_Salary.V_RealWD / C_Salary.V_HourMProcess / 60
            End If
        Else
            ' In daily mode V_SalaryWork is already the day rate, so only the hour and minute
            ' rates are derived.
            C_Salary.V_SalaryDateD = C_Salary.V_SalaryWork
            C_Salary.V_SalaryDateH = C_Salary.V_SalaryWork / C_Salary.V_HourMProcess
            C_Salary.V_SalaryDateM = C_Salary.V_SalaryWork / C_Salary.V_HourMProcess / 60
        End If

        ' Same rate derivation for the P portion. Monthly mode divides V_SalaryDiffWork, while
        ' daily mode uses V_SalaryWorkP as the day rate.
        If C_Salary.V_TypeProcessSalary = "M" Then
            If C_Salary.V_CWorkPeriod = "P" Then C_Salary.V_SalaryWorkP = C_Salary.V_SalaryWorkP
            If C_Salary.V_ChkRealWD = "N" Then
                C_Salary.V_SalaryDateDP = C_Salary.V_SalaryDiffWork / C_Salary.V_MonthProcess
                C_Salary.V_SalaryDateHP = C_Salary.V_SalaryDiffWork / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess
                C_Salary.V_SalaryDateMP = C_Salary.V_SalaryDiffWork / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
            Else
                C_Salary.V_SalaryDateDP = C_Salary.V_SalaryDiffWork / C_Salary.V_RealWD
                C_Salary.V_SalaryDateHP = C_Salary.V_SalaryDiffWork / C_Salary.V_RealWD / C_Salary.V_HourMProcess
                C_Salary.V_SalaryDateMP = C_Salary.V_SalaryDiffWork / C_Salary.V_RealWD / C_Salary.V_HourMProcess / 60
            End If

        Else
            C_Salary.V_SalaryDateDP = C_Salary.V_SalaryWorkP
            C_Salary.V_SalaryDateHP = C_Salary.V_SalaryWorkP / C_Salary.V_HourMProcess
            C_Salary.V_SalaryDateMP = C_Salary.V_SalaryWorkP / C_Salary.V_HourMProcess / 60
        End If

        If C_Salary.V_TypeProcessSalary = "M" Then
            C_Salary.V_Salary_Period = C_Salary.V_SalaryWork / C_Salary.V_TotalPeriod

            If C_Salary.V_ChkRealWD = "N" Then
                ' Time deduction equals the period's day rate times V_TimeCut. For example, 15000
                ' / 30 = 500 per day, and a V_TimeCut of 1.5 deducts 750.
                C_Salary.V_SalaryTimeCut = (C_Salary.V_Salary_Period / C_Salary.V_MonthProcess) * C_Salary.V_TimeCut
            Else
                C_Salary.V_SalaryTimeCut = (C_Salary.V_Salary_Period / C_Salary.V_RealWD) * C_Salary.V_TimeCut
            End If

            If C_Salary.V_CWorkPeriod = "P" Then
                ' When the period is cut short by a start or end date, pay is counted from days
                ' worked instead of taking the full period salary.
                If CkStartDate Or CkEndDate Then
                    C_Salary.V_SalaryNet = C_Salary.V_DateWorkD * C_Salary.V_SalaryDateD
                Else
                    C_Salary.V_SalaryNet = C_Salary.V_Salary_Period
                End If

            Else
                If CkStartDate Or CkEndDate Then
                    ' Outside a "P" work period, normal holidays count as paid days, and worked
                    ' hours and minutes are added at their own rates.
                    C_Salary.V_SalaryNet = (C_Salary.V_DateWorkD + C_Salary.V_DateHNormal) * C_Salary.V_SalaryDateD
                    C_Salary.V_SalaryNet = C_Salary.V_SalaryNet + (C_Salary.V_DateWorkH * C_Salary.V_SalaryDateH)
                    C_Salary.V_SalaryNet = C_Salary.V_SalaryNet + (C_Salary.V_DateWorkM * C_Salary.V_SalaryDateM)
                Else

                    If ChkCust = "dorvovel" AndAlso ds.Tables("Period").Rows(0)("Statustype") & "" = "N" Then
                        ' The extra deduction is taken only when the day-value text is present. It
                        ' prices its day, hour and minute parts at the D, H and M rates and
                        ' subtracts them after the time cut.
                        If tmpfujiD <> "" Then
                            tmpfujiDay = C_Salary.V_SalaryDateD * CDbl(tmpfujiDD)
                            tmpfuji = C_Salary.V_SalaryDateH * CDbl(tmpfujiDH)
                            tmpfujiM = C_Salary.V_SalaryDateM * CDbl(tmpfujiDM)
                            tmpfujiALL = tmpfujiDay + tmpfuji + tmpfujiM
                            C_Salary.V_SalaryNet = (C_Salary.V_Salary_Period - C_Salary.V_SalaryTimeCut) - tmpfujiALL
                        Else
                            C_Salary.V_SalaryNet = (C_Salary.V_Salary_Period - C_Salary.V_SalaryTimeCut)
                        End If
                    Else
                        C_Salary.V_SalaryNet = (C_Salary.V_Salary_Period - C_Salary.V_SalaryTimeCut)
                    End If
                End If
            End If

            ' Caps the main portion at the period salary, so deductions or day counts never lift
            ' it above a full period.
            If C_Salary.V_SalaryNet > C_Salary.V_Salary_Period Then C_Salary.V_SalaryNet = C_Salary.V_Salary_Period


            ' When the salary changed within the period, the main portion is recomputed. It counts
            ' both P and non-P days, and outside "P" mode it also counts absence and leave days,
            ' with their hour amounts priced at the per-minute rate.
            If ChkChangeSalaryWork = True Then
                If CkStartDate Or CkEndDate Then
                    If C_Salary.V_CWorkPeriod = "P" Then
                        C_Salary.V_SalaryNet = ((C_Salary.V_DateWorkD + C_Salary.V_DateWorkDP + C_Salary.V_DateHNormal + C_Salary.V_DateHNormalP) * C_Salary.V_SalaryDateD)
                    Else
                        C_Salary.V_SalaryNet = (((C_Salary.V_DateWorkD + C_Salary.V_DateWorkDP + C_Salary.V_DateHNormal + C_Salary.V_DateHNormalP) + NumDAbsentP + NumDLeaveP + NumDAbsent + NumDLeave) * C_Salary.V_SalaryDateD)
                        C_Salary.V_SalaryNet = C_Salary.V_SalaryNet + ((NumHAbsentP + NumHLeaveP + NumHAbsent + NumHLeave) * C_Salary.V_SalaryDateM)
                    End If
                Else
                    C_Salary.V_SalaryNet = C_Salary.V_Salary_Period
                End If
            End If
            ' Adds to the running total, together with V_SalaryDateWorkB.
            C_Salary.V_SumSalaryNet = C_Salary.V_SumSalaryNet + C_Salary.V_SalaryNet + C_Salary.V_SalaryDateWorkB
            If CK_File = True Then
                chkString = ">>> พนักงานรายเดือน <<<"
                File_WriteLine(chkString)
                chkString = "ฐานเงินเดือนจริง =" & C_Salary.V_SalaryWork
                File_WriteLine(chkString)
                chkString = "จำนวนงวดที่จ่ายเงินเดือน =" & C_Salary.V_TotalPeriod
                File_WriteLine(chkString)
                chkString = "ดังนั้น ฐานเงินเดือน/งวด =" & C_Salary.V_Salary_Period
                File_WriteLine(chkString)
            End If
        Else
            If ChkCust = "daldevo_hos" And CkPeriodSP = 1 And TmpChkOTSpacial = "Y" And C_Salary.V_SalaryDateWorkB <> 0 Then
            Else
                ' Daily pay is days times rate, plus hours and minutes prorated by V_HourMProcess.
                ' For example, rate 400, 20 days, 4 hours and 30 minutes at 8 hours per day give
                ' 8000 + 200 + 25 = 8225.
                C_Salary.V_SalaryNet = C_Salary.V_DateWorkD * C_Salary.V_SalaryWork
                C_Salary.V_SalaryNet = C_Salary.V_SalaryNet + (C_Salary.V_DateWorkH * (C_Salary.V_SalaryWork / C_Salary.V_HourMProcess))
                C_Salary.V_SalaryNet = C_Salary.V_SalaryNet + ((C_Salary.V_DateWorkM * (C_Salary.V_SalaryWork / C_Salary.V_HourMProcess)) / 60)
            End If
            C_Salary.V_SumSalaryNet = C_Salary.V_SumSalaryNet + C_Salary.V_SalaryNet + C_Salary.V_SalaryDateWorkB
            If CK_File = True Then
                chkString = "รายวัน"
                File_WriteLine(chkString)
                chkString = "ค่าแรงรายวัน =" & C_Salary.V_SalaryNet
                File_WriteLine(chkString)
            End If
        End If

        If C_Salary.V_TypeProcessSalary = "M" Then
            C_Salary.V_Salary_PeriodP = C_Salary.V_SalaryWorkP / C_Salary.V_TotalPeriod

            If C_Salary.V_ChkRealWD = "N" Then
                C_Salary.V_SalaryTimeCutP = (C_Salary.V_SalaryDiffWork / C_Salary.V_MonthProcess) * C_Salary.V_TimeCutP
            Else
                C_Salary.V_SalaryTimeCutP = (C_Salary.V_SalaryDiffWork / C_Salary.V_RealWD) * C_Salary.V_TimeCutP
            End If

            If C_Salary.V_CWorkPeriod = "P" Then
                If C_Salary.V_ChkRealWD = "N" Then
                    ' With a fixed-month divisor, a 31-day count is paid as 30 so the P portion
                    ' cannot exceed one month's rate basis.
                    If C_Salary.V_DateWorkDP = 31 Then C_Salary.V_DateWorkDP = 30
                Else

                End If
                C_Salary.V_SalaryNetP = C_Salary.V_DateWorkDP * C_Salary.V_SalaryDateDP
            Else
                Dim DateWorkFix As Integer
                If C_Salary.V_ChkRealWD = "N" Then
                    ' Hours are turned into days before the 31-day test. For example, 4 worked
                    ' hours with no absence or leave minutes becomes (240 / 60) / 8 = 0.5 day.
                    If C_Salary.V_DateWorkDP + C_Salary.V_DateHNormalP + NumDAbsentP + NumDLeaveP + (((C_Salary.V_DateWorkHP * 60) + NumHAbsentP + NumHLeaveP) / 60) / C_Salary.V_HourMProcess = 31 Then
                        DateWorkFix = 30
                    Else
                        ' DateWorkFix is an Integer, so a fractional day total is rounded when
                        ' stored. For example, 12.5 becomes 12, because VB rounds halves to even.
                        DateWorkFix = C_Salary.V_DateWorkDP + C_Salary.V_DateHNormalP + NumDAbsentP + NumDLeaveP + (((C_Salary.V_DateWorkHP * 60) + NumHAbsentP + NumHLeaveP) / 60) / C_Salary.V_HourMProcess
                    End If
                    ' A fully worked 28- or 29-day period is paid as 30 days, matching the monthly
                    ' divisor.
                    If (DPM = 28 Or DPM = 29) And DPM = C_Salary.V_DateWorkDP + C_Salary.V_DateHNormalP Then DateWorkFix = 30
                Else
                    DateWorkFix = C_Salary.V_DateWorkDP + C_Salary.V_DateHNormalP + NumDAbsentP + NumDLeaveP + (((C_Salary.V_DateWorkHP * 60) + NumHAbsentP + NumHLeaveP) / 60) / C_Salary.V_HourMProcess
                End If
                C_Salary.V_SalaryNetP = DateWorkFix * C_Salary.V_SalaryDateDP
                ' Keeps the rounded day count in TmpWorkChangeAllw.
                TmpWorkChangeAllw = DateWorkFix
            End If
            ' Caps the P portion at its own period salary, V_SalaryWorkP / V_TotalPeriod.
            If C_Salary.V_SalaryNetP > C_Salary.V_Salary_PeriodP Then C_Salary.V_SalaryNetP = C_Salary.V_Salary_PeriodP
            If ChkChangeSalaryWork = True Then
                ' When the salary changed, the combined main and P amount is capped at the P
                ' period salary before V_SalaryDateWorkBP is added. The P amount enters the total
                ' only when ChkChangeSalaryWork is set.
                C_Salary.V_SumSalaryNetNew = C_Salary.V_SumSalaryNet + C_Salary.V_SalaryNetP
                If C_Salary.V_SumSalaryNetNew > C_Salary.V_Salary_PeriodP Then
                    C_Salary.V_SumSalaryNetNew = C_Salary.V_Salary_PeriodP
                    C_Salary.V_SumSalaryNet = C_Salary.V_SumSalaryNetNew + C_Salary.V_SalaryDateWorkBP
                Else
                    C_Salary.V_SumSalaryNet = C_Salary.V_SumSalaryNet + C_Salary.V_SalaryNetP + C_Salary.V_SalaryDateWorkBP
                End If
            End If

            ' For these three customer codes, the total is capped at the sum of both period
            ' salaries.
            If ChkCust = "quavibex" Or ChkCust = "evrevel" Or ChkCust = "calvoza" Then
                If C_Salary.V_SumSalaryNet > (C_Salary.V_Salary_PeriodP + C_Salary.V_Salary_Period) Then
                    C_Salary.V_SumSalaryNet = C_Salary.V_Salary_PeriodP + C_Salary.V_Salary_Period
                End If
            End If

        Else
            C_Salary.V_SalaryNetP = C_Salary.V_DateWorkDP * C_Salary.V_SalaryWorkP
            C_Salary.V_SalaryNetP = C_Salary.V_SalaryNetP + (C_Salary.V_DateWorkHP * (C_Salary.V_SalaryWorkP / C_Salary.V_HourMProcess))
            C_Salary.V_SalaryNetP = C_Salary.V_SalaryNetP + ((C_Salary.V_DateWorkMP * (C_Salary.V_SalaryWorkP / C_Salary.V_HourMProcess)) / 60)
            ' In daily mode the P amount is always added, priced the same way as the main daily
            ' amount.
            C_Salary.V_SumSalaryNet = C_Salary.V_SumSalaryNet + C_Salary.V_SalaryNetP + C_Salary.V_SalaryDateWorkBP
        End If

        ' Pays nothing when the employment end date is set and falls before the period starts;
        ' DateTime.MinValue means no end date.
        If C_Salary.V_EmpEndDate <> System.DateTime.MinValue And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork Then C_Salary.V_SumSalaryNet = 0
        ' A special period replaces the computed total with the flat V_SalaryWork.
        If CkPeriodSP <> 0 Then C_Salary.V_SumSalaryNet = C_Salary.V_SalaryWork


        If CkEndDateNoPay = True Then
            C_Salary.V_SumSalaryNet = 0
        End If

        ' Rounding uses the "Sal" rule of RoundM. It runs after the overrides and before the
        ' outsource cap and the manual adjustment.
        C_Salary.V_SumSalaryNet = RoundM(C_Salary.V_SumSalaryNet, "Sal")

        If ChkCust = "outsource" Then
            If ChkChangeSalaryWork = True Or ChkChangeSalary = True Then
            Else
                Try
                    dsTmp.Clear()
                Catch ex As Exception
                End Try
                ' For this customer code, when no salary change applies, the sum of A1 payments
                ' matched by TmpSqlNoPeriod is fetched for the company.
                sqlStr = (LoadSQLPayroll.sqlSumAmount) & " where " & TmpSqlNoPeriod & " and PRT_Payment.IncomeAuto='A1' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
                daTmp.GetDataset(dsTmp, sqlStr, "TmpA1")
                ' Keeps the already-paid sum plus this period within V_SalaryWork. For example,
                ' 20000 paid plus 15000 computed exceeds 30000, so this period gets 10000.
                If Val(dsTmp.Tables("TmpA1").Rows(0)("Sum") & "") + C_Salary.V_SumSalaryNet > C_Salary.V_SalaryWork Then
                    C_Salary.V_SumSalaryNet = C_Salary.V_SalaryWork - Val(dsTmp.Tables("TmpA1").Rows(0)("Sum") & "")
                End If
            End If
        End If
        Dim TmpAllE As Double
        Dim TmpIDNumE As Integer
        C_Salary.V_IncomeAuto = 1
        CheckTemp("A1", TmpAllE, TmpIDNumE)

        ' A non-zero amount or id returned by CheckTemp for A1 replaces the computed salary. A
        ' found id therefore applies its amount even when that amount is 0.
        If TmpAllE <> 0 Or TmpIDNumE <> 0 Then
            C_Salary.V_SumSalaryNet = TmpAllE
            If CK_File = True Then
                chkString = "มีการแก้ไขเงินเดือนหลังการประมวลผลเป็น =  " & C_Salary.V_SumSalaryNet
                File_WriteLine(chkString)
            End If
        End If

        If CK_File = True Then
            chkString = " ------------------- "
            File_WriteLine(chkString)
        End If


        ' Adds the final salary to the social security and provident fund bases, as computed by
        ' Cal_Cal for income code A1.
        C_Salary.A_SumSSFC = C_Salary.A_SumSSFC + (Cal_Cal("SSF", "A1", C_Salary.V_SumSalaryNet))
        'เช็คค่าเงินได้
        C_Salary.A_SumPFC = C_Salary.A_SumPFC + (Cal_Cal("PF", "A1", C_Salary.V_SumSalaryNet))
        ' For this customer code, the A1 config row's Per5 flag adds salary times incomeTypenum to
        ' V_SavingPaySum. This assumes an A1 row exists in dsAdd "Add".
        If ChkCust = "zalnorex" Then
            Dim drri() As DataRow = dsAdd.Tables("Add").Select("IncomeAuto='A1'")
            If IsDBNull(drri(0)("Per5")) = False Then
                If drri(0)("Per5") = True Then
                    C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum + (C_Salary.V_SumSalaryNet * drri(0)("incomeTypenum"))
                End If
            Else
                C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
            End If

        End If

        ' In this special-period case the contribution sums are copied into their Sp counterparts,
        ' and the salary is added directly to both tax totals.
        If ChkCust = "daldevo_hos" And CkPeriodSP = 1 And TmpChkOTSpacial = "Y" And C_Salary.V_SalaryDateWorkB <> 0 Then
            C_Salary.A_SumSSFCSp = C_Salary.A_SumSSFC
            C_Salary.A_SumPFCSp = C_Salary.A_SumPFC
            C_Salary.A_SumTaxSalary = C_Salary.A_SumTaxSalary + C_Salary.V_SumSalaryNet
            C_Salary.A_SumTax = C_Salary.A_SumTax + C_Salary.V_SumSalaryNet
        End If
        ' Each flag is reset first, then set only when both the A1 income config and the
        ' employee's own flag allow it.
        C_Salary.A_ChkTaxSal = False
        C_Salary.A_ChkPFSal = False
        C_Salary.A_ChkSSFSal = False
        C_Salary.A_Chk20Sal = False
        drr = dsAdd.Tables("Add").Select("IncomeAuto='A1' ")
        If drr(0)("IncomeTax") = True And C_Salary.V_TaxChk = True Then
            C_Salary.A_ChkTaxSal = True
        End If
        If drr(0)("IncomeSSF") = True And C_Salary.V_SSFChk = True Then
            C_Salary.A_ChkSSFSal = True
        End If
        If drr(0)("IncomePF") = True And C_Salary.V_PFChk = True Then
            C_Salary.A_ChkPFSal = True
        End If
        If drr(0)("Income20") = True And C_Salary.V_20Chk = True Then
            C_Salary.A_Chk20Sal = True
        End If
    End Function
#End Region
End Class
