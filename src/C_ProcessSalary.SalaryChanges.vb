' Looks up salary-change records in PNT_ChangeSalary for the current person and turns them into
' old, new and difference salaries for three period windows (work, allowance base and overtime),
' written into shared C_Salary fields and module flags. FindSalary_ChangeSalary reuses one
' "ChangeSal" table in dsChangeSal for each query, clearing it before each fill so each block
' reads only its own result, and its later blocks read flags set by earlier ones. PeriodAllowFix
' counts the pay periods left for an income item, and GetAmountFixChange prorates an allowance
' over the work period from a row already loaded into dsChangeAllw. Option Compare Text makes
' every string "=" here, including the ChkCust checks, case-insensitive.
Option Compare Text

Partial Public Class C_ProcessSalary



    ''' <summary>
    ''' Most queries here sort by Salaryid descending, so Rows(0) is the change with the highest id,
    ''' and its NewSalary/OldSalary pair drives each window's result.
    ''' </summary>
    Public Sub FindSalary_ChangeSalary()

        ' The OR sits inside parentheses, so the PersonID filter applies to both date tests. In
        ' "P"/"D" processing, any change after the current work-period start also matches, while
        ' otherwise only a change dated exactly on that start does.
        If C_Salary.V_SalaryCal = "P" And C_Salary.V_TypeProcessSalary = "D" Then
            sqlStr = "select * from PNT_ChangeSalary Where ( ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and ChangeDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "'  " & _
                    "or (ChangeDate > '" & ConvertDate(C_Salary.V_PeriodDateStartWork) & "' ) )" & _
                    " and PersonID = " & C_Salary.V_PersonID & " order by Salaryid desc "
        Else
            sqlStr = "select * from PNT_ChangeSalary Where ( ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and ChangeDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "'  " & _
                    "or (ChangeDate = '" & ConvertDate(C_Salary.V_PeriodDateStartWork) & "' ) )" & _
                    " and PersonID = " & C_Salary.V_PersonID & " order by Salaryid desc "
        End If
        Try
            ' The Try absorbs the first call, when the table does not yet exist and Tables returns
            ' Nothing.
            dsChangeSal.Tables("ChangeSal").Clear()
        Catch ex As Exception
        End Try
        daChangeSal.GetDataset(dsChangeSal, sqlStr, "ChangeSal")
        ' Example: NewSalary 25000 and OldSalary 22000 give V_SalaryDiffWork 3000. With no match,
        ' the work salary falls back to V_Salary with a zero difference.
        If dsChangeSal.Tables("ChangeSal").Rows.Count > 0 Then
            ChkChangeSalaryWork = True
            C_Salary.V_SalaryWorkP = CDbl(dsChangeSal.Tables("ChangeSal").Rows(0).Item("NewSalary"))
            C_Salary.V_SalaryWork = CDbl(dsChangeSal.Tables("ChangeSal").Rows(0).Item("OldSalary"))
            C_Salary.V_SalaryDiffWork = C_Salary.V_SalaryWorkP - C_Salary.V_SalaryWork
        Else
            ChkChangeSalaryWork = False
            C_Salary.V_SalaryWorkP = 0
            C_Salary.V_SalaryWork = C_Salary.V_Salary
            C_Salary.V_SalaryDiffWork = 0
        End If

        If ChkCust = "solnetec" Then
            sqlStr = "select * from PNT_ChangeSalary Where ( ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartOTP) & "' and ChangeDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndOTP) & "'  " & _
                  "or (ChangeDate = '" & ConvertDate(C_Salary.V_PeriodDateStartOT) & "' ) )" & _
                  " and PersonID = " & C_Salary.V_PersonID & " "
        Else
            sqlStr = "select * from PNT_ChangeSalary Where  ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartP) & "' and ChangeDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndP) & "'  " & _
                  " and PersonID = " & C_Salary.V_PersonID & " order by Salaryid desc"
            Try
                dsChangeSal.Tables("ChangeALLE").Clear()
            Catch ex As Exception
            End Try
            daChangeSal.GetDataset(dsChangeSal, sqlStr, "ChangeALLE")
            ' The range runs from the previous period start to the previous work-period end, and
            ' one ChkCust value narrows it to the previous work period alone.
            sqlStr = "select * from PNT_ChangeSalary Where  ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartP) & "' and ChangeDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "'  " & _
                   " and PersonID = " & C_Salary.V_PersonID & " order by Salaryid desc "
            If ChkCust = "zaldezo" Then
                sqlStr = "select * from PNT_ChangeSalary Where  ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartWorkP) & "' and ChangeDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "'  " & _
                      " and PersonID = " & C_Salary.V_PersonID & " order by Salaryid desc "
            End If
        End If

        Try
            dsChangeSal.Tables("ChangeSal").Clear()
        Catch ex As Exception
        End Try
        daChangeSal.GetDataset(dsChangeSal, sqlStr, "ChangeSal")
        If dsChangeSal.Tables("ChangeSal").Rows.Count > 0 Then
            ' The date of the chosen change is kept in V_SalaryDiffChangeDate for use outside this
            ' method.
            C_Salary.V_SalaryDiffChangeDate = CDate(dsChangeSal.Tables("ChangeSal").Rows(0).Item("Changedate"))
            ChkChangeSalaryALLB = True
            ' The new salary counts only when "ChangeALLE" has rows or was never created.
            ' Otherwise V_SalaryALLBP is 0, yet OldSalary is still read, so the difference becomes
            ' minus the old salary.
            If dsChangeSal.Tables("ChangeALLE") Is Nothing OrElse dsChangeSal.Tables("ChangeALLE").Rows.Count > 0 Then
                C_Salary.V_SalaryALLBP = CDbl(dsChangeSal.Tables("ChangeSal").Rows(0).Item("NewSalary"))
            Else
                C_Salary.V_SalaryALLBP = 0
            End If
            C_Salary.V_SalaryALLB = CDbl(dsChangeSal.Tables("ChangeSal").Rows(0).Item("OldSalary"))
            C_Salary.V_SalaryDiffALLB = C_Salary.V_SalaryALLBP - C_Salary.V_SalaryALLB
        Else
            ChkChangeSalaryALLB = False
            ' With no change found, monthly processing for this ChkCust value keeps V_Salary as
            ' the new base instead of 0.
            If C_Salary.V_TypeProcessSalary = "M" And ChkCust = "zaldezo" Then
                C_Salary.V_SalaryALLBP = C_Salary.V_Salary
            Else
                C_Salary.V_SalaryALLBP = 0
            End If
            C_Salary.V_SalaryALLB = C_Salary.V_Salary
            C_Salary.V_SalaryDiffALLB = 0
        End If

        sqlStr = "select * from PNT_ChangeSalary Where ( ChangeDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartOTP) & "' and ChangeDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndOTP) & "'  " & _
                    "or (ChangeDate = '" & ConvertDate(C_Salary.V_PeriodDateStartOT) & "' ) )" & _
                    " and PersonID = " & C_Salary.V_PersonID & "  order by Salaryid desc"
        Try
            dsChangeSal.Tables("ChangeSal").Clear()
        Catch ex As Exception
        End Try
        daChangeSal.GetDataset(dsChangeSal, sqlStr, "ChangeSal")
        If dsChangeSal.Tables("ChangeSal").Rows.Count > 0 Then
            ' For this ChkCust value, both sides come from NewSalary, so V_SalaryDiffOT is always
            ' 0 when a change exists.
            If ChkCust = "miravik" Then
                ChkChangeSalaryOT = True
                C_Salary.V_SalaryOTP = CDbl(dsChangeSal.Tables("ChangeSal").Rows(0).Item("NewSalary"))
                C_Salary.V_SalaryOT = CDbl(dsChangeSal.Tables("ChangeSal").Rows(0).Item("NewSalary"))
                C_Salary.V_SalaryDiffOT = C_Salary.V_SalaryOTP - C_Salary.V_SalaryOT
            Else
                ChkChangeSalaryOT = True
                C_Salary.V_SalaryOTP = CDbl(dsChangeSal.Tables("ChangeSal").Rows(0).Item("NewSalary"))
                C_Salary.V_SalaryOT = CDbl(dsChangeSal.Tables("ChangeSal").Rows(0).Item("OldSalary"))
                C_Salary.V_SalaryDiffOT = C_Salary.V_SalaryOTP - C_Salary.V_SalaryOT
            End If
        Else
            ChkChangeSalaryOT = False
            C_Salary.V_SalaryOTP = 0
            C_Salary.V_SalaryOT = C_Salary.V_Salary
            C_Salary.V_SalaryDiffOT = 0

            ' This depends on ChkChangeSalaryWork and ChkChangeSalaryALLB set earlier in this
            ' method: a work or allowance-base change without an overtime change still sets
            ' V_SalaryOTP to the current salary.
            If ChkCust = "agility" Then
                If ChkChangeSalaryWork = True Or ChkChangeSalaryALLB = True Then
                    C_Salary.V_SalaryOTP = C_Salary.V_Salary
                End If
            End If

        End If

        ' TmpDiffSalary receives the work-window difference computed in the first block.
        TmpDiffSalary = C_Salary.V_SalaryDiffWork

    End Sub

    ''' <summary>
    ''' Sets PeriodFixTotal to the periods left in the year plus the periods of this year not yet
    ''' paid. Example: TmpPeriodTotal 2 and V_Month "5" give 2*12 - 5*2 = 14. If 1 distinct
    ''' PayPeriod is found, that becomes 14 + (2 - 1) = 15.
    ''' </summary>
    Public Function PeriodAllowFix(ByVal TmpPeriodTotal As Integer)
        Dim daPeriodAllow As New Mydata(adoConn)
        Dim dsPeriodAllow As New DataSet
        Dim TmpCount As Integer
        ' Val turns a non-numeric month into 0. When CkPeriodSP is non-zero, a month-12 result of
        ' 0 is raised to 1.
        If CkPeriodSP = 0 Then
            PeriodFixTotal = (TmpPeriodTotal * 12) - (Val(C_Salary.V_Month) * TmpPeriodTotal)
        Else
            PeriodFixTotal = TmpPeriodTotal * 12 - (Val(C_Salary.V_Month) * TmpPeriodTotal)
            If PeriodFixTotal = 0 Then
                PeriodFixTotal = 1
            End If
        End If


        ' The count is filtered by the year condition in TmpYearPresent, the IncomeAuto of the
        ' current row dr, and persons of CompanyID. A COUNT with no GROUP BY returns one row, so
        ' Rows(0) exists even when nothing matches.
        sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod From PRT_Payment where " & TmpYearPresent & " and IncomeAuto='" & dr.Item("IncomeAuto") & "' " & _
                 " and Personid in (select personid from pnt_person where companyid = " & CompanyID & " ) "
        Try
            dsPeriodAllow.Tables("Count").Clear()
        Catch ex As Exception

        End Try

        daPeriodAllow.GetDataset(dsPeriodAllow, sqlStr, "Count")
        TmpCount = dsPeriodAllow.Tables("Count").Rows(0).Item("SumPeriod")

        PeriodFixTotal = PeriodFixTotal + (TmpPeriodTotal - TmpCount)

    End Function
    ''' <summary>
    ''' With V_ProAmountFix "Y", prorates AmountAllwOld by the days its old range
    ''' (SDDateOld..EDDateOld, where null means open-ended) overlaps the work period, at
    ''' AmountAllwOld / V_MonthProcess per day, counting both end days. Otherwise it returns
    ''' AmountAllw unchanged.
    ''' </summary>
    Public Function GetAmountFixChange() As Double
        Dim TDiffDate As Integer
        Dim ChkCase As String
        Dim Tmp As Double
        Dim drChange As DataRow

        ' Only the first row is used, and an empty table throws here.
        drChange = dsChangeAllw.Tables("ChangeAllw").Rows(0)
        If C_Salary.V_ProAmountFix = "Y" Then

            If IsDBNull(drChange.Item("SDDateOld")) = True And IsDBNull(drChange.Item("EDDateOld")) = True Then
                ChkCase = "A1"
                Tmp = drChange.Item("AmountAllwOld")
            End If

            If IsDBNull(drChange.Item("SDDateOld")) = True And IsDBNull(drChange.Item("EDDateOld")) = False Then
                ChkCase = "A2"
                ' Example: period 1st-30th, EDDateOld on the 10th, V_MonthProcess 30, amount 3000
                ' gives 10 days and 3000/30*10 = 1000. An end on or after the period end pays the
                ' full amount.
                If drChange.Item("EDDateOld") < C_Salary.V_PeriodDateStartWork Then
                    Tmp = 0
                Else
                    If drChange.Item("EDDateOld") < C_Salary.V_PeriodDateEndWork Then
                        TDiffDate = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, CDate(drChange.Item("EDDateOld"))) + 1
                        Tmp = (drChange.Item("AmountAllwOld") / C_Salary.V_MonthProcess) * TDiffDate
                    Else
                        Tmp = drChange.Item("AmountAllwOld")
                    End If
                End If
            End If

            ' An open end with a start inside the period pays from SDDateOld through the period
            ' end. A start before the period pays in full, and a start on or after the period end
            ' pays 0.
            If IsDBNull(drChange.Item("SDDateOld")) = False And IsDBNull(drChange.Item("EDDateOld")) = True Then
                ChkCase = "A3"
                If drChange.Item("SDDateOld") < C_Salary.V_PeriodDateStartWork Then
                    Tmp = drChange.Item("AmountAllwOld")
                Else
                    If drChange.Item("SDDateOld") < C_Salary.V_PeriodDateEndWork Then
                        TDiffDate = DateDiff(DateInterval.Day, CDate(drChange.Item("SDDateOld")), C_Salary.V_PeriodDateEndWork) + 1
                        Tmp = (drChange.Item("AmountAllwOld") / C_Salary.V_MonthProcess) * TDiffDate
                    Else
                        Tmp = 0
                    End If
                End If
            End If

            ' These three checks are separate Ifs. An SDDateOld equal to V_PeriodDateEndWork
            ' matches none of them, so Tmp stays at its default 0.
            If IsDBNull(drChange.Item("SDDateOld")) = False And IsDBNull(drChange.Item("EDDateOld")) = False Then

                If drChange.Item("SDDateOld") < C_Salary.V_PeriodDateStartWork Then
                    If drChange.Item("EDDateOld") < C_Salary.V_PeriodDateStartWork Then
                        ChkCase = "A4.1"
                        Tmp = 0
                    Else
                        If drChange.Item("EDDateOld") < C_Salary.V_PeriodDateEndWork Then
                            ChkCase = "A4.2"
                            TDiffDate = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, CDate(drChange.Item("EDDateOld"))) + 1
                            Tmp = (drChange.Item("AmountAllwOld") / C_Salary.V_MonthProcess) * TDiffDate
                        Else
                            Tmp = drChange.Item("AmountAllwOld")
                            ChkCase = "A4.3"
                        End If
                    End If
                End If

                If drChange.Item("SDDateOld") >= C_Salary.V_PeriodDateStartWork And drChange.Item("SDDateOld") < C_Salary.V_PeriodDateEndWork Then
                    If drChange.Item("EDDateOld") < C_Salary.V_PeriodDateEndWork Then
                        ChkCase = "A4.4"
                        ' Example: old range 5th-14th, both inside the period, gives 10 days at
                        ' the daily rate.
                        TDiffDate = DateDiff(DateInterval.Day, CDate(drChange.Item("SDDateOld")), CDate(drChange.Item("EDDateOld"))) + 1
                        Tmp = (drChange.Item("AmountAllwOld") / C_Salary.V_MonthProcess) * TDiffDate
                    Else
                        ChkCase = "A4.5"
                        TDiffDate = DateDiff(DateInterval.Day, CDate(drChange.Item("SDDateOld")), C_Salary.V_PeriodDateEndWork) + 1
                        Tmp = (drChange.Item("AmountAllwOld") / C_Salary.V_MonthProcess) * TDiffDate
                    End If
                End If

                If drChange.Item("SDDateOld") > C_Salary.V_PeriodDateEndWork Then
                    ChkCase = "A4.6"
                    Tmp = 0
                End If

            End If
            ' A new allowance starting exactly on the work-period start replaces the prorated old
            ' amount with the full AmountAllw.
            If IsDBNull(drChange.Item("SDDate")) = False Then
                If drChange.Item("SDDate") = C_Salary.V_PeriodDateStartWork Then
                    Tmp = drChange.Item("AmountAllw")
                End If
            End If
        Else
            Tmp = drChange.Item("AmountAllw")
        End If

        Return Tmp
    End Function

End Class
