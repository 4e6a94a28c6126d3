' Holds the working state for one payroll run and loads the company configuration it needs.
' Callers fill the many public fields (period dates, overtime counts, tax bands, deductions and
' rounding tables) before calculation, and the private Mydata and DataSet pairs hold query
' results. File_error_Open and File_error_Close bracket the use of a shared StreamWriter that
' writes to a temporary file. File_GetAllow, LoadAll and LoadAdd each build SQL text for the
' current CompanyID into sqlStr and fill a named table. LoadAll also hands the allowance and
' expense tables to ConfigCompany. Option Compare Text makes every string comparison in this file
' case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports System.IO
Imports Janus.Windows.GridEX
Imports System.Math

Partial Public Class C_ProcessSalary
    Private TotalIncomeSP As Double
    Private PeriodTotalAmountFix As Integer
    ''' <summary>
    ''' Every Mydata field is built in a field initializer with adoConn, so adoConn is read when the
    ''' instance is created, before any constructor body runs. It must already hold the intended
    ''' connection at that point.
    ''' </summary>
    Private daConfigLoan As New Mydata(adoConn)
    Private dsConfigLoan As New DataSet
    Private daConfigLoanInt As New Mydata(adoConn)
    Private dsConfigLoanInt As New DataSet
    Private daConfigAcc As New Mydata(adoConn)
    Private dsConfigAcc As New DataSet
    Private dsReal As New DataSet
    ''' <summary>
    ''' Four Double fields declared together. All are public and start at 0 until a caller assigns
    ''' them.
    ''' </summary>
    Public MaxSalaryLeaveP, MaxSalaryAbsentP, MaxSalaryLeave, MaxSalaryAbsent As Double
    Public TmpChk30 As Boolean
    Public TmpchkRealWD As String
    Public TmpRealWD As Double
    Public TmpRealALLED As Double
    Private C_Salary As V_ProcessSalary
    ''' <summary>
    ''' The defaults are 0.3 and 0.5. These are public fields, not constants, so any caller can
    ''' replace them before they are used.
    ''' </summary>
    Public CalOT_3 As Double = 0.3, CalOT_5 As Double = 0.5

    Public TmpTypeProcessSalary As String
    Public TmpPersonID As Integer
    Public TmpPeriod As String
    Public TmpMonth As String
    Public TmpYear As String
    Public TmpTotal As String
    Public TmpPeriodDateStart As Date
    Public TmpPeriodDateStartP As Date
    Public TmpPeriodDateEnd As Date
    Public TmpPeriodDateEndP As Date
    Public TmpPeriodDateStartWork As Date
    Public TmpPeriodDateEndWork As Date
    Public TmpPeriodDateStartWorkP As Date
    Public TmpPeriodDateEndWorkP As Date
    Public TmpPeriodDateEndWork_TaxResign As Date
    Public TmpPeriodDateStartOT As Date
    Public TmpPeriodDateEndOT As Date
    Public TmpPeriodDateStartOTP As Date
    Public TmpPeriodDateEndOTP As Date
    Public TmpPeriodDateStartWorkLoan As Date
    Public TmpPeriodDateEndWorkLoan As Date

    Public TmpCWork As String
    Public TmpCWorkPeriod As String
    Public TmpPeriodFix As String
    Public TmpCompanyID As String


    Public TmpSqlAmount As String
    ''' <summary>
    ''' Every name in this declaration is a String. The As clause applies to all of them, not only
    ''' the last.
    ''' </summary>
    Public TmpSql, TmpSqlNot, TmpSqlNoPeriod, TmpSqlNoYear, TmpSqlLess, TmpSqlYear, TmpSqlYear3, TmpSqlYear4 As String
    Public TmpYearPast, TmpYearPastSP, TmpYearPresent, TmpSqlYear2 As String
    Public TmpEmpStartDate, TmpEmpEndDate As Date
    Public TmpSqlBet As String
    Public TmpPayType As String
    Public TmpProAmountFix As String
    Public TmpPFMoney, TmpPFCMoney As Double
    Public TmpChkNation As Boolean '--tax nation
    ''' <summary>
    ''' First of ten numbered rows, 1 to 10, each holding five Double values. The rows are separate
    ''' fields rather than an array, so code that walks the bands must name each row explicitly.
    ''' </summary>
    Public TmpF1, TmpT1, TmpP1, TmpTax1, TmpStep1 As Double '---tax nation
    Public TmpF2, TmpT2, TmpP2, TmpTax2, TmpStep2 As Double '---tax nation
    Public TmpF3, TmpT3, TmpP3, TmpTax3, TmpStep3 As Double '---tax nation
    Public TmpF4, TmpT4, TmpP4, TmpTax4, TmpStep4 As Double '---tax nation
    Public TmpF5, TmpT5, TmpP5, TmpTax5, TmpStep5 As Double '---tax nation
    Public TmpF6, TmpT6, TmpP6, TmpTax6, TmpStep6 As Double '---tax nation
    Public TmpF7, TmpT7, TmpP7, TmpTax7, TmpStep7 As Double '---tax nation
    Public TmpF8, TmpT8, TmpP8, TmpTax8, TmpStep8 As Double '---tax nation
    Public TmpF9, TmpT9, TmpP9, TmpTax9, TmpStep9 As Double '---tax nation
    Public TmpF10, TmpT10, TmpP10, TmpTax10, TmpStep10 As Double '---tax nation
    ''' <summary>
    ''' Starts at 0 like the other Double fields; nothing in this file assigns it.
    ''' </summary>
    Public TmpPersonPercent As Double '20130312
    Public TmpPersonMoney As Double
    Public TmpPersonMoneySP As Double
    Public TmpDonate As Double
    Public TmpProvidentPay As Double
    Public TmpProvidentMax As Double
    Public TmpProvidentMaxPay As Double
    Public TmpCollect As Double '----*-*-*-20130905
    Public TmpComfort As Double
    Public TmpStudyPay As Double
    Public TmpStudyMax As Double
    Public TmpSportPay As Double
    Public TmpSportMax As Double
    '--------------------tax nation-------------------
    Public TmpPerson, TmpSpouse As Double
    Public TmpChild, TmpChildYStudy, TmpChildNStudy As Double
    Public TmpFamily, TmpSPFamily As Double
    Public TmpInsurePerson, TmpInsureSpouse As Double
    Public TmpPF, TmpRMFPay, TmpRMFMax, TmpLTFPay, TmpLTFMax, TmpInterest As Double
    Public TmpSSFPay, TmpSSFMax As Double
    Public TmpHealthMax As Double
    Public TmpPFSavingnationMax As Double
    Public TmpSocialPay, TmpSocialMax As Double
    Public TmpOvrAge, TmpInsParent, TmpHome, TmpHomeSP As Double
    Public TmpChkMarried, TmpHandicap, TmpTour, TmpFestival, TmpFestival_1, TmpFestival_2, TmpShopping As Double
    Public TmpPensionInsRate, TmpPensionInsNotOver As Double
    Public TmpDisabled As Double
    '--------------key in------------------
    Public ChildYStudy, ChildNStudy, Donate, Collect, Comfort, InsurePerson, Interest, RMF, LTF As Double
    Public Study, Sport, Father, Mather, Home, HomeSp As Double
    Public ChkMarried As Boolean
    Public CPSOver As Double
    Public SPDonate As Double
    Public SPCollect As Double '--*-*-*-20130905
    Public SPComfort As Double
    Public SPInsure As Double
    Public SPInterest As Double
    Public SPRMF As Double
    Public SPLTF As Double
    Public SPStudy As Double
    Public SPSport As Double
    Public SPFather As Double
    Public SPMather As Double
    Public OvrAge As Boolean
    Public OvrAgeSW As Boolean
    Public InsF As Boolean
    Public InsM As Boolean
    Public InsFSW As Boolean
    Public InsMSW As Boolean
    Public InsAmtF As Double
    Public InsAmtM As Double
    Public InsAmtFSW As Double
    Public InsAmtMSW As Double
    Public Disabled As Boolean

    '---------------Rebate-----------------
    Public FirstHome As Double
    Public FirstHomeNew As Double
    Public Festival As Double
    Public Festival_1 As Double
    Public Festival_2 As Double
    Public Shopping As Double
    Public Tour_Secondary As Double
    Public HomeRepair As Double
    Public CarRepair As Double
    Public V_PayFirstHomeNew As Double
    'Update 2013/03/19
    Public ANC As Double
    Public Confined As Double
    Public Health As Double
    Public SSF_Pro As Double
    '----------*-*-*-*-*-*20131111
    Public PFSavingnation As Double
    '-----------------------------
    Public TmpFatherIden As String
    Public TmpMotherIden As String
    'Update 29/03/2013
    Public Handicap As Double
    Public Tour As Double
    Public EmpPensionIns As Double
    Public TotalIncome As Double
    Public SPSSF As Double
    Public SPTax As Double
    Public SPPF As Double
    Public PaySSF As Double
    Public PayPF As Double
    '--------------------------tax nation
    Public TaxF1, TaxT1, TaxP1, Tax1, TaxStep1 As Double
    '-------------------
    Public TmpCalAbsentDCom As Double
    Public TmpCalLeaveDCom As Double
    Public TmpCalAbsentMCom As Double
    Public TmpCalLeaveMCom As Double

    ''' <summary>
    ''' Day counts, with the P-suffixed line below as a parallel set. Both are Double, so fractional
    ''' days such as 0.5 can be stored.
    ''' </summary>
    Public NumDAbsent, NumDLeave, NumDLate, NumDEarly As Double
    Public NumDAbsentP, NumDLeaveP, NumDLateP, NumDEarlyP As Double
    Public NumILeave As Double
    Public NumILeaveP As Double

    Public NumHAbsent, NumHLeave, NumHLate, NumHEarly As Double
    Public NumHAbsentP, NumHLeaveP, NumHLateP, NumHEarlyP As Double
    Public NumHILeave As Double
    Public NumHILeaveP As Double

    ''' <summary>
    ''' Overtime values are Double. NumOT has six slots (1 to 6), while the TmpCalOT multipliers
    ''' stop at 5.
    ''' </summary>
    Public TmpCalOT1, TmpCalOT2, TmpCalOT3, TmpCalOT4, TmpCalOT5 As Double
    Public TmpBaseOTDay, TmpBaseOTHour As Double
    Public NumOT1, NumOT2, NumOT3, NumOT4, NumOT5, NumOT6 As Double
    Public NumOT_3, NumOT_5 As Double
    Public NumOT1P, NumOT2P, NumOT3P, NumOT4P, NumOT5P, NumOT6P As Double
    Public NumOT_3P, NumOT_5P As Double
    ''' <summary>
    ''' These payroll settings, including the social security limits on the next lines, are held as
    ''' Strings, not numbers. Arithmetic on them relies on conversion from their text form.
    ''' </summary>
    Public TmpSalaryCal, TmpSalaryPeriod, TmpTaxCal, TmpSSFCal, TmpSSFEmpPay As String
    Public TmpSSFComPay, TmpSSFSalaryMax, TmpSSFSalaryMin, TmpSSFSocailMin, TmpSSFSocailMax As String
    Public TmpSSFSocailMin_C, TmpSSFSocailMax_C As String

    Public TmpChkTaxResign As String
    Public PayPassPF As Double
    Public TmpPFCal As String
    Public PayPassSSF As Double
    Private daAmount As New Mydata(adoConn)
    Private dsAmount As New DataSet
    Private dvAmount As DataView
    Private daAmountFix As New Mydata(adoConn)
    Private dvAmountFix As DataView
    Private dsAmountFix As New DataSet
    Private chkAmountFix As Boolean
    Private daPay As New Mydata(adoConn)
    Private dsPay As New DataSet
    Private daLoad As New Mydata(adoConn)
    Private dsLoad As New DataSet
    Private daCM As New Mydata(adoConn)
    Private dsCM As New DataSet
    Private da As New Mydata(adoConn)
    Private ds As New DataSet
    Private daTmpTax As New Mydata(adoConn)
    Private dsTmpTax As New DataSet

    Private daTmp As New Mydata(adoConn)
    Private dsTmp As New DataSet
    Private daAllow As New Mydata(adoConn)
    Private dsAllow As New DataSet
    Private dsAllow_S As New DataSet
    Private dsExp_S As New DataSet
    Private daExp As New Mydata(adoConn)
    Private dsExp As New DataSet
    Private daTime As New Mydata(adoConn)
    Private dsTime As New DataSet
    Private daTS As New Mydata(adoConn)
    Private dsTS As New DataSet

    Private daTaxcomP As New Mydata(adoConn)
    Private dsTaxcomP As New DataSet
    Private daTaxcomEmp As New Mydata(adoConn)
    Private dsTaxcomEmp As New DataSet
    '---------------------
    Private daAdd As New Mydata(adoConn)
    Private dsAdd As New DataSet
    Private dvAmount_A As DataView

    Public ConfigCompany As New _Config
    Private dr As DataRow
    Private dv As DataView
    Private ChkForm As Double
    Private ChkIncome As String

    ''' <summary>
    ''' Private counters shared across calculations; they keep their last value until overwritten,
    ''' so a reused instance carries them over.
    ''' </summary>
    Private PeriodTotal, PeriodFixTotal As Integer
    Private PeriodMaxFix As Integer
    Private WhereAllow As String
    Private WhereExp As String
    Private drr() As DataRow
    Private SumTax As Double
    Private SumTaxPast As Double

    Public YMPStart, YMP, YMPast, YM, YMStart As String
    Public PaymentAllow As Double
    Public SumPayment As Double
    ''' <summary>
    ''' An array declared with bound 20 has 21 elements, indexes 0 to 20. TmpSumRound below is a
    ''' separate Integer, and nothing in this file ties it to these arrays.
    ''' </summary>
    Public TmpRoundType(20) As String
    Public TmpRoundChk(20) As String
    Public TmpRoundF1(20) As String
    Public TmpRoundT1(20) As String
    Public TmpRoundP1(20) As String

    ''' <summary>
    ''' Rows 2 to 5 follow the same layout as row 1, giving five From/To/P triples of 21-element
    ''' String arrays.
    ''' </summary>
    Public TmpRoundF2(20) As String
    Public TmpRoundT2(20) As String
    Public TmpRoundP2(20) As String
    Public TmpRoundF3(20) As String
    Public TmpRoundT3(20) As String
    Public TmpRoundP3(20) As String
    Public TmpRoundF4(20) As String
    Public TmpRoundT4(20) As String
    Public TmpRoundP4(20) As String
    Public TmpRoundF5(20) As String
    Public TmpRoundT5(20) As String
    Public TmpRoundP5(20) As String
    Public TmpSumRound As Integer
    'For changing salary by month
    Private daChangeSal As New Mydata(adoConn)
    Private dsChangeSal As New DataSet
    '---for PF CG2
    Public TmpPFType As String
    Public TmpPFDate As String
    ''' <summary>
    ''' A bound of 9 gives 10 elements, indexes 0 to 9, for each of these four parallel Double
    ''' arrays.
    ''' </summary>
    Public TmpPFYr(9) As Double
    Public TmpPFFr(9) As Double
    Public TmpPFTo(9) As Double
    Public TmpPFFr_CG2(9) As Double
    '------for case study
    Public TmpM(3), TmpM2(3), TmpMC(3), TmpM2C(3) As Double
    Public TmpType(3) As String
    Public TmpCond(3) As Double
    Public TmpTypeC(3) As String
    Public TmpCondC(3) As Double

    Public TmpCmb1, TmpCmb2, TmpCmb3, TmpCmb4, TmpCmb5, TmpCmb6, TmpPos As String
    Public daCmb As New Mydata(adoConn)
    Public dsCmb As New DataSet
    '----------------------------
    Public TmpChangeDateSalary As Date
    Public TmpCmb1Code, TmpCmb2Code, TmpCmb3Code, TmpCmb4Code, TmpCmb5Code, TmpCmb6Code, TmpPosCode As String
    Public TmpPersonidC As String
    Public SPInc, SPTaxType As String
    Public StatusFamily As String
    '-------------update allowance--------------
    Private daChangeAllw As New Mydata(adoConn)
    Private dsChangeAllw As New DataSet
    '--------Update for taxcom
    Private daPersonTaxCom As New Mydata(adoConn)
    Private dsPersonTaxCom As New DataSet
    Private drPersonTaxCom As DataRow
    Private dvPersonTaxCom As DataView
    '-----------------------------
    Public TmpMonthAmountFix, TmpError As String
    'For Income Sararee
    Dim daProIncome As New Mydata(adoConn)
    Dim dsProIncome As New DataSet
    'For Loan  18/11/2016
    Private dsLoadAllow As New DataSet
    Private daLoadAllow As New Mydata(adoConn)
    Private dsLoadExpen As New DataSet
    Private daLoadExpen As New Mydata(adoConn)
    Private dsIncomeRound As New DataSet
    Private daIncomeRound As New Mydata(adoConn)
    Private dvIncomeRound As DataView

    ''' <summary>
    ''' A single public Double with no use in this file; it starts at 0.
    ''' </summary>
    Public Tmpmoney As Double

    ''' <summary>
    ''' Nothing until File_error_Open assigns it. Calling File_error_Close first would raise a
    ''' NullReferenceException.
    ''' </summary>
    Private W1 As StreamWriter

    ''' <summary>
    ''' Both flags start False and are public. Setting or reading them is left to callers.
    ''' </summary>
    Public CK_File As Boolean = False
    Public ErrorFilename As String
    Public IsError As Boolean = False

    ''' <summary>
    ''' Class-level Dim, so Private, and Nothing until assigned.
    ''' </summary>
    Dim chkString As String
    Private PeriodTotalAllowance As Integer

    Private daAmountFixdaicel As New Mydata(adoConn)
    Private dsAmountFixdaicel As New DataSet
    Public TmpPositionid As Integer
    Public TmpPFMoneyFix, TmpPFCMoneyFix As Double
    ''' <summary>
    ''' Ten bands of From/To/P arrays, each with 21 elements (indexes 0 to 20). This is a second
    ''' rounding table, separate from the TmpRound arrays above.
    ''' </summary>
    Public TmpRoundPFISUZUType(20) As String
    Public TmpRoundPFISUZUChk(20) As String
    Public TmpRoundPFISUZUF1(20) As String
    Public TmpRoundPFISUZUT1(20) As String
    Public TmpRoundPFISUZUP1(20) As String
    Public TmpRoundPFISUZUF2(20) As String
    Public TmpRoundPFISUZUT2(20) As String
    Public TmpRoundPFISUZUP2(20) As String
    Public TmpRoundPFISUZUF3(20) As String
    Public TmpRoundPFISUZUT3(20) As String
    Public TmpRoundPFISUZUP3(20) As String
    Public TmpRoundPFISUZUF4(20) As String
    Public TmpRoundPFISUZUT4(20) As String
    Public TmpRoundPFISUZUP4(20) As String
    Public TmpRoundPFISUZUF5(20) As String
    Public TmpRoundPFISUZUT5(20) As String
    Public TmpRoundPFISUZUP5(20) As String
    Public TmpRoundPFISUZUF6(20) As String
    Public TmpRoundPFISUZUT6(20) As String
    Public TmpRoundPFISUZUP6(20) As String
    Public TmpRoundPFISUZUF7(20) As String
    Public TmpRoundPFISUZUT7(20) As String
    Public TmpRoundPFISUZUP7(20) As String
    Public TmpRoundPFISUZUF8(20) As String
    Public TmpRoundPFISUZUT8(20) As String
    Public TmpRoundPFISUZUP8(20) As String
    Public TmpRoundPFISUZUF9(20) As String
    Public TmpRoundPFISUZUT9(20) As String
    Public TmpRoundPFISUZUP9(20) As String
    Public TmpRoundPFISUZUF10(20) As String
    Public TmpRoundPFISUZUT10(20) As String
    Public TmpRoundPFISUZUP10(20) As String
    Public TmpSumPFISUZURound As Integer
    Private daTaxPWCIAS As New Mydata(adoConn)
    Private dsTaxPWCIAS As New DataSet
    Public TmpChkOTSpacial As String
    Public TmpChkInReg As String
    Public TmpChkOTFixProrate As String
    Public TmpChkOTR As String
    ''' <summary>
    ''' Held as the text "no", not a Boolean. Under Option Compare Text, a comparison against "NO"
    ''' or "No" also matches.
    ''' </summary>
    Private ChkEdit As String = "no"
    Public TmpWorkChangeAllw As Integer
    Public TmpAmountFixNew As Double
    Public TmpAmountFixOTR As Double
    Public TmpPeriodTotalFix As Integer
    Public TmpcallSSF As String
    Public TmpWDTK As String
    Public Tmpchkpercent As String
    Public TmpchkcutPF As Boolean
    Public TmpcutPFDate As Date
    Public TmpChkABL_FixProrate As String
    Public TmpAmountFix_AB_L As Double
    ''' <summary>
    ''' Public Integer counter, starting at 0.
    ''' </summary>
    Public Count_PM As Integer
    Private RateS As Double
    Private RateFP As Double
    Private CurrencyNFP As String
    Private CurrencyCFP As String
    Private CurrencyNS As String
    Private CurrencyCS As String
    Private RateSaveAmount As Double
    Private RateSaveAmountFix As Double
    Private AmountBRASAFEN As Double
    Private AmountFixBRASAFEN As Double
    Private CurrencyNSaveAmount As String
    Private CurrencyCSaveAmount As String
    Private CurrencyNSaveAmountFix As String
    Private CurrencyCSaveAmountFix As String
    ''' <summary>
    ''' Private row array. Like drr above, it is Nothing until something assigns it.
    ''' </summary>
    Private ndrP() As DataRow
    Private daAllowFix_SP As New Mydata(adoConn)
    Private dsAllowFix_SP As New DataSet

    ''' <summary>
    ''' Must run before anything writes to W1. Each call creates a new temporary file and replaces
    ''' W1, so calling it twice without closing leaves the first writer open.
    ''' </summary>
    Public Sub File_error_Open()
        ' GetTempFileName creates an empty, uniquely named file and returns its path. That path is
        ' kept in the public ErrorFilename so callers can open the file afterwards.
        ErrorFilename = My.Computer.FileSystem.GetTempFileName()
        ' False means overwrite rather than append, which on a freshly created empty file changes
        ' nothing. Encoding.Default writes text in the system's default code page.
        W1 = New StreamWriter(ErrorFilename, False, System.Text.Encoding.Default)
    End Sub
    Public Sub File_error_Close()
        ' Closing flushes any buffered text to ErrorFilename. Readers of that file should wait
        ' until this has run.
        W1.Close()
    End Sub

    Public Sub File_GetAllow()
        Try
            ' On the first call the LoadAll table does not exist yet, so Tables returns Nothing
            ' and Clear throws. The empty Catch lets that case fall through to the load. On later
            ' calls the existing rows are emptied before the reload.
            dsLoadAllow.Tables("LoadAllow").Clear()
        Catch ex As Exception

        End Try
        ' Selects income settings for the company where IncomeCodeFix is not '0' and IncomeAuto is
        ' not 'A0', sorted by IncomeCode. CompanyID is placed inside quotes in the SQL text.
        sqlStr = "select * from PR_ConfigIncome where ID_Company='" & CompanyID & "' and IncomeCodeFix<>'0' and IncomeAuto<>'A0' order by IncomeCode"
        daLoadAllow.GetDataset(dsLoadAllow, sqlStr, "LoadAllow")
    End Sub

    Public Sub LoadAll()

        Try
            ' Tables.Clear removes the table objects themselves, not just their rows, so the two
            ' loads below create fresh ConfigAllow and ConfigExp tables. Any error here is ignored
            ' and loading continues.
            ds.Tables.Clear()
        Catch ex As Exception

        End Try


        ' The filter and sort are appended to the base query text. CompanyID goes in without
        ' quotes here, unlike in File_GetAllow.
        sqlStr = LoadSQLPayroll.sqlConfigAllow & " and id_company = " & CompanyID & "  order by IncomeAuto "
        da.GetDataset(ds, sqlStr, "ConfigAllow")
        ' ConfigCompany receives a reference to the table just filled. After a later LoadAll, it
        ' only sees new data because this assignment runs again.
        ConfigCompany._dTAllow = ds.Tables("ConfigAllow")

        sqlStr = LoadSQLPayroll.sqlConfigExp & " and id_company = " & CompanyID & "  order by IncomeAuto "
        ' Fills a second table in the same ds, so ConfigAllow and ConfigExp exist side by side
        ' until the next LoadAll clears both.
        da.GetDataset(ds, sqlStr, "ConfigExp")
        ConfigCompany._dTExp = ds.Tables("ConfigExp")


    End Sub
    Public Sub LoadAdd()
        ' Unlike LoadAll and File_GetAllow, nothing is cleared before this fill. The WHERE clause
        ' is appended directly to the base period query.
        sqlStr = LoadSQLPayroll.sqlPeriod & " Where ID_Company = " & CompanyID & " "
        daAdd.GetDataset(dsAdd, sqlStr, "Add")
    End Sub

End Class
