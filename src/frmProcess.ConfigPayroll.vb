' Loads one company's payroll settings from a series of configuration queries, fills the form's
' Tmp fields with them, then copies those fields by reflection onto the Process_PersonID object.
' GetConfigPayroll reads the sections in a fixed order: payroll options, company absence/leave/OT
' values, deductions, tax brackets, rounding rows, an extra rounding table for some customers,
' provident fund rules, and festival deductions. Each required section that finds no row, or whose
' Try fails, shows a message, sets checkclose to 1 and returns, so the final copy only runs once
' every required section has loaded. Option Compare Text makes the ChkCust string comparisons
' below ignore case.
Option Compare Text
Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Loaded from the deduction table, but its name does not start with Tmp, so the reflection
    ''' copy at the end of GetConfigPayroll never hands it on; it stays on the form.
    ''' </summary>
    Dim CPSOver As Double
    Dim TmpBaseOTDay As Double
    Dim TmpBaseOTHour As Double
    Dim TmpCWork As String
    Dim TmpCWorkPeriod As String
    Dim TmpCalAbsentDCom As Double
    Dim TmpCalAbsentMCom As Double
    Dim TmpCalLeaveDCom As Double
    Dim TmpCalLeaveMCom As Double
    Dim TmpCalOT1 As Double
    Dim TmpCalOT2 As Double
    Dim TmpCalOT3 As Double
    Dim TmpCalOT4 As Double
    Dim TmpCalOT5 As Double
    Dim TmpChild As Double
    Dim TmpChildNStudy As Double
    Dim TmpChildYStudy As Double
    Dim TmpChk30 As Boolean
    Dim TmpChkABL_FixProrate As String
    Dim TmpChkInReg As String
    Dim TmpChkOTFixProrate As String
    Dim TmpChkOTR As String
    Dim TmpChkOTSpacial As String
    Dim TmpChkTaxResign As String
    Dim TmpCollect As Double
    Dim TmpComfort As Double
    ''' <summary>
    ''' GetConfigPayroll fills only indexes 1 to 3 of these size-3 arrays and the matching TmpCondC,
    ''' TmpM, TmpMC, TmpM2, TmpM2C, TmpType and TmpTypeC; index 0 is never written and keeps its
    ''' default.
    ''' </summary>
    Dim TmpCond(3) As Double
    Dim TmpCondC(3) As Double
    Dim TmpDisabled As Double
    Dim TmpDonate As Double
    Dim TmpF1 As Double
    Dim TmpF10 As Double
    Dim TmpF2 As Double
    Dim TmpF3 As Double
    Dim TmpF4 As Double
    Dim TmpF5 As Double
    Dim TmpF6 As Double
    Dim TmpF7 As Double
    Dim TmpF8 As Double
    Dim TmpF9 As Double
    Dim TmpFamily As Double
    Dim TmpFestival As Double
    Dim TmpFestival_1 As Double
    Dim TmpFestival_2 As Double
    Dim TmpHandicap As Double
    Dim TmpHealthMax As Double
    Dim TmpHome As Double
    Dim TmpInsParent As Double
    Dim TmpInsurePerson As Double
    Dim TmpInsureSpouse As Double
    Dim TmpInterest As Double
    Dim TmpLTFMax As Double
    Dim TmpLTFPay As Double
    Dim TmpM(3) As Double
    Dim TmpM2(3) As Double
    Dim TmpM2C(3) As Double
    Dim TmpMC(3) As Double
    Dim TmpMonthAmountFix As String
    Dim TmpOvrAge As Double
    Dim TmpP1 As Double
    Dim TmpP10 As Double
    Dim TmpP2 As Double
    Dim TmpP3 As Double
    Dim TmpP4 As Double
    Dim TmpP5 As Double
    Dim TmpP6 As Double
    Dim TmpP7 As Double
    Dim TmpP8 As Double
    Dim TmpP9 As Double
    Dim TmpPF As Double
    Dim TmpPFCal As String
    Dim TmpPFDate As String
    ''' <summary>
    ''' Indexes 1 to 9 line up with the numbered column groups of the provident fund row
    ''' (PAge1/PFF1/PFT1 and so on); index 0 is unused.
    ''' </summary>
    Dim TmpPFFr(9) As Double
    Dim TmpPFFr_CG2(9) As Double
    Dim TmpPFSavingnationMax As Double
    Dim TmpPFTo(9) As Double
    Dim TmpPFType As String
    Dim TmpPFYr(9) As Double
    Dim TmpPensionInsNotOver As Double
    Dim TmpPensionInsRate As Double
    Dim TmpPerson As Double
    Dim TmpPersonMoney As Double
    Dim TmpPersonPercent As Double
    Dim TmpProAmountFix As String
    Dim TmpProvidentMax As Double
    Dim TmpProvidentMaxPay As Double
    Dim TmpProvidentPay As Double
    Dim TmpRMFMax As Double
    Dim TmpRMFPay As Double
    ''' <summary>
    ''' Upper bound 20 with rows stored from index 1, so a company may have at most 20 rounding
    ''' rows; a 21st row would index past the array inside the load loop.
    ''' </summary>
    Dim TmpRoundChk(20) As String
    Dim TmpRoundF1(20) As String
    Dim TmpRoundF2(20) As String
    Dim TmpRoundF3(20) As String
    Dim TmpRoundF4(20) As String
    Dim TmpRoundF5(20) As String
    Dim TmpRoundP1(20) As String
    Dim TmpRoundP2(20) As String
    Dim TmpRoundP3(20) As String
    Dim TmpRoundP4(20) As String
    Dim TmpRoundP5(20) As String
    ''' <summary>
    ''' Same layout as the rounding arrays above but with ten column groups per row instead of five;
    ''' they are filled only for two ChkCust values and otherwise keep whatever they held before.
    ''' </summary>
    Dim TmpRoundPFISUZUChk(20) As String
    Dim TmpRoundPFISUZUF1(20) As String
    Dim TmpRoundPFISUZUF10(20) As String
    Dim TmpRoundPFISUZUF2(20) As String
    Dim TmpRoundPFISUZUF3(20) As String
    Dim TmpRoundPFISUZUF4(20) As String
    Dim TmpRoundPFISUZUF5(20) As String
    Dim TmpRoundPFISUZUF6(20) As String
    Dim TmpRoundPFISUZUF7(20) As String
    Dim TmpRoundPFISUZUF8(20) As String
    Dim TmpRoundPFISUZUF9(20) As String
    Dim TmpRoundPFISUZUP1(20) As String
    Dim TmpRoundPFISUZUP10(20) As String
    Dim TmpRoundPFISUZUP2(20) As String
    Dim TmpRoundPFISUZUP3(20) As String
    Dim TmpRoundPFISUZUP4(20) As String
    Dim TmpRoundPFISUZUP5(20) As String
    Dim TmpRoundPFISUZUP6(20) As String
    Dim TmpRoundPFISUZUP7(20) As String
    Dim TmpRoundPFISUZUP8(20) As String
    Dim TmpRoundPFISUZUP9(20) As String
    Dim TmpRoundPFISUZUT1(20) As String
    Dim TmpRoundPFISUZUT10(20) As String
    Dim TmpRoundPFISUZUT2(20) As String
    Dim TmpRoundPFISUZUT3(20) As String
    Dim TmpRoundPFISUZUT4(20) As String
    Dim TmpRoundPFISUZUT5(20) As String
    Dim TmpRoundPFISUZUT6(20) As String
    Dim TmpRoundPFISUZUT7(20) As String
    Dim TmpRoundPFISUZUT8(20) As String
    Dim TmpRoundPFISUZUT9(20) As String
    Dim TmpRoundPFISUZUType(20) As String
    Dim TmpRoundT1(20) As String
    Dim TmpRoundT2(20) As String
    Dim TmpRoundT3(20) As String
    Dim TmpRoundT4(20) As String
    Dim TmpRoundT5(20) As String
    Dim TmpRoundType(20) As String
    Dim TmpSPFamily As Double
    Dim TmpSSFCal As String
    Dim TmpSSFComPay As String
    Dim TmpSSFEmpPay As String
    Dim TmpSSFMax As Double
    Dim TmpSSFPay As Double
    Dim TmpSSFSalaryMax As String
    Dim TmpSSFSalaryMin As String
    Dim TmpSSFSocailMax As String
    Dim TmpSSFSocailMax_C As String
    Dim TmpSSFSocailMin As String
    Dim TmpSSFSocailMin_C As String
    Dim TmpSalaryCal As String
    Dim TmpSalaryPeriod As String
    Dim TmpShopping As Double
    Dim TmpSocialMax As Double
    Dim TmpSocialPay As Double
    Dim TmpSportMax As Double
    Dim TmpSportPay As Double
    Dim TmpSpouse As Double
    Dim TmpStep1 As Double
    Dim TmpStep10 As Double
    Dim TmpStep2 As Double
    Dim TmpStep3 As Double
    Dim TmpStep4 As Double
    Dim TmpStep5 As Double
    Dim TmpStep6 As Double
    Dim TmpStep7 As Double
    Dim TmpStep8 As Double
    Dim TmpStep9 As Double
    Dim TmpStudyMax As Double
    Dim TmpStudyPay As Double
    ''' <summary>
    ''' Number of rows loaded into the second rounding arrays; it is set only when those arrays are
    ''' loaded.
    ''' </summary>
    Dim TmpSumPFISUZURound As Integer
    ''' <summary>
    ''' Number of rounding rows loaded, i.e. the highest filled index in the TmpRound arrays; with 3
    ''' rows, indexes 1 to 3 are filled and this is 3.
    ''' </summary>
    Dim TmpSumRound As Integer
    Dim TmpT1 As Double
    Dim TmpT10 As Double
    Dim TmpT2 As Double
    Dim TmpT3 As Double
    Dim TmpT4 As Double
    Dim TmpT5 As Double
    Dim TmpT6 As Double
    Dim TmpT7 As Double
    Dim TmpT8 As Double
    Dim TmpT9 As Double
    Dim TmpTax1 As Double
    Dim TmpTax10 As Double
    Dim TmpTax2 As Double
    Dim TmpTax3 As Double
    Dim TmpTax4 As Double
    Dim TmpTax5 As Double
    Dim TmpTax6 As Double
    Dim TmpTax7 As Double
    Dim TmpTax8 As Double
    Dim TmpTax9 As Double
    Dim TmpTaxCal As String
    Dim TmpTour As Double
    Dim TmpType(3) As String
    Dim TmpTypeC(3) As String
    Dim TmpcallSSF As String
    Dim TmpchkRealWD As String
    ''' <summary>
    ''' Set only for one ChkCust value, together with TmpcutPFDate; for other customers both keep
    ''' their previous or default values.
    ''' </summary>
    Dim TmpchkcutPF As Boolean
    Dim Tmpchkpercent As String
    Dim TmpcutPFDate As Date
    ''' <summary>
    ''' Set to 1 on every early-exit path of GetConfigPayroll to mark that the settings were not
    ''' fully loaded; nothing in this method resets it to 0.
    ''' </summary>
    Dim checkclose As Integer
    ''' <summary>
    ''' Created once with the form and reused by each call, together with dsConfig, for the payroll
    ''' options query.
    ''' </summary>
    Dim daConfig As New Mydata(adoConn)
    Dim dsConfig As New DataSet

#Region "Sub/Function"
    ''' <summary>
    ''' Running it again overwrites each scalar and each array slot that the new rows reach; array
    ''' slots past the new row counts, and sections skipped for the current ChkCust, keep values
    ''' from earlier calls.
    ''' </summary>
    Private Sub GetConfigPayroll()
        'call Process
        sqlStr = "select * from PR_ConfigPayroll where ID_Company='" & CompanyID & "'"
        daConfig.GetDataset(dsConfig, sqlStr, "Config")
        ' Only the first returned row is used; any further rows for the same company are ignored.
        If (dsConfig.Tables("Config").Rows.Count <> 0) Then
            ' Appending an empty string turns a NULL column into text, and CBool then needs that
            ' text to be a Boolean or numeric value; this section has no Try, so a failed
            ' conversion leaves the method with an exception.
            TmpChk30 = CBool(dsConfig.Tables("Config").Rows(0).Item("Chk30") & "")
            ' The "& """ suffix makes a NULL column become empty text instead of DBNull, so these
            ' String assignments do not throw.
            TmpchkRealWD = dsConfig.Tables("Config").Rows(0).Item("ChkRealWD") & ""
            TmpCWork = dsConfig.Tables("Config").Rows(0).Item("CWork") & ""
            TmpCWorkPeriod = dsConfig.Tables("Config").Rows(0).Item("CWorkPeriod") & ""
            TmpProAmountFix = dsConfig.Tables("Config").Rows(0).Item("ProAmountFix") & ""
            TmpSalaryCal = dsConfig.Tables("Config").Rows(0).Item("SalaryCal") ''Chk หน่วยที่คำนวณ ไม่ใช่จำนวน 
            TmpMonthAmountFix = dsConfig.Tables("Config").Rows(0).Item("MonthAmountFix") & ""
            TmpSalaryPeriod = dsConfig.Tables("Config").Rows(0).Item("CSalaryPeriod") '' Chk จำนวน 
            ' From here to BaseOTHour the columns are assigned without that suffix, so each must
            ' be non-NULL; a NULL raises an uncaught conversion error before checkclose is set.
            TmpTaxCal = dsConfig.Tables("Config").Rows(0).Item("TaxCal")
            TmpSSFCal = dsConfig.Tables("Config").Rows(0).Item("SSFCal")
            TmpSSFEmpPay = dsConfig.Tables("Config").Rows(0).Item("SSFEmpPay")
            TmpSSFComPay = dsConfig.Tables("Config").Rows(0).Item("SSFComPay")
            ' The SSF salary and social limits are kept as text; converting them to numbers is
            ' left to the code that reads them.
            TmpSSFSalaryMax = dsConfig.Tables("Config").Rows(0).Item("SSF_SalaryMax")
            TmpSSFSalaryMin = dsConfig.Tables("Config").Rows(0).Item("SSF_SalaryMin")
            TmpSSFSocailMin = dsConfig.Tables("Config").Rows(0).Item("SSF_SocialMin")
            TmpSSFSocailMax = dsConfig.Tables("Config").Rows(0).Item("SSF_SocialMax")
            ' The column is converted implicitly from Object to Double, so a NULL or non-numeric
            ' value throws here.
            TmpBaseOTDay = dsConfig.Tables("Config").Rows(0).Item("BaseOTDay")
            TmpBaseOTHour = dsConfig.Tables("Config").Rows(0).Item("BaseOTHour")
            TmpChkOTSpacial = dsConfig.Tables("Config").Rows(0).Item("ChkOTSpacial") & ""
            TmpChkInReg = dsConfig.Tables("Config").Rows(0).Item("ChkIncomeReg") & ""
            TmpChkOTFixProrate = dsConfig.Tables("Config").Rows(0).Item("ChkOTFixProrate") & ""
            TmpChkOTR = dsConfig.Tables("Config").Rows(0).Item("ChkOTR") & ""
            TmpPFCal = dsConfig.Tables("Config").Rows(0).Item("PFCal")
            'Chk  เปอร์เซ็น  ฟิก
            Tmpchkpercent = Trim(dsConfig.Tables("Config").Rows(0).Item("ChkPeramountfix") & "")
            TmpSSFSocailMin_C = dsConfig.Tables("Config").Rows(0).Item("SSF_SocialMin_C")
            TmpSSFSocailMax_C = dsConfig.Tables("Config").Rows(0).Item("SSF_SocialMax_C")
            TmpChkTaxResign = Trim(dsConfig.Tables("Config").Rows(0).Item("ChkTaxResign") & "")
            TmpChkABL_FixProrate = dsConfig.Tables("Config").Rows(0).Item("ChkPRAB_L") & ""
        Else
            ' Missing payroll options stop the whole load: checkclose becomes 1 and none of the
            ' later sections or the final field copy run.
            MsgBox("กรุณาตั้งค่าการคิดเงินเดือนให้ถูกต้อง", MsgBoxStyle.Information, "ERROR")
            checkclose = 1
            Exit Sub
        End If

        'call Company
        Dim xc As New Mydata(adoConn)
        Dim dsData As New DataSet
        ' The base company query from LoadSQLPayroll is extended with a WHERE clause, so that base
        ' text must end where a WHERE can follow and must not already contain one.
        sqlStr = LoadSQLPayroll.sqlDataCompany & " where ID_Company='" & CompanyID & "' "
        xc.GetDataset(dsData, sqlStr, "Company")
        If (dsData.Tables("Company").Rows.Count <> 0) Then
            ' These CDbl calls are outside any Try, so a NULL or non-numeric absence, leave or OT
            ' value throws out of the method instead of taking the message path.
            TmpCalAbsentDCom = CDbl(dsData.Tables("Company").Rows(0).Item("AbsentD"))
            TmpCalLeaveDCom = CDbl(dsData.Tables("Company").Rows(0).Item("LeaveD"))
            TmpCalAbsentMCom = CDbl(dsData.Tables("Company").Rows(0).Item("AbsentM"))
            TmpCalLeaveMCom = CDbl(dsData.Tables("Company").Rows(0).Item("LeaveM"))
            TmpCalOT1 = CDbl(dsData.Tables("Company").Rows(0).Item("OT1"))
            TmpCalOT2 = CDbl(dsData.Tables("Company").Rows(0).Item("OT2"))
            TmpCalOT3 = CDbl(dsData.Tables("Company").Rows(0).Item("OT3"))
            TmpCalOT4 = CDbl(dsData.Tables("Company").Rows(0).Item("OT4"))
            TmpCalOT5 = CDbl(dsData.Tables("Company").Rows(0).Item("OT5"))
        Else
            MsgBox("กรุณาตั้งค่าการข้อมูลบริษัทให้ถูกต้อง", MsgBoxStyle.Information, "ERROR")
            checkclose = 1
            Exit Sub
        End If

        'call ConfigReduce
        If ChkCust = "lao alviro" Or ChkCust = "bellerio" Then ' default
        Else
            Dim xr As New Mydata(adoConn)
            Dim dsDataReduce As New DataSet
            sqlStr = "select * from PR_ConfigReduce where ID_Company='" & CompanyID & "' "
            xr.GetDataset(dsDataReduce, sqlStr, "Reduce")
            If (dsDataReduce.Tables("Reduce").Rows.Count <> 0) Then
                ' Any NULL or non-numeric value in these columns, apart from OvrAge and Disabled,
                ' ends in the Catch, which aborts the load the same way as a missing row.
                Try
                    TmpPersonPercent = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("PersonPercent"))
                    TmpPersonMoney = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("PersonMoney"))
                    TmpDonate = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Donate"))
                    TmpProvidentPay = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("ProvidentPay"))
                    TmpProvidentMax = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("ProvidentMax"))
                    TmpProvidentMaxPay = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("ProvidentMaxPay"))
                    TmpCollect = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Collect"))
                    TmpComfort = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Comfort"))
                    TmpPerson = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Person"))
                    TmpSpouse = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Spouse"))
                    TmpChild = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Child"))
                    TmpChildYStudy = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("ChildYStudy"))
                    TmpChildNStudy = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("ChildNStudy"))
                    TmpFamily = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Family"))
                    TmpSPFamily = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("SPFamily"))
                    TmpInsurePerson = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("InsurePerson"))
                    TmpInsureSpouse = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("InsureSpouse"))
                    TmpPF = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("PF"))
                    TmpRMFPay = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("RMFPay"))
                    TmpRMFMax = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("RMFMax"))
                    TmpStudyPay = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("StudyPay"))
                    TmpStudyMax = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("StudyMax"))
                    TmpSportPay = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("SportPay"))
                    TmpSportMax = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("SportMax"))
                    TmpInterest = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Interest"))
                    TmpSocialPay = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("SocialPay"))
                    TmpSocialMax = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("SocialMax"))
                    TmpDonate = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Donate"))
                    ' OvrAge, like Disabled below, is checked for NULL first and defaults to 0, so
                    ' only these two columns may be left empty.
                    If IsDBNull(dsDataReduce.Tables("Reduce").Rows(0).Item("OvrAge")) Then
                        TmpOvrAge = 0
                    Else
                        TmpOvrAge = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("OvrAge"))
                    End If
                    TmpInsParent = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("InsParent"))
                    TmpHome = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Home"))
                    CPSOver = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("CPSOver"))
                    TmpHandicap = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("handicap"))
                    TmpTour = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("tour"))
                    TmpPensionInsRate = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("PensionInsRate"))
                    TmpPensionInsNotOver = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("PensionInsNotOver"))
                    If IsDBNull(dsDataReduce.Tables("Reduce").Rows(0).Item("Disabled")) Then
                        TmpDisabled = 0
                    Else
                        TmpDisabled = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("Disabled"))
                    End If
                    ' The LTF values are always set to 0 here, whatever the table holds.
                    TmpLTFPay = 0
                    TmpLTFMax = 0
                    TmpSSFPay = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("SSFPay"))
                    TmpSSFMax = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("SSFMax"))
                    TmpHealthMax = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("HealthMax"))
                    TmpPFSavingnationMax = CDbl(dsDataReduce.Tables("Reduce").Rows(0).Item("PFSavingnation"))

                Catch ex As Exception
                    MsgBox("กรุณาตรวจสอบตารางค่าลดหย่อนให้ถูกต้อง", MsgBoxStyle.Information, "ERROR")
                    checkclose = 1
                    Exit Sub
                End Try

            Else
                MsgBox("กรุณาตั้งค่าค่าลดหย่อนของบริษัทให้ถูกต้อง", MsgBoxStyle.Information, "ERROR")
                checkclose = 1
                Exit Sub
            End If
        End If

        'call ConfigTarx
        Dim xt As New Mydata(adoConn)
        Dim dsDataTax As New DataSet
        sqlStr = "select * From PR_ConfigTax where ID_Company='" & CompanyID & "' "
        xt.GetDataset(dsDataTax, sqlStr, "Tax")
        ' A tax row must exist; without it the load stops with checkclose set to 1.
        If (dsDataTax.Tables("Tax").Rows.Count <> 0) Then
            Try
                ' Ten numbered column groups are read into the Tmp...1 to Tmp...10 fields; a bad
                ' value in any group sends the whole section to the Catch.
                TmpF1 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxF1"))
                TmpT1 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxT1"))
                TmpP1 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxP1"))
                TmpTax1 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("Tax1"))
                TmpStep1 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxStep1"))
                TmpF2 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxF2"))
                TmpT2 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxT2"))
                TmpP2 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxP2"))
                TmpTax2 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("Tax2"))
                TmpStep2 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxStep2"))
                TmpF3 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxF3"))
                TmpT3 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxT3"))
                TmpP3 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxP3"))
                TmpTax3 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("Tax3"))
                TmpStep3 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxStep3"))
                TmpF4 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxF4"))
                TmpT4 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxT4"))
                TmpP4 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxP4"))
                TmpTax4 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("Tax4"))
                TmpStep4 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxStep4"))
                TmpF5 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxF5"))
                TmpT5 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxT5"))
                TmpP5 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxP5"))
                TmpTax5 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("Tax5"))
                TmpStep5 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxStep5"))
                TmpF6 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxF6"))
                TmpT6 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxT6"))
                TmpP6 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxP6"))
                TmpTax6 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("Tax6"))
                TmpStep6 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxStep6"))
                TmpF7 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxF7"))
                TmpT7 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxT7"))
                TmpP7 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxP7"))
                TmpTax7 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("Tax7"))
                TmpStep7 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxStep7"))
                ' เพิ่มช่องที่ 8,9,10
                TmpF8 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxF8") & "")
                TmpT8 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxT8") & "")
                TmpP8 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxP8") & "")
                TmpTax8 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("Tax8") & "")
                TmpStep8 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxStep8") & "")

                TmpF9 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxF9") & "")
                TmpT9 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxT9") & "")
                TmpP9 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxP9") & "")
                TmpTax9 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("Tax9") & "")
                TmpStep9 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxStep9") & "")

                TmpF10 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxF10") & "")
                TmpT10 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxT10") & "")
                TmpP10 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxP10") & "")
                TmpTax10 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("Tax10") & "")
                TmpStep10 = CDbl(dsDataTax.Tables("Tax").Rows(0).Item("TaxStep10") & "")
            Catch ex As Exception
                MsgBox("กรุณาตรวจสอบตารางภาษีให้ถูกต้อง", MsgBoxStyle.Information, "ERROR")
                checkclose = 1
                Exit Sub
            End Try
        Else
            MsgBox("กรุณาตั้งค่าตารางภาษีของบริษัทให้ถูกต้อง", MsgBoxStyle.Information, "ERROR")
            checkclose = 1
            Exit Sub
        End If

        'call ConfigRount
        Dim xpr As New Mydata(adoConn)
        Dim dsRound As New DataSet
        sqlStr = "select * From PR_ConfigRound where ID_Company='" & CompanyID & "' "
        ' Unlike the sections above, an empty rounding table is not an error: the loop runs zero
        ' times and TmpSumRound becomes 0.
        xpr.GetDataset(dsRound, sqlStr, "Round")
        ' DataSet table names are looked up without regard to case here, so "round" finds the
        ' "Round" table; row i-1 goes to index i, so 3 rows fill indexes 1 to 3.
        For i As Integer = 1 To dsRound.Tables("round").Rows.Count
            ' No Try surrounds this loop, so a NULL column fails the String assignment and throws
            ' out of the method.
            TmpRoundType(i) = dsRound.Tables("Round").Rows(i - 1).Item("RoundType")
            TmpRoundChk(i) = dsRound.Tables("Round").Rows(i - 1).Item("RoundChk")
            TmpRoundF1(i) = dsRound.Tables("Round").Rows(i - 1).Item("F1")
            TmpRoundT1(i) = dsRound.Tables("Round").Rows(i - 1).Item("T1")
            TmpRoundP1(i) = dsRound.Tables("Round").Rows(i - 1).Item("P1")
            TmpRoundF2(i) = dsRound.Tables("Round").Rows(i - 1).Item("F2")
            TmpRoundT2(i) = dsRound.Tables("Round").Rows(i - 1).Item("T2")
            TmpRoundP2(i) = dsRound.Tables("Round").Rows(i - 1).Item("P2")
            TmpRoundF3(i) = dsRound.Tables("Round").Rows(i - 1).Item("F3")
            TmpRoundT3(i) = dsRound.Tables("Round").Rows(i - 1).Item("T3")
            TmpRoundP3(i) = dsRound.Tables("Round").Rows(i - 1).Item("P3")
            TmpRoundF4(i) = dsRound.Tables("Round").Rows(i - 1).Item("F4")
            TmpRoundT4(i) = dsRound.Tables("Round").Rows(i - 1).Item("T4")
            TmpRoundP4(i) = dsRound.Tables("Round").Rows(i - 1).Item("P4")
            TmpRoundF5(i) = dsRound.Tables("Round").Rows(i - 1).Item("F5")
            TmpRoundT5(i) = dsRound.Tables("Round").Rows(i - 1).Item("T5")
            TmpRoundP5(i) = dsRound.Tables("Round").Rows(i - 1).Item("P5")
        Next
        ' Recorded after the loop so later code knows how many indexes, counting from 1, hold rows
        ' from this call.
        TmpSumRound = dsRound.Tables("round").Rows.Count


        'call ConfigRound
        If ChkCust = "isuzuoperation" Or ChkCust = "jalmetec" Then
            Dim xpr1 As New Mydata(adoConn)
            Dim dsRoundPFISUZU As New DataSet
            sqlStr = "select * From PR_ConfigRoundPFISUZU where ID_Company='" & CompanyID & "' "
            xpr1.GetDataset(dsRoundPFISUZU, sqlStr, "RoundPFISUZU")
            ' Same mapping as the first rounding loop: row i-1 goes to index i, with the same
            ' 20-row limit set by the array size.
            For i As Integer = 1 To dsRoundPFISUZU.Tables("roundPFISUZU").Rows.Count
                TmpRoundPFISUZUType(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("RoundType")
                TmpRoundPFISUZUChk(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("RoundChk")
                TmpRoundPFISUZUF1(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("F1")
                TmpRoundPFISUZUT1(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("T1")
                TmpRoundPFISUZUP1(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("P1")
                TmpRoundPFISUZUF2(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("F2")
                TmpRoundPFISUZUT2(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("T2")
                TmpRoundPFISUZUP2(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("P2")
                TmpRoundPFISUZUF3(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("F3")
                TmpRoundPFISUZUT3(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("T3")
                TmpRoundPFISUZUP3(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("P3")
                TmpRoundPFISUZUF4(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("F4")
                TmpRoundPFISUZUT4(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("T4")
                TmpRoundPFISUZUP4(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("P4")
                TmpRoundPFISUZUF5(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("F5")
                TmpRoundPFISUZUT5(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("T5")
                TmpRoundPFISUZUP5(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("P5")
                TmpRoundPFISUZUF6(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("F6")
                TmpRoundPFISUZUT6(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("T6")
                TmpRoundPFISUZUP6(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("P6")
                TmpRoundPFISUZUF7(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("F7")
                TmpRoundPFISUZUT7(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("T7")
                TmpRoundPFISUZUP7(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("P7")
                TmpRoundPFISUZUF8(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("F8")
                TmpRoundPFISUZUT8(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("T8")
                TmpRoundPFISUZUP8(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("P8")
                TmpRoundPFISUZUF9(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("F9")
                TmpRoundPFISUZUT9(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("T9")
                TmpRoundPFISUZUP9(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("P9")
                TmpRoundPFISUZUF10(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("F10")
                TmpRoundPFISUZUT10(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("T10")
                TmpRoundPFISUZUP10(i) = dsRoundPFISUZU.Tables("RoundPFISUZU").Rows(i - 1).Item("P10")
            Next
            ' Row count of the second rounding table, set only when that table was loaded.
            TmpSumPFISUZURound = dsRoundPFISUZU.Tables("roundPFISUZU").Rows.Count
        End If


        'call ConfigPF
        Dim xPF As New Mydata(adoConn)
        Dim dsPF As New DataSet
        sqlStr = "select * From PR_ConfigProvidentFund where ID_Company='" & CompanyID & "' "
        ' dsPF was just created, so the ConfigPF table does not exist yet and Tables returns
        ' Nothing; the Clear call then throws and the empty Catch ignores it.
        Try
            dsPF.Tables("ConfigPF").Clear()
        Catch ex As Exception
        End Try
        xPF.GetDataset(dsPF, sqlStr, "ConfigPF")
        ' A provident fund row is required; without one the load stops with checkclose set to 1.
        If (dsPF.Tables("ConfigPF").Rows.Count <> 0) Then
            ' These conversions are outside any Try, so every ConfigPF column read here must be
            ' non-NULL and convertible, or the method exits with an exception.
            TmpPFType = dsPF.Tables("ConfigPF").Rows(0).Item("ProvidentFType")
            TmpPFDate = dsPF.Tables("ConfigPF").Rows(0).Item("ProvidentFDate")
            ' The nine numbered groups of PAge, PFF and PFT columns fill indexes 1 to 9 of
            ' TmpPFYr, TmpPFFr and TmpPFTo.
            TmpPFYr(1) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PAge1"))
            TmpPFFr(1) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFF1"))
            TmpPFTo(1) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFT1"))
            TmpPFYr(2) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PAge2"))
            TmpPFFr(2) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFF2"))
            TmpPFTo(2) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFT2"))
            TmpPFYr(3) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PAge3"))
            TmpPFFr(3) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFF3"))
            TmpPFTo(3) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFT3"))
            TmpPFYr(4) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PAge4"))
            TmpPFFr(4) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFF4"))
            TmpPFTo(4) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFT4"))
            TmpPFYr(5) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PAge5"))
            TmpPFFr(5) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFF5"))
            TmpPFTo(5) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFT5"))
            TmpPFYr(6) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PAge6"))
            TmpPFFr(6) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFF6"))
            TmpPFTo(6) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFT6"))
            TmpPFYr(7) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PAge7"))
            TmpPFFr(7) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFF7"))
            TmpPFTo(7) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFT7"))
            TmpPFYr(8) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PAge8"))
            TmpPFFr(8) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFF8"))
            TmpPFTo(8) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFT8"))
            TmpPFYr(9) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PAge9"))
            TmpPFFr(9) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFF9"))
            TmpPFTo(9) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("PFT9"))

            ' The M, MC, M12 to M32 and MC12 to MC32 columns fill indexes 1 to 3 of their arrays;
            ' the second digit in the column names selects the TmpM2 and TmpM2C arrays.
            TmpM(1) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("M1"))
            TmpM(2) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("M2"))
            TmpM(3) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("M3"))
            TmpMC(1) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("MC1"))
            TmpMC(2) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("MC2"))
            TmpMC(3) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("MC3"))

            TmpM2(1) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("M12"))
            TmpM2(2) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("M22"))
            TmpM2(3) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("M32"))
            TmpM2C(1) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("MC12"))
            TmpM2C(2) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("MC22"))
            TmpM2C(3) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("MC32"))

            ' The BType and BTypeC columns are kept as text in TmpType and TmpTypeC.
            TmpType(1) = dsPF.Tables("ConfigPF").Rows(0).Item("BType1")
            TmpType(2) = dsPF.Tables("ConfigPF").Rows(0).Item("BType2")
            TmpType(3) = dsPF.Tables("ConfigPF").Rows(0).Item("BType3")
            TmpTypeC(1) = dsPF.Tables("ConfigPF").Rows(0).Item("BTypeC1")
            TmpTypeC(2) = dsPF.Tables("ConfigPF").Rows(0).Item("BTypeC2")
            TmpTypeC(3) = dsPF.Tables("ConfigPF").Rows(0).Item("BTypeC3")

            TmpCond(1) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("Cond1"))
            TmpCond(2) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("Cond2"))
            TmpCond(3) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("Cond3"))
            TmpCondC(1) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("CondC1"))
            TmpCondC(2) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("CondC2"))
            TmpCondC(3) = CDbl(dsPF.Tables("ConfigPF").Rows(0).Item("CondC3"))
            ' For this one ChkCust value the cut-period flag and date are also read; CBool and
            ' CDate throw on NULL, and no Try catches it.
            If ChkCust = "velroren" Then
                TmpchkcutPF = CBool(dsPF.Tables("ConfigPF").Rows(0).Item("ChkcutPeriod"))
                TmpcutPFDate = CDate(dsPF.Tables("ConfigPF").Rows(0).Item("DatecutPeriod"))
            End If
            ' For this other ChkCust value Val is used, which returns 0 for a NULL turned into
            ' empty text and reads only a leading number, so "7.5x" gives 7.5.
            If ChkCust = "nine" Then ' เกณฑ์กองทุน
                TmpPFFr_CG2(1) = Val(dsPF.Tables("ConfigPF").Rows(0).Item("PFF_M1") & "")
                TmpPFFr_CG2(2) = Val(dsPF.Tables("ConfigPF").Rows(0).Item("PFF_M2") & "")
                TmpPFFr_CG2(3) = Val(dsPF.Tables("ConfigPF").Rows(0).Item("PFF_M3") & "")
                TmpPFFr_CG2(4) = Val(dsPF.Tables("ConfigPF").Rows(0).Item("PFF_M4") & "")
                TmpPFFr_CG2(5) = Val(dsPF.Tables("ConfigPF").Rows(0).Item("PFF_M5") & "")
                TmpPFFr_CG2(6) = Val(dsPF.Tables("ConfigPF").Rows(0).Item("PFF_M6") & "")
                TmpPFFr_CG2(7) = Val(dsPF.Tables("ConfigPF").Rows(0).Item("PFF_M7") & "")
                TmpPFFr_CG2(8) = Val(dsPF.Tables("ConfigPF").Rows(0).Item("PFF_M8") & "")
                TmpPFFr_CG2(9) = Val(dsPF.Tables("ConfigPF").Rows(0).Item("PFF_M9") & "")
            End If
        Else
            MsgBox("กรุณาตั้งค่าตารางกองทุนให้ถูกต้อง", MsgBoxStyle.Information, "ERROR")
            checkclose = 1
            Exit Sub
        End If

        'call  chk  call SSF 
        If ChkSSF.Checked = True Then
            TmpcallSSF = "N"
        Else
            TmpcallSSF = "Y"
        End If

        'call  ConfigFestival 
        'ConfigReduceFestival
        Dim xRF As New Mydata(adoConn)
        Dim dsFestival As New DataSet
        ' CompanyID is inserted without quotes here, unlike the other queries, so it must be
        ' numeric text for the query to run.
        sqlStr = "select * from PR_ConfigReduceFestival where ID_Company=" & CompanyID
        xRF.GetDataset(dsFestival, sqlStr, "ReduceFestival")
        ' The festival section is optional: with no row the fields keep their previous values, and
        ' checkclose is not set.
        If (dsFestival.Tables("ReduceFestival").Rows.Count <> 0) Then
            Try
                ' Val plus the empty Catch means a NULL or odd value becomes 0, or is silently
                ' skipped, without stopping the load.
                TmpFestival = Val(dsFestival.Tables("ReduceFestival").Rows(0).Item("Festival") & "")
                TmpFestival_1 = Val(dsFestival.Tables("ReduceFestival").Rows(0).Item("Festival_1") & "")
                TmpFestival_2 = Val(dsFestival.Tables("ReduceFestival").Rows(0).Item("Festival_2") & "")
                TmpShopping = Val(dsFestival.Tables("ReduceFestival").Rows(0).Item("Shopping") & "")
            Catch ex As Exception
            End Try
        Else
        End If

        ' The settings are read into this form's Tmp fields; the run (C_ProcessSalary) reads its own
        ' fields of the same names, so they are handed on to it here.
        For Each f As Reflection.FieldInfo In GetType(frmProcess).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
            If f.Name.StartsWith("Tmp") Then GetType(C_ProcessSalary).GetField(f.Name).SetValue(Process_PersonID, f.GetValue(Me))
        Next

    End Sub

#End Region


End Class
