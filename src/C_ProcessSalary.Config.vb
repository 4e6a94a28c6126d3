' Copies payroll settings held in this class's Tmp-prefixed fields (and CPSOver) into fields on
' C_Salary, one group per method: deductions, tax brackets, payroll and company options, provident
' fund, and rounding. The loan and accident methods instead reload rows from the database into
' datasets, clearing old rows first. GetConfigPF reads C_Salary's period dates and V_Month, so
' those must be set before it is called. Option Compare Text makes string comparisons such as
' ChkCust = "kobe" ignore case.
Option Compare Text
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class C_ProcessSalary

    'Declare for ReduceInComeTax

    Public Sub GetReduce()
        ' Copies each deduction and allowance setting straight across with no checks. An empty or
        ' default Tmp value reaches C_Salary unchanged.
        C_Salary.V_PersonPercent = TmpPersonPercent
        C_Salary.V_PersonMoney = TmpPersonMoney
        C_Salary.V_Donate = TmpDonate
        C_Salary.V_ProvidentPay = TmpProvidentPay
        C_Salary.V_ProvidentMax = TmpProvidentMax
        C_Salary.V_ProvidentMaxPay = TmpProvidentMaxPay
        C_Salary.V_Collect = TmpCollect
        C_Salary.V_Comfort = TmpComfort
        C_Salary.V_Person = TmpPerson
        C_Salary.V_PaySpouse = TmpSpouse
        C_Salary.V_Child = TmpChild
        C_Salary.V_ChildYStudy = TmpChildYStudy
        C_Salary.V_ChildNStudy = TmpChildNStudy
        C_Salary.V_Family = TmpFamily
        C_Salary.V_SPFamily = TmpSPFamily
        C_Salary.V_InsurePerson = TmpInsurePerson
        C_Salary.V_InsureSpouse = TmpInsureSpouse
        C_Salary.V_PF = TmpPF
        C_Salary.V_RMFPay = TmpRMFPay
        C_Salary.V_RMFMax = TmpRMFMax
        
        C_Salary.V_StudyPay = TmpStudyPay
        C_Salary.V_StudyMax = TmpStudyMax
        C_Salary.V_SportPay = TmpSportPay
        C_Salary.V_SportMax = TmpSportMax
        C_Salary.V_Interest = TmpInterest
        C_Salary.V_SocialPay = TmpSocialPay
        C_Salary.V_SocialMax = TmpSocialMax
        C_Salary.V_OvrAge = TmpOvrAge
        C_Salary.V_InsParent = TmpInsParent
        C_Salary.V_Home = TmpHome
        ' This field's source is CPSOver, not a Tmp-prefixed field like the rest.
        C_Salary.V_OverCPS = CPSOver
        C_Salary.V_Handicap = TmpHandicap
        C_Salary.V_Tour = TmpTour
        C_Salary.V_PensionInsRate = TmpPensionInsRate
        C_Salary.V_PensionInsNotOver = TmpPensionInsNotOver
        C_Salary.V_Disabled = TmpDisabled
        C_Salary.V_Festival = TmpFestival
        C_Salary.V_Festival_1 = TmpFestival_1
        C_Salary.V_Festival_2 = TmpFestival_2
        C_Salary.V_Shopping = TmpShopping

        ' LTF pay and maximum are set to zero here whatever the stored settings hold. The SSF pair
        ' that follows is copied from its Tmp fields.
        C_Salary.V_LTFPay = 0
        C_Salary.V_LTFMax = 0
        C_Salary.V_SSF_ProPay = TmpSSFPay
        C_Salary.V_SSF_ProMax = TmpSSFMax

        C_Salary.V_HealthMax = TmpHealthMax
        C_Salary.V_PFSavingnationMax = TmpPFSavingnationMax

    End Sub
    Public Sub GetIncomeTax()
        ' Copies ten numbered groups, 1 to 10, each with the same five fields F, T, P, Tax and
        ' Step. A group added or removed on either side needs its five lines changed here.
        C_Salary.F1 = TmpF1
        C_Salary.T1 = TmpT1
        C_Salary.P1 = TmpP1
        C_Salary.Tax1 = TmpTax1
        C_Salary.Step1 = TmpStep1

        C_Salary.F2 = TmpF2
        C_Salary.T2 = TmpT2
        C_Salary.P2 = TmpP2
        C_Salary.Tax2 = TmpTax2
        C_Salary.Step2 = TmpStep2

        C_Salary.F3 = TmpF3
        C_Salary.P3 = TmpP3
        C_Salary.T3 = TmpT3
        C_Salary.Tax3 = TmpTax3
        C_Salary.Step3 = TmpStep3

        C_Salary.F4 = TmpF4
        C_Salary.P4 = TmpP4
        C_Salary.T4 = TmpT4
        C_Salary.Tax4 = TmpTax4
        C_Salary.Step4 = TmpStep4

        C_Salary.F5 = TmpF5
        C_Salary.P5 = TmpP5
        C_Salary.T5 = TmpT5
        C_Salary.Tax5 = TmpTax5
        C_Salary.Step5 = TmpStep5

        C_Salary.F6 = TmpF6
        C_Salary.P6 = TmpP6
        C_Salary.T6 = TmpT6
        C_Salary.Tax6 = TmpTax6
        C_Salary.Step6 = TmpStep6

        C_Salary.F7 = TmpF7
        C_Salary.P7 = TmpP7
        C_Salary.T7 = TmpT7
        C_Salary.Tax7 = TmpTax7
        C_Salary.Step7 = TmpStep7

        C_Salary.F8 = TmpF8
        C_Salary.P8 = TmpP8
        C_Salary.T8 = TmpT8
        C_Salary.Tax8 = TmpTax8
        C_Salary.Step8 = TmpStep8

        C_Salary.F9 = TmpF9
        C_Salary.P9 = TmpP9
        C_Salary.T9 = TmpT9
        C_Salary.Tax9 = TmpTax9
        C_Salary.Step9 = TmpStep9

        C_Salary.F10 = TmpF10
        C_Salary.P10 = TmpP10
        C_Salary.T10 = TmpT10
        C_Salary.Tax10 = TmpTax10
        C_Salary.Step10 = TmpStep10
    End Sub
    Public Sub GetConfigPayroll()

        ' Copies the payroll option flags and SSF limits one to one. The employee (_C) SSF limits
        ' travel next to the company ones.
        C_Salary.V_Chk30 = TmpChk30
        C_Salary.V_ChkRealWD = TmpchkRealWD
        C_Salary.V_TaxCal = TmpTaxCal
        C_Salary.V_SSFCal = TmpSSFCal
        C_Salary.V_SalaryCal = TmpSalaryCal
        C_Salary.V_SSFEmpPay = TmpSSFEmpPay
        C_Salary.V_SSFComPay = TmpSSFComPay
        C_Salary.V_SSFSocailMax = TmpSSFSocailMax
        C_Salary.V_SSFSocailMin = TmpSSFSocailMin
        C_Salary.V_SSFSalaryMax = TmpSSFSalaryMax
        C_Salary.V_SSFSalaryMin = TmpSSFSalaryMin
        C_Salary.V_SalaryPeriod = TmpSalaryPeriod
        C_Salary.V_BaseOTDay = TmpBaseOTDay
        C_Salary.V_BaseOTHour = TmpBaseOTHour
        C_Salary.V_PFCal = TmpPFCal
        C_Salary.V_CWork = TmpCWork
        C_Salary.V_CWorkPeriod = TmpCWorkPeriod
        C_Salary.V_ProAmountFix = TmpProAmountFix
        C_Salary.V_MonthAmountFix = TmpMonthAmountFix
        C_Salary.V_ChkInReg = TmpChkInReg
        C_Salary.V_ChkOTFixProrate = TmpChkOTFixProrate
        C_Salary.V_WDTK = TmpWDTK
        C_Salary.V_chkpercent = Tmpchkpercent
        C_Salary.V_SSFSocailMax_C = TmpSSFSocailMax_C
        C_Salary.V_SSFSocailMin_C = TmpSSFSocailMin_C
        C_Salary.V_ChkTaxResign = TmpChkTaxResign
        C_Salary.V_ChkAB_LFixProrate = TmpChkABL_FixProrate
    End Sub
    Public Sub GetConfigCompany()
        ' Copies the company's absence and leave settings and the five OT settings, numbered 1 to
        ' 5.
        C_Salary.V_CalAbsentDCom = TmpCalAbsentDCom
        C_Salary.V_CalLeaveDCom = TmpCalLeaveDCom
        C_Salary.V_CalAbsentMCom = TmpCalAbsentMCom
        C_Salary.V_CalLeaveMCom = TmpCalLeaveMCom
        C_Salary.V_CalOT1 = TmpCalOT1
        C_Salary.V_CalOT2 = TmpCalOT2
        C_Salary.V_CalOT3 = TmpCalOT3
        C_Salary.V_CalOT4 = TmpCalOT4
        C_Salary.V_CalOT5 = TmpCalOT5
    End Sub


    Public Sub GetConfigPF()
        ' The year, from and to arrays use indexes 1 to 9, and the M, MC, type and condition
        ' arrays use 1 to 3. Index 0 is never copied. Both sides need upper bounds of at least 9
        ' and 3, or the copy throws.
        C_Salary.V_PFType = TmpPFType
        C_Salary.V_PFDate = TmpPFDate
        C_Salary.V_PFYr(1) = TmpPFYr(1)
        C_Salary.V_PFFr(1) = TmpPFFr(1)
        C_Salary.V_PFTo(1) = TmpPFTo(1)
        C_Salary.V_PFYr(2) = TmpPFYr(2)
        C_Salary.V_PFFr(2) = TmpPFFr(2)
        C_Salary.V_PFTo(2) = TmpPFTo(2)
        C_Salary.V_PFYr(3) = TmpPFYr(3)
        C_Salary.V_PFFr(3) = TmpPFFr(3)
        C_Salary.V_PFTo(3) = TmpPFTo(3)
        C_Salary.V_PFYr(4) = TmpPFYr(4)
        C_Salary.V_PFFr(4) = TmpPFFr(4)
        C_Salary.V_PFTo(4) = TmpPFTo(4)
        C_Salary.V_PFYr(5) = TmpPFYr(5)
        C_Salary.V_PFFr(5) = TmpPFFr(5)
        C_Salary.V_PFTo(5) = TmpPFTo(5)
        C_Salary.V_PFYr(6) = TmpPFYr(6)
        C_Salary.V_PFFr(6) = TmpPFFr(6)
        C_Salary.V_PFTo(6) = TmpPFTo(6)
        C_Salary.V_PFYr(7) = TmpPFYr(7)
        C_Salary.V_PFFr(7) = TmpPFFr(7)
        C_Salary.V_PFTo(7) = TmpPFTo(7)
        C_Salary.V_PFYr(8) = TmpPFYr(8)
        C_Salary.V_PFFr(8) = TmpPFFr(8)
        C_Salary.V_PFTo(8) = TmpPFTo(8)
        C_Salary.V_PFYr(9) = TmpPFYr(9)
        C_Salary.V_PFFr(9) = TmpPFFr(9)
        C_Salary.V_PFTo(9) = TmpPFTo(9)
        C_Salary.V_PFM(1) = TmpM(1)
        C_Salary.V_PFM(2) = TmpM(2)
        C_Salary.V_PFM(3) = TmpM(3)
        C_Salary.V_PFMC(1) = TmpMC(1)
        C_Salary.V_PFMC(2) = TmpMC(2)
        C_Salary.V_PFMC(3) = TmpMC(3)
        C_Salary.V_PFM2(1) = TmpM2(1)
        C_Salary.V_PFM2(2) = TmpM2(2)
        C_Salary.V_PFM2(3) = TmpM2(3)
        C_Salary.V_PFM2C(1) = TmpM2C(1)
        C_Salary.V_PFM2C(2) = TmpM2C(2)
        C_Salary.V_PFM2C(3) = TmpM2C(3)
        C_Salary.V_PFBType(1) = TmpType(1)
        C_Salary.V_PFBType(2) = TmpType(2)
        C_Salary.V_PFBType(3) = TmpType(3)
        C_Salary.V_PFBTypeC(1) = TmpTypeC(1)
        C_Salary.V_PFBTypeC(2) = TmpTypeC(2)
        C_Salary.V_PFBTypeC(3) = TmpTypeC(3)
        C_Salary.V_PFCond(1) = TmpCond(1)
        C_Salary.V_PFCond(2) = TmpCond(2)
        C_Salary.V_PFCond(3) = TmpCond(3)
        C_Salary.V_PFCondC(1) = TmpCondC(1)
        C_Salary.V_PFCondC(2) = TmpCondC(2)
        C_Salary.V_PFCondC(3) = TmpCondC(3)

        ' Because of Option Compare Text, "Kobe" or "KOBE" also takes this branch.
        If ChkCust = "kobe" Then
            C_Salary.V_TmpchkcutPF = TmpchkcutPF
            C_Salary.V_TmpcutPFDate = TmpcutPFDate

            Dim str As String
            ' Years above 2500 have 543 subtracted, so 2566 becomes 2023. Other years are used as
            ' they are.
            If C_Salary.V_PeriodDateStart.Year > 2500 Then
                ' A January period takes the year of its end date, and every other month takes the
                ' year of its start date. So a period from 26 December to 25 January, with V_Month
                ' "01", uses the January year.
                If C_Salary.V_Month = "01" Then
                    ' str is a String, so the numeric year is converted to text here.
                    str = C_Salary.V_PeriodDateEnd.Year - 543
                Else
                    str = C_Salary.V_PeriodDateStart.Year - 543
                End If
            Else
                If C_Salary.V_Month = "01" Then
                    str = C_Salary.V_PeriodDateEnd.Year
                Else
                    str = C_Salary.V_PeriodDateStart.Year
                End If
            End If

            ' Keeps the cut-off's day and month and replaces its year with str. Day 15, month 6
            ' and str 2023 give "#15/6/2023#". The result is assigned back to V_TmpcutPFDate and
            ' compared as a date just below.
            C_Salary.V_TmpcutPFDate = "#" + C_Salary.V_TmpcutPFDate.Day.ToString _
                                               + "/" _
                                               + C_Salary.V_TmpcutPFDate.Month.ToString _
                                               + "/" _
                                               + str + "#"

            ' Uses whichever end-work date is later: V_PeriodDateEndWorkP if it is strictly
            ' greater, otherwise V_PeriodDateEndWork. V_TmpchkPFkobe becomes True only when that
            ' date is strictly after the cut-off, so a date equal to the cut-off gives False.
            If C_Salary.V_PeriodDateEndWorkP > C_Salary.V_PeriodDateEndWork Then
                If C_Salary.V_PeriodDateEndWorkP > C_Salary.V_TmpcutPFDate Then
                    C_Salary.V_TmpchkPFkobe = True
                Else
                    C_Salary.V_TmpchkPFkobe = False
                End If
            Else
                If C_Salary.V_PeriodDateEndWork > C_Salary.V_TmpcutPFDate Then
                    C_Salary.V_TmpchkPFkobe = True
                Else
                    C_Salary.V_TmpchkPFkobe = False
                End If
            End If
        End If
        ' Also case-insensitive. Only the nine CG2 from values, indexes 1 to 9, are copied for
        ' this customer.
        If ChkCust = "nine" Then
            C_Salary.V_PFFr_CG2(1) = TmpPFFr_CG2(1)
            C_Salary.V_PFFr_CG2(2) = TmpPFFr_CG2(2)
            C_Salary.V_PFFr_CG2(3) = TmpPFFr_CG2(3)
            C_Salary.V_PFFr_CG2(4) = TmpPFFr_CG2(4)
            C_Salary.V_PFFr_CG2(5) = TmpPFFr_CG2(5)
            C_Salary.V_PFFr_CG2(6) = TmpPFFr_CG2(6)
            C_Salary.V_PFFr_CG2(7) = TmpPFFr_CG2(7)
            C_Salary.V_PFFr_CG2(8) = TmpPFFr_CG2(8)
            C_Salary.V_PFFr_CG2(9) = TmpPFFr_CG2(9)
        End If
    End Sub

    Public Sub GetRound()
        ' V_SumRound sets how many rounding rows are copied. Zero or a negative count copies none.
        ' The arrays on both sides must reach index V_SumRound, and row 0 is never copied.
        C_Salary.V_SumRound = TmpSumRound
        Dim i As Integer
        For i = 1 To C_Salary.V_SumRound
            ' Each row carries a type, a check flag and five F/T/P triples, all copied at the same
            ' index i.
            C_Salary.V_RoundType(i) = TmpRoundType(i)
            C_Salary.V_RoundChk(i) = TmpRoundChk(i)
            C_Salary.V_RoundF1(i) = TmpRoundF1(i)
            C_Salary.V_RoundT1(i) = TmpRoundT1(i)
            C_Salary.V_RoundP1(i) = TmpRoundP1(i)
            C_Salary.V_RoundF2(i) = TmpRoundF2(i)
            C_Salary.V_RoundT2(i) = TmpRoundT2(i)
            C_Salary.V_RoundP2(i) = TmpRoundP2(i)
            C_Salary.V_RoundF3(i) = TmpRoundF3(i)
            C_Salary.V_RoundT3(i) = TmpRoundT3(i)
            C_Salary.V_RoundP3(i) = TmpRoundP3(i)
            C_Salary.V_RoundF4(i) = TmpRoundF4(i)
            C_Salary.V_RoundT4(i) = TmpRoundT4(i)
            C_Salary.V_RoundP4(i) = TmpRoundP4(i)
            C_Salary.V_RoundF5(i) = TmpRoundF5(i)
            C_Salary.V_RoundT5(i) = TmpRoundT5(i)
            C_Salary.V_RoundP5(i) = TmpRoundP5(i)
        Next
    End Sub
    ''' <summary>
    ''' Reloads the auto-deduct loan settings for CompanyID. The clear stops a reload from appending
    ''' to rows already held. The inner Try covers the first load, when the table does not exist
    ''' yet. An error from the query itself is passed on to the caller.
    ''' </summary>
    Private Sub GetConfigLoan()
        Try
            ' CompanyID is joined into the SQL text, and only loan settings with CkAuto = 1 are
            ' selected. sqlStr is a shared field, so it holds this query after the call.
            sqlStr = " Select * from PR_ConfigLoan Where CompanyID = " & CompanyID & " and CkAuto = 1 "
            Try
                dsConfigLoan.Tables("ConfigLoan").Clear()
            Catch ex As Exception
            End Try
            ' Fills table "ConfigLoan" of dsConfigLoan, which was emptied above so it holds only
            ' this query's rows.
            daConfigLoan.GetDataset(dsConfigLoan, sqlStr, "ConfigLoan")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works like GetConfigLoan but keeps only rows with TypePay 'i'. It loads them into a separate
    ''' dataset and table, "ConfigLoanint", so the two result sets do not mix.
    ''' </summary>
    Private Sub GetConfigLoanint()
        Try
            sqlStr = " Select * from PR_ConfigLoan Where CompanyID = " & CompanyID & " and CkAuto = 1 and TypePay ='i'"
            Try
                ' On the first call the table does not exist yet, and the empty Catch lets the
                ' load go ahead.
                dsConfigLoanInt.Tables("ConfigLoanint").Clear()
            Catch ex As Exception
            End Try
            daConfigLoanInt.GetDataset(dsConfigLoanInt, sqlStr, "ConfigLoanint")

        Catch ex As Exception
            ' An error from the load is rethrown to the caller unchanged.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' The parameter shadows the public field TmpPersonID, so the field is not read here. An error
    ''' from the query is passed on to the caller.
    ''' </summary>
    Private Sub GetConfigCALACC(ByVal TmpPersonID As Integer)
        Try
            ' Only the SetAuto column is read, for records of this person whose Statuscomplete is
            ' the text 'False'. The person ID is joined into the SQL text.
            sqlStr = " Select  SetAuto From PRT_Accident_SG where Personid =" & TmpPersonID & " and Statuscomplete ='False'"
            Try
                ' Emptying the table first stops rows loaded for an earlier person from mixing
                ' with this person's rows. An error because the table is absent is ignored.
                dsConfigAcc.Tables("ConfigAcc").Clear()
            Catch ex As Exception
            End Try
            ' Fills table "ConfigAcc" of dsConfigAcc. When the person has no open record, the
            ' table ends up empty rather than raising an error.
            daConfigAcc.GetDataset(dsConfigAcc, sqlStr, "ConfigAcc")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
