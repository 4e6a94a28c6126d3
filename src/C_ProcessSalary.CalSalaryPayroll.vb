' Calculates an employee's base salary for one pay period, the A1 income, and adds it to
' C_Salary.V_SumSalaryNet. The code first loads the period and timesheet data. It then takes
' either a monthly path or a daily path, set by V_TypeProcessSalary. On that path it derives day,
' hour and minute rates, prices the current part of the pay and then the second part held in the
' P-suffixed fields. The total is capped, rounded and possibly replaced by a stored override. SSF,
' PF and tax flags are then set from the A1 row of dsAdd. All results go into shared C_Salary
' fields, and a trace goes to File_WriteLine while CK_File is on. Option Compare Text makes every
' string test here case-insensitive, such as ChkCust and "M".
Option Compare Text

Partial Public Class C_ProcessSalary
    ''' <summary>
    ''' Results are written to C_Salary and class-level fields; the function sets no return value.
    ''' </summary>
    Function Cal_SalaryPayroll()
        Dim adoExecute As New Mydata(adoConn)
        Dim dsTimeSheet As New DataSet

        Dim myData1 As Mydata
        Dim ds1 As DataSet
        Dim chkSI As Boolean
        Dim chkSPD As Boolean
        Dim constr As String

        Dim iA1 As Double
        Dim iA1TypeNum As Integer

        myData1 = New Mydata(adoConn)
        ds1 = New DataSet
        chkSI = False
        chkSPD = True
        constr = ""
        Getincome()
        ' DPM is the inclusive day count of the work period. A start and end 27 days apart give
        ' 28. In special-period mode DPM is fixed at 30. It is read later to top up worked days in
        ' 28- and 29-day periods.
        If CkPeriodSP = 0 Then
            DPM = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_PeriodDateEndWork, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
        Else
            DPM = 30
        End If

        ' Doubling single quotes keeps an apostrophe in the ID from ending the SQL literal. The
        ' same escaping is used in the timesheet query below.
        sqlStr = LoadSQLPayroll.sqlDataPay & "  where PRT_DataPay.PersonID='" & Replace(CStr(C_Salary.V_PersonID), "'", "''") & "' "
        Try
            ' ds1 was just created, so the table may not exist yet; the empty Catch turns the
            ' clear into a no-op in that case.
            ds1.Tables("Period").Clear()
        Catch ex As Exception

        End Try
        myData1.GetDataset(ds1, sqlStr, "Period")
        LoadPeriod()
        Dim i As Integer
        i = 0
        Try
            ds.Tables.Clear()
        Catch ex As Exception

        End Try

        ' The timesheet is filtered by person, period, month and year.
        sqlStr = LoadSQLPayroll.sqlTimeSheet & "  where  PRT_TimeSheet.PersonID='" & Replace(CStr(C_Salary.V_PersonID), "'", "''") & "' and  PRT_TimeSheet.TSPeriod= '" & Replace(C_Salary.V_Period, "'", "''") & "' and PRT_TimeSheet.TSMonth= '" & Replace(C_Salary.V_Month, "'", "''") & "' and PRT_TimeSheet.TSYear= '" & Replace(C_Salary.V_Year, "'", "''") & "'"
        adoExecute.GetDataset(dsTimeSheet, sqlStr, "Period")
        C_Salary.V_SalaryNet = 0
        C_Salary.V_SalaryP = 0
        ChkChangeSalary = False
        ' chkSI is true only when the first TS row has nonzero WorkD and WorkDec. Concatenating ""
        ' turns DBNull into an empty string, so Val gives 0 instead of failing.
        If dsTS.Tables("TS").Rows.Count = 0 Then
            chkSI = False
        Else
            If Val(dsTS.Tables("TS").Rows(i).Item("WorkD") & "") = 0 Or Val(dsTS.Tables("TS").Rows(i).Item("WorkDec") & "") = 0 Then chkSI = False Else chkSI = True
        End If

        If CkPeriodSP = 0 And chkSI = False Then
        Else
        End If

        ' In the "M" (monthly) path V_SalaryWork is a monthly base. In the other path, further
        ' down, it is a rate per day.
        If C_Salary.V_TypeProcessSalary = "M" Then
            ' Example: a base of 30000 over 2 periods gives 15000 per period.
            C_Salary.V_Salary_Period = C_Salary.V_SalaryWork / C_Salary.V_TotalPeriod
            If C_Salary.V_TotalPeriod = 0 And CkPeriodSP = 1 Then C_Salary.V_Salary_Period = 0
            ' For one customer code with a nonzero RateS, the base is scaled before it is split.
            ' Example: 30000 * 1.5 / 2 = 22500.
            If ChkCust = "brasafen" And RateS <> 0 Then C_Salary.V_Salary_Period = C_Salary.V_SalaryWork * RateS / C_Salary.V_TotalPeriod
            If CK_File = True Then
                chkString = ">>> พนักงานรายเดือน <<<" : File_WriteLine(chkString)
                chkString = "ฐานเงินเดือนจริง =" & C_Salary.V_SalaryWork : File_WriteLine(chkString)
                chkString = "จำนวนงวดที่จ่ายเงินเดือน =" & C_Salary.V_TotalPeriod : File_WriteLine(chkString)
                chkString = "ดังนั้น ฐานเงินเดือน/งวด =" & C_Salary.V_Salary_Period : File_WriteLine(chkString)
                chkString = " ------------------- " : File_WriteLine(chkString)
            End If
            ' With "N", the rates divide the full monthly base by the fixed V_MonthProcess.
            ' Otherwise they divide the per-period base by V_RealWD. Example: 30000 over 30 days
            ' and 8 hours gives 1000 a day, 125 an hour and about 2.08 a minute. A V_TimeCut of 2
            ' then gives a deduction of 2000.
            If C_Salary.V_ChkRealWD = "N" Then
                C_Salary.V_SalaryDateD = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess
                C_Salary.V_SalaryDateH = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess
                C_Salary.V_SalaryDateM = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60
                ' For one customer code, an end date in the period prices the deduction on
                ' V_DateWorkD instead of V_TimeCut.
                If ChkCust = "welvelia" Then
                    If CkEndDate = True Then
                        C_Salary.V_SalaryTimeCut = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess * C_Salary.V_DateWorkD
                    Else
                        C_Salary.V_SalaryTimeCut = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess * C_Salary.V_TimeCut
                    End If
                Else
                    C_Salary.V_SalaryTimeCut = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess * C_Salary.V_TimeCut

                End If

                ' Holiday days (V_DateHNormal) are counted with worked days only when the
                ' timesheet is valid and V_CWorkPeriod is "P".
                If chkSI = True And C_Salary.V_TypeProcessSalary = "M" And C_Salary.V_CWorkPeriod = "P" Then
                    C_Salary.V_SalaryTime = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess * (C_Salary.V_DateWorkD + C_Salary.V_DateHNormal)
                Else
                    C_Salary.V_SalaryTime = C_Salary.V_SalaryWork / C_Salary.V_MonthProcess * C_Salary.V_DateWorkD
                End If
            Else
                C_Salary.V_SalaryDateD = C_Salary.V_Salary_Period / C_Salary.V_RealWD
                C_Salary.V_SalaryDateH = C_Salary.V_Salary_Period / C_Salary.V_RealWD / C_Salary.V_HourMProcess
                C_Salary.V_SalaryDateM = C_Salary.V_Salary_Period / C_Salary.V_RealWD / C_Salary.V_HourMProcess / 60
                C_Salary.V_SalaryTimeCut = C_Salary.V_Salary_Period / C_Salary.V_RealWD * C_Salary.V_TimeCut
                If chkSI = True And C_Salary.V_TypeProcessSalary = "M" And C_Salary.V_CWorkPeriod = "P" Then
                    C_Salary.V_SalaryTime = C_Salary.V_Salary_Period / C_Salary.V_RealWD * (C_Salary.V_DateWorkD + C_Salary.V_DateHNormal)
                Else
                    C_Salary.V_SalaryTime = C_Salary.V_Salary_Period / C_Salary.V_RealWD * C_Salary.V_DateWorkD
                End If
            End If

            ' When the salary changed within the period, only a partial period (start or end
            ' inside it) is priced by day. A whole period gets the full base, and the other part
            ' of the pay is added later through the P fields.
            If ChkChangeSalaryWork = True Then
                If CkStartDate = True Or CkEndDate = True Then
                    C_Salary.V_SalaryNet = C_Salary.V_SalaryDateD * (C_Salary.V_DateWorkD + C_Salary.V_DateHNormal)
                Else
                    C_Salary.V_SalaryNet = C_Salary.V_Salary_Period
                End If
            Else
                ' A resignation on the period start date leaves no worked days. The note in constr
                ' is printed in the resignation log below.
                If CkEndDate = True And C_Salary.V_EmpEndDate = C_Salary.V_PeriodDateStartP Then
                    C_Salary.V_DateWorkD = 0
                    constr = "วันที่ลาออก เป็นวันเดียวกับวันที่เริ่มงวด"
                End If
                ' Resignation with period type "D". Periods of 28 or 29 days get 2 or 1 extra
                ' worked days so they count like 30. Example: 20 days in a 28-day period become
                ' 22. V_SalaryTimeCut was computed before this top-up, so the top-up changes pay
                ' only where the net is built from V_DateWorkD.
                If CkEndDate = True And C_Salary.V_SalaryPeriod = "D" Then
                    If ChkCust = "renviza" Then
                        ' For one customer code, resigning on the first day of the period pays
                        ' nothing for it.
                        If CkEndDate = True And C_Salary.V_EmpEndDate = C_Salary.V_PeriodDateStart Then
                            C_Salary.V_SalaryNet = 0
                        Else
                            If DPM = 28 Then

                                C_Salary.V_DateWorkD = C_Salary.V_DateWorkD + 2
                            ElseIf DPM = 29 Then
                                C_Salary.V_DateWorkD = C_Salary.V_DateWorkD + 1
                            End If
                            C_Salary.V_SalaryNet = C_Salary.V_Salary_Period - C_Salary.V_SalaryTimeCut
                        End If
                    Else
                        If DPM = 28 Then

                            C_Salary.V_DateWorkD = C_Salary.V_DateWorkD + 2
                        ElseIf DPM = 29 Then
                            C_Salary.V_DateWorkD = C_Salary.V_DateWorkD + 1
                        End If
                        If ChkCust = "welvelia" Then
                            C_Salary.V_SalaryNet = C_Salary.V_SalaryDateD * (C_Salary.V_DateWorkD + C_Salary.V_DateHNormal)
                        Else
                            C_Salary.V_SalaryNet = C_Salary.V_Salary_Period - C_Salary.V_SalaryTimeCut
                        End If
                    End If

                    If CK_File = True Then
                        chkString = ">>> มีการลาออกระหว่างงวด  <<<" : File_WriteLine(chkString)
                        chkString = constr : File_WriteLine(chkString)
                        chkString = "จำนวนวันทำงาน  >>  " & C_Salary.V_DateWorkD : File_WriteLine(chkString)
                        chkString = "จำนวนเงินต่อวันทำงาน  >>  " & C_Salary.V_SalaryDateD : File_WriteLine(chkString)
                        chkString = "เงินเดือนที่ได้ในงวดนี้ = " & C_Salary.V_SalaryNet : File_WriteLine(chkString)
                        chkString = " ------------------- " : File_WriteLine(chkString)
                    End If
                ElseIf CkEndDate = True And C_Salary.V_SalaryPeriod = "W" Then
                    C_Salary.V_SalaryNet = C_Salary.V_SalaryDateD * (C_Salary.V_DateWorkD + C_Salary.V_DateHNormal)
                    ' For one customer code every rate is rebuilt with V_WDTK as the divisor, and
                    ' the net uses the V_DateWorkDCTK day count. Writing Wd_chk into
                    ' V_MonthProcess makes the P-rate calculation later in this method use the
                    ' same divisor.
                    If ChkCust = "soldato" Then
                        Dim Wd_chk As Integer
                        ' Assigning to an Integer rounds V_WDTK to a whole number of days.
                        Wd_chk = C_Salary.V_WDTK
                        C_Salary.V_SalaryDateD = C_Salary.V_SalaryWork / Wd_chk
                        C_Salary.V_SalaryDateH = C_Salary.V_SalaryWork / Wd_chk / C_Salary.V_HourMProcess
                        C_Salary.V_SalaryDateM = C_Salary.V_SalaryWork / Wd_chk / C_Salary.V_HourMProcess / 60
                        C_Salary.V_SalaryTimeCut = C_Salary.V_SalaryWork / Wd_chk * C_Salary.V_TimeCut
                        C_Salary.V_SalaryTime = C_Salary.V_SalaryWork / Wd_chk * C_Salary.V_DateWorkD
                        C_Salary.V_SalaryNet = C_Salary.V_SalaryDateD * C_Salary.V_DateWorkDCTK
                        C_Salary.V_MonthProcess = Wd_chk
                    End If
                    If CK_File = True Then
                        chkString = ">>> มีการลาออกระหว่างงวด  <<<" : File_WriteLine(chkString)
                        chkString = constr : File_WriteLine(chkString)
                        chkString = "จำนวนวันทำงาน  >>  " & C_Salary.V_DateWorkD : File_WriteLine(chkString)
                        chkString = "จำนวนเงินต่อวันทำงาน  >>  " & C_Salary.V_SalaryDateD : File_WriteLine(chkString)
                        chkString = "เงินเดือนที่ได้ในงวดนี้ = " & C_Salary.V_SalaryNet : File_WriteLine(chkString)
                        chkString = " ------------------- " : File_WriteLine(chkString)

                    End If
                ElseIf CkStartDate = True Then
                    ' Mid-period start: with a valid timesheet, type "D" pays the base minus the
                    ' deduction and other types pay V_SalaryTime. Without one, the pay is the day
                    ' rate times worked days plus holidays.
                    If chkSI = True Then
                        If C_Salary.V_SalaryPeriod = "D" Then
                            C_Salary.V_SalaryNet = C_Salary.V_Salary_Period - C_Salary.V_SalaryTimeCut
                        Else
                            C_Salary.V_SalaryNet = C_Salary.V_SalaryTime
                        End If
                        If ChkCust = "soldato" Then
                            Dim Wd_chk As Integer
                            Wd_chk = C_Salary.V_WDTK
                            C_Salary.V_SalaryDateD = C_Salary.V_SalaryWork / Wd_chk
                            C_Salary.V_SalaryDateH = C_Salary.V_SalaryWork / Wd_chk / C_Salary.V_HourMProcess
                            C_Salary.V_SalaryDateM = C_Salary.V_SalaryWork / Wd_chk / C_Salary.V_HourMProcess / 60
                            C_Salary.V_SalaryTimeCut = C_Salary.V_SalaryWork / Wd_chk * C_Salary.V_TimeCut
                            C_Salary.V_SalaryTime = C_Salary.V_SalaryWork / Wd_chk * C_Salary.V_DateWorkDCTK
                            If C_Salary.V_SalaryPeriod = "D" Then
                                C_Salary.V_SalaryNet = C_Salary.V_Salary_Period - C_Salary.V_SalaryTimeCut
                            Else
                                C_Salary.V_SalaryNet = C_Salary.V_SalaryTime
                            End If
                            C_Salary.V_MonthProcess = Wd_chk
                        End If
                    Else
                        C_Salary.V_SalaryNet = C_Salary.V_SalaryDateD * (C_Salary.V_DateWorkD + C_Salary.V_DateHNormal)
                        If ChkCust = "soldato" Then
                            Dim Wd_chk As Integer
                            Wd_chk = C_Salary.V_WDTK
                            C_Salary.V_SalaryDateD = C_Salary.V_SalaryWork / Wd_chk
                            C_Salary.V_SalaryDateH = C_Salary.V_SalaryWork / Wd_chk / C_Salary.V_HourMProcess
                            C_Salary.V_SalaryDateM = C_Salary.V_SalaryWork / Wd_chk / C_Salary.V_HourMProcess / 60
                            C_Salary.V_SalaryTimeCut = C_Salary.V_SalaryWork / Wd_chk * C_Salary.V_TimeCut
                            C_Salary.V_SalaryTime = C_Salary.V_SalaryWork / Wd_chk * C_Salary.V_DateWorkDCTK
                            If C_Salary.V_SalaryPeriod = "D" Then
                                C_Salary.V_SalaryNet = C_Salary.V_Salary_Period - C_Salary.V_SalaryTimeCut
                            Else
                                C_Salary.V_SalaryNet = C_Salary.V_SalaryTime
                            End If
                            C_Salary.V_MonthProcess = Wd_chk
                        End If
                    End If

                    ' A new starter is never paid more than the full period base. Example: 15500
                    ' computed against a 15000 base gives 15000.
                    If C_Salary.V_SalaryNet > C_Salary.V_Salary_Period Then C_Salary.V_SalaryNet = C_Salary.V_Salary_Period


                    If CK_File = True Then
                        chkString = ">>> มีการเข้างานระหว่างงวด  <<<" : File_WriteLine(chkString)
                        chkString = "จำนวนวันทำงาน  >>  " & C_Salary.V_DateWorkD : File_WriteLine(chkString)
                        chkString = "จำนวนเงินต่อวันทำงาน  >>  " & C_Salary.V_SalaryDateD : File_WriteLine(chkString)
                        chkString = "เงินเดือนที่ได้ในงวดนี้ = " & C_Salary.V_SalaryNet : File_WriteLine(chkString)
                        chkString = " ------------------- " : File_WriteLine(chkString)
                        ' Cleared only while logging, which is also the only time the later
                        ' adjustment summary can print, so that summary is not written after this
                        ' start-of-period log.
                        chkSPD = False
                    End If
                Else
                    ' A full period with no start, end or change gets the base minus the
                    ' deduction. Example: 15000 - 2000 = 13000.
                    C_Salary.V_SalaryNet = C_Salary.V_Salary_Period - C_Salary.V_SalaryTimeCut
                End If
            End If

            If C_Salary.V_SalaryNet < 0 Then
                C_Salary.V_SalaryNet = 0
            Else
            End If
            ' V_SumSalaryNet is added to here and is not reset in this method (only V_SalaryNet
            ' and V_SalaryP are zeroed above), so its starting value comes from the caller.
            C_Salary.V_SumSalaryNet = C_Salary.V_SumSalaryNet + C_Salary.V_SalaryNet + C_Salary.V_SalaryDateWorkB
        Else
            ' Daily path: the day rate is V_SalaryWork itself. Example: 400 a day and 8 hours,
            ' with 20 days, 4 hours and 30 minutes, gives 8000 + 200 + 25 = 8225.
            C_Salary.V_SalaryDateD = C_Salary.V_SalaryWork
            C_Salary.V_SalaryDateH = C_Salary.V_SalaryWork / C_Salary.V_HourMProcess
            C_Salary.V_SalaryDateM = C_Salary.V_SalaryWork / C_Salary.V_HourMProcess / 60
            ' In this special-period case the net stays at the 0 set above, so only
            ' V_SalaryDateWorkB is added to the sum.
            If ChkCust = "daldevo_hos" And CkPeriodSP = 1 And TmpChkOTSpacial = "Y" And C_Salary.V_SalaryDateWorkB <> 0 Then
            Else
                C_Salary.V_SalaryNet = C_Salary.V_DateWorkD * C_Salary.V_SalaryWork
                C_Salary.V_SalaryNet = C_Salary.V_SalaryNet + C_Salary.V_DateWorkH * C_Salary.V_SalaryDateH
                C_Salary.V_SalaryNet = C_Salary.V_SalaryNet + C_Salary.V_DateWorkM * C_Salary.V_SalaryDateM
                If C_Salary.V_SalaryNet < 0 Then
                    C_Salary.V_SalaryNet = 0
                Else
                End If
            End If
            C_Salary.V_SumSalaryNet = C_Salary.V_SumSalaryNet + C_Salary.V_SalaryNet + C_Salary.V_SalaryDateWorkB
        End If

        ' The P values repeat the same divisor scheme on V_SalaryDiffWork.
        If C_Salary.V_TypeProcessSalary = "M" Then
            If C_Salary.V_ChkRealWD = "N" Then
                C_Salary.V_SalaryDateDP = C_Salary.V_SalaryDiffWork / C_Salary.V_MonthProcess
                C_Salary.V_SalaryDateHP = C_Salary.V_SalaryDiffWork / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess
                C_Salary.V_SalaryDateMP = C_Salary.V_SalaryDiffWork / C_Salary.V_MonthProcess / C_Salary.V_HourMProcess / 60

                C_Salary.V_Salary_PeriodP = C_Salary.V_SalaryDiffWork / C_Salary.V_TotalPeriod
                C_Salary.V_SalaryTimeCutP = C_Salary.V_SalaryDiffWork / C_Salary.V_MonthProcess * C_Salary.V_TimeCutP
            Else
                C_Salary.V_SalaryDateDP = C_Salary.V_SalaryDiffWork / C_Salary.V_RealWD
                C_Salary.V_SalaryDateHP = C_Salary.V_SalaryDiffWork / C_Salary.V_RealWD / C_Salary.V_HourMProcess
                C_Salary.V_SalaryDateMP = C_Salary.V_SalaryDiffWork / C_Salary.V_RealWD / C_Salary.V_HourMProcess / 60

                C_Salary.V_Salary_PeriodP = C_Salary.V_SalaryDiffWork / C_Salary.V_TotalPeriod
                C_Salary.V_SalaryTimeCutP = C_Salary.V_SalaryDiffWork / C_Salary.V_RealWD * C_Salary.V_TimeCutP
            End If
            ' With no in-period change and fixed-month division, day counts of 28, 29 and 31
            ' become 30. A full month of P days then pays exactly the full amount. Example: 3000 /
            ' 30 = 100 a day, and 31 days count as 30, giving 3000.
            If Not ChkChangeSalaryWork = True Then
                If C_Salary.V_ChkRealWD = "N" Then
                    If C_Salary.V_DateWorkDP = 31 Then C_Salary.V_DateWorkDP = 30
                    If C_Salary.V_DateWorkDP = 28 Then C_Salary.V_DateWorkDP = 30
                    If C_Salary.V_DateWorkDP = 29 Then C_Salary.V_DateWorkDP = 30
                End If
            End If

            C_Salary.V_SalaryNetP = C_Salary.V_SalaryDateDP * (C_Salary.V_DateWorkDP + C_Salary.V_DateHNormalP)
            ' A negative P amount is handled only when there is a salary-change row whose date
            ' equals the work-period start. The P part is then dropped, and the sum is replaced by
            ' one period of V_SalaryWorkP, discarding what was accumulated.
            If C_Salary.V_SalaryNetP < 0 Then
                If dsChangeSal.Tables("ChangeSal").Rows.Count > 0 Then
                    If C_Salary.V_PeriodDateStartWork = C_Salary.V_SalaryDiffChangeDate Then
                        C_Salary.V_SalaryNetP = 0
                        C_Salary.V_SumSalaryNet = C_Salary.V_SalaryWorkP / C_Salary.V_TotalPeriod
                    End If
                End If

            Else

            End If
            ' The B amount of the second part is added whether or not the cap below applies.
            C_Salary.V_SumSalaryNet = C_Salary.V_SumSalaryNet + C_Salary.V_SalaryNetP + C_Salary.V_SalaryDateWorkBP
            ' The combined amount is capped at the sum of both period bases. This applies to the
            ' listed clients, or in fixed-month mode for all clients except valbelia. It is skipped
            ' when the previous daily rate is negative and always skipped for galvaro.
            If ChkCust <> "galvaro" Then
                If C_Salary.V_SalaryDateDP < 0 Then

                ElseIf ChkCust = "quavibex" Or ChkCust = "evrevel" Or ChkCust = "calvoza" Or (C_Salary.V_ChkRealWD = "N" And ChkCust <> "valbelia") Then
                    If C_Salary.V_SumSalaryNet > C_Salary.V_Salary_PeriodP + C_Salary.V_Salary_Period Then
                        C_Salary.V_SumSalaryNet = C_Salary.V_Salary_PeriodP + C_Salary.V_Salary_Period
                    End If
                End If
            End If

            ' For one customer code with an in-period change, the sum is rebuilt from two parts
            ' priced with the V_WDTK divisor. One part is V_SalaryWorkP over V_DateWorkDPCTK days
            ' plus V_DateWorkHP hours. The other is V_SalaryWork over V_DateWorkDCTK days plus
            ' V_DateWorkH hours. The B amounts added earlier are not part of the rebuilt sum.
            ' Example: with 26 days, 26000 for 10 days plus 31200 for 16 days gives 10000 + 19200.
            If ChkCust = "soldato" And ChkChangeSalaryWork = True Then
                C_Salary.V_SumSalaryNet = 0
                Dim Wd_chk As Integer
                Wd_chk = C_Salary.V_WDTK
                C_Salary.V_SalaryDateDP = C_Salary.V_SalaryWorkP / C_Salary.V_WDTK
                C_Salary.V_SalaryDateHP = C_Salary.V_SalaryWorkP / C_Salary.V_WDTK / C_Salary.V_HourMProcess
                C_Salary.V_SalaryDateMP = C_Salary.V_SalaryWorkP / C_Salary.V_WDTK / C_Salary.V_HourMProcess / 60
                C_Salary.V_Salary_PeriodP = C_Salary.V_SalaryWorkP / C_Salary.V_TotalPeriod
                C_Salary.V_SalaryTimeCutP = C_Salary.V_SalaryWorkP / C_Salary.V_WDTK * C_Salary.V_TimeCutP
                C_Salary.V_SalaryNetP = C_Salary.V_SalaryDateDP * C_Salary.V_DateWorkDPCTK
                C_Salary.V_SumSalaryNet += C_Salary.V_SalaryNetP + (C_Salary.V_SalaryDateHP * C_Salary.V_DateWorkHP)

                C_Salary.V_SalaryDateDP = C_Salary.V_SalaryWork / C_Salary.V_WDTK
                C_Salary.V_SalaryDateHP = C_Salary.V_SalaryWork / C_Salary.V_WDTK / C_Salary.V_HourMProcess
                C_Salary.V_SalaryDateMP = C_Salary.V_SalaryWork / C_Salary.V_WDTK / C_Salary.V_HourMProcess / 60
                C_Salary.V_Salary_PeriodP = C_Salary.V_SalaryWork / C_Salary.V_TotalPeriod
                C_Salary.V_SalaryTimeCutP = C_Salary.V_SalaryWork / C_Salary.V_WDTK * C_Salary.V_TimeCut
                C_Salary.V_SalaryNetP = C_Salary.V_SalaryDateDP * C_Salary.V_DateWorkDCTK
                C_Salary.V_SumSalaryNet += C_Salary.V_SalaryNetP
                C_Salary.V_SumSalaryNet += (C_Salary.V_SalaryDateHP * C_Salary.V_DateWorkH)
            End If
        Else
            ' Daily path for the second part: V_SalaryWorkP is treated as a day rate, and days,
            ' hours and minutes are priced as in the first part.
            C_Salary.V_SalaryDateDP = C_Salary.V_SalaryWorkP
            C_Salary.V_SalaryDateHP = C_Salary.V_SalaryWorkP / C_Salary.V_HourMProcess
            C_Salary.V_SalaryDateMP = C_Salary.V_SalaryWorkP / C_Salary.V_HourMProcess / 60
            C_Salary.V_SalaryNetP = C_Salary.V_DateWorkDP * C_Salary.V_SalaryWorkP
            C_Salary.V_SalaryNetP = C_Salary.V_SalaryNetP + C_Salary.V_DateWorkHP * (C_Salary.V_SalaryWorkP / C_Salary.V_HourMProcess)
            C_Salary.V_SalaryNetP = C_Salary.V_SalaryNetP + C_Salary.V_DateWorkMP * (C_Salary.V_SalaryWorkP / C_Salary.V_HourMProcess) / 60
            C_Salary.V_SumSalaryNet = C_Salary.V_SumSalaryNet + C_Salary.V_SalaryNetP + C_Salary.V_SalaryDateWorkBP
        End If

        ' The zero is applied before rounding and before the override check, so a stored override
        ' can still set an amount.
        If CkEndDateNoPay = True Then C_Salary.V_SumSalaryNet = 0

        C_Salary.V_SumSalaryNet = RoundM(C_Salary.V_SumSalaryNet, "Sal")
        ' For one customer code with no salary change, A1 amounts already paid under the
        ' TmpSqlNoPeriod filter plus this one may not exceed the monthly base. Example: 15000
        ' already paid and 16000 now, against a base of 30000, is cut to 15000.
        If ChkCust = "outsource" Then
            If ChkChangeSalaryWork = True Or ChkChangeSalary = True Then
            Else
                Try
                    dsTmp.Clear()
                Catch ex As Exception

                End Try
                sqlStr = LoadSQLPayroll.sqlSumAmount & " where " & TmpSqlNoPeriod & " and PRT_Payment.IncomeAuto='A1' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
                daTmp.GetDataset(dsTmp, sqlStr, "TmpA1")
                If C_Salary.V_TypeProcessSalary = "M" Then

                    If Val(dsTmp.Tables("TmpA1").Rows(0)("Sum") & "") + C_Salary.V_SumSalaryNet > C_Salary.V_SalaryWork Then
                        C_Salary.V_SumSalaryNet = C_Salary.V_SalaryWork - Val(dsTmp.Tables("TmpA1").Rows(0)("Sum") & "")
                    End If
                End If

            End If

        End If

        ' The logged base is rebuilt as the period amount times the period count.
        If CK_File = True Then
            If chkSPD = True Then
                chkString = ">>> ปรับเงินเดือน <<<" : File_WriteLine(chkString)
                chkString = "ฐานเงินเดือนที่ปรับใหม่ =" & C_Salary.V_SumSalaryNet * C_Salary.V_TotalPeriod : File_WriteLine(chkString)
                chkString = "จำนวนงวดที่จ่ายเงินเดือน =" & C_Salary.V_TotalPeriod : File_WriteLine(chkString)
                chkString = "ดังนั้น ฐานเงินเดือน/งวด =" & C_Salary.V_SumSalaryNet : File_WriteLine(chkString)
            End If
        End If
        ' If CheckTemp leaves either value nonzero, iA1 replaces the computed total. A nonzero
        ' type with an amount of 0 therefore sets the total to 0.
        Call CheckTemp("A1", iA1, iA1TypeNum)
        If iA1 <> 0 Or iA1TypeNum <> 0 Then
            C_Salary.V_SumSalaryNet = iA1

            If CK_File = True Then
                chkString = "มีการแก้ไขเงินเดือนหลังการประมวลผลเป็น =  " & C_Salary.V_SumSalaryNet : File_WriteLine(chkString)
                chkString = " ------------------- " : File_WriteLine(chkString)
            End If
        End If
        ' SSF and PF amounts are added after the override, so they follow the final A1 total.
        C_Salary.A_SumSSFC = C_Salary.A_SumSSFC + Cal_Cal("SSF", "A1", C_Salary.V_SumSalaryNet)
        C_Salary.A_SumPFC = C_Salary.A_SumPFC + Cal_Cal("PF", "A1", C_Salary.V_SumSalaryNet)
        ' For one customer code, an A1 config row with Per5 set adds the total times incomeTypenum
        ' to V_SavingPaySum. drA1(0) needs an A1 row in dsAdd.
        If ChkCust = "zalnorex" Then
            Dim drA1 As DataRow()
            drA1 = dsAdd.Tables("Add").Select("IncomeAuto='A1'")
            If Not IsDBNull(drA1(0).Item("Per5")) Then
                If drA1(0).Item("Per5") = True Then
                    C_Salary.V_SavingPaySum += (C_Salary.V_SumSalaryNet * drA1(0).Item("incomeTypenum"))
                End If
            Else
                C_Salary.V_SavingPaySum = C_Salary.V_SavingPaySum
            End If

        End If
        ' In this special-period case the SSF and PF totals are copied to the Sp fields, and the
        ' A1 total is added to both tax totals.
        If ChkCust = "daldevo_hos" And CkPeriodSP = 1 And TmpChkOTSpacial = "Y" And C_Salary.V_SalaryDateWorkB <> 0 Then
            C_Salary.A_SumSSFCSp = C_Salary.A_SumSSFC
            C_Salary.A_SumPFCSp = C_Salary.A_SumPFC
            C_Salary.A_SumTaxSalary = C_Salary.A_SumTaxSalary + C_Salary.V_SumSalaryNet
            C_Salary.A_SumTax = C_Salary.A_SumTax + C_Salary.V_SumSalaryNet

        End If
        ' Each flag is reset first, then set only when the A1 config column and the employee's
        ' matching flag are both true.
        C_Salary.A_ChkTaxSal = False : C_Salary.A_ChkPFSal = False : C_Salary.A_ChkSSFSal = False : C_Salary.A_Chk20Sal = False
        DRR = dsAdd.Tables("Add").Select("IncomeAuto='A1' ")
        If DRR(0).Item("IncomeTax") = True And C_Salary.V_TaxChk = True Then C_Salary.A_ChkTaxSal = True
        If DRR(0).Item("IncomeSSF") = True And C_Salary.V_SSFChk = True Then C_Salary.A_ChkSSFSal = True
        If DRR(0).Item("IncomePF") = True And C_Salary.V_PFChk = True Then C_Salary.A_ChkPFSal = True
        If DRR(0).Item("Income20") = True And C_Salary.V_20Chk = True Then C_Salary.A_Chk20Sal = True
    End Function

End Class
