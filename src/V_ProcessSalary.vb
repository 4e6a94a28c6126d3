' Holds the working state of one salary run as public fields and keeps a per-income scratch table,
' which the constructor builds and the summing functions below scan. Each Sum function maps a
' short code such as SSF, PF, OT, AB, LA, LE, ER or 20 to one Boolean flag column. It then walks
' every row and adds an amount column for rows whose flag equals the given value and, in most
' variants, whose IncomeType matches. None of them write to the table; the Per5 variant adds into
' V_SavingPaySum instead of returning a total. Option Compare Text makes every string comparison
' here case-insensitive, so Select Case codes and IncomeType matches ignore letter case.
Option Compare Text
''' <summary>
''' Nearly all members are public fields with no validation. Numeric fields start at 0, Strings at
''' Nothing, Booleans at False and Dates at Date.MinValue unless an initializer sets another value.
''' </summary>
Public Class V_ProcessSalary
#Region "Field"
#Region "Social Security Fund"
#Region "FC"
    Public V_FCChk As Boolean
    Public V_FCPerEmp As Double
    Public V_FCPerCom As Double
    Public V_FCPayEmp As Double
    Public V_FCPayCom As Double
#End Region
#Region "SSF"
    Public V_ShareType As String
    Public V_ShareEBaht As Double
    Public V_ShareCBaht As Double
    Public V_ShareEPer As Double
    Public V_ShareCPer As Double
    Public V_SharePayEmp As Double
    Public V_SharePayCom As Double
#End Region
#End Region
#Region "CPS"
    Public V_CPSOut As Boolean
    Public V_CPS2Reduce1 As Double
    Public V_CPS2Reduce As Double
    Public V_CPS2Person As Double
    Public V_CPS1Person As Double
    Public V_TaxCPS1Person As Double
    Public V_Chk30 As Boolean
#End Region
#Region "WorkDate"
    Public V_ChkRealWD As String
    Public V_RealWD As Double
    Public V_RealALLED As Double
#End Region
#Region "Period Date"
    ''' <summary>
    ''' Month, period and year are kept as Strings, so ordering comparisons between them are textual
    ''' under Option Compare Text: "10" sorts before "9".
    ''' </summary>
    Public V_Total As String
    Public V_Month As String
    Public V_Period As String
    Public V_Year As String
    ''' <summary>
    ''' A comma list followed by one As clause gives every listed name that type, so both start and
    ''' end are Date and stay at Date.MinValue until assigned; the same holds for each pair below.
    ''' </summary>
    Public V_PeriodDateStart, V_PeriodDateEnd As Date
    Public V_PeriodDateStartP, V_PeriodDateEndP As Date
    Public V_PeriodDateStartWork, V_PeriodDateEndWork As Date
    Public V_PeriodDateStartWorkP, V_PeriodDateEndWorkP As Date
    Public V_PeriodDateStartWorkLoan, V_PeriodDateEndWorkLoan As Date
    Public V_PeriodDateStartOT, V_PeriodDateEndOT As Date
    Public V_PeriodDateStartOTP, V_PeriodDateEndOTP As Date
    Public V_PeriodFix As String
#End Region
#Region "Config"
    Public V_CompanyID As String
    ''' <summary>
    ''' Declared Integer, the same type as the IncomeAuto column the constructor creates in the
    ''' scratch table.
    ''' </summary>
    Public V_IncomeAuto As Integer
    Public V_ChkNation As Boolean
    Public V_SalaryCal As String
    Public V_MonthProcess As Double
    Public V_HourMProcess As Double
    Public V_MonthProcessOT As Double
    Public V_HourMProcessOT As Double

    Public V_SalaryPeriod As String 'ค่าแรง'ค่าแรง ยกมาเป็นระดับลิมิต
    Public V_BaseOTDay As Double
    Public V_BaseOTHour As Double

    Public V_CWork As String
    Public V_CWorkPeriod As String
    Public V_ProAmountFix As String
    Public V_MonthAmountFix As String
#End Region
#Region "Value Income"
    Public V_SalaryDiff As Double
    Public V_Salary As Double
    Public V_Salary_Period As Double
    Public V_SalaryTimeCut As Double
    Public V_SalaryTime As Double
    Public V_SalaryNet As Double
    Public V_SumSalaryNet As Double
    Public V_SumSalaryNetNew As Double

    Public V_SalaryDate As Double
    Public V_SalaryDateD As Double
    Public V_SalaryDateH As Double
    Public V_SalaryDateM As Double
    Public V_SalaryDateB As Double

    Public V_SalaryDateWorkB As Double

    Public V_SalaryDayH As Double
    Public V_SalaryDayM As Double

    '//---//21 10 2562//---//
    Public V_SalaryP As Double
    ''' <summary>
    ''' Each field in this block has a counterpart of the same name without the trailing P above it;
    ''' they are separate fields, so writing one never changes the other.
    ''' </summary>
    Public V_Salary_PeriodP As Double
    Public V_SalaryTimeCutP As Double
    Public V_SalaryWorkP As Double
    Public V_Salary_PeriodWorkP As Double
    Public V_SalaryTimeCutWorkP As Double
    Public V_SalaryNetP As Double
    Public V_SumSalaryNetP As Double

    Public V_SalaryDateP As Double
    Public V_SalaryDateDP As Double
    Public V_SalaryDateHP As Double
    Public V_SalaryDateMP As Double
    Public V_SalaryDateBP As Double
    Public V_SalaryDateWorkBP As Double

    Public V_SalaryDayHP As Double
    Public V_SalaryDayMP As Double
    '//---//21 10 2562//---//
    Public V_SalaryOT As Double
    Public V_SalaryOTP As Double
    Public V_SalaryDiffOT As Double

    Public V_SalaryALLB As Double
    Public V_SalaryALLBP As Double
    Public V_SalaryDiffALLB As Double

    Public V_SalaryWork As Double
    Public V_SalaryDiffWork As Double
    Public V_SalaryDiffChangeDate As Date

#End Region

#Region "Employee"
    Public V_PersonID As Integer
    Public V_TypeProcessSalary As String
    Public V_EmpStartDate, V_EmpEndDate As Date
    Public V_TotalPeriod As Integer
    Public V_MaxPeriod As Integer
    Public V_PayType As String

    ''' <summary>
    ''' These counters are Integer, so a fractional value stored here is rounded to a whole number,
    ''' with halves going to the even neighbour: 3.5 becomes 4 and 2.5 becomes 2.
    ''' </summary>
    Public V_TimeCut As Integer
    Public V_DateWorkD As Integer
    Public V_DateWorkH As Integer
    Public V_DateWorkM As Integer

    '//---//21 10 2562//---//
    Public V_TimeCutP As Integer
    Public V_DateWorkDP As Integer
    Public V_DateWorkHP As Integer
    Public V_DateWorkMP As Integer
    '//---//21 10 2562//---//

    'Shift

#Region " Field หาต้นทุน"
    Public V_StatusType As String
    Public V_DateHNormal As Integer
    Public V_DateHoliday As Integer

    '//---//21 10 2562//---//
    Public V_DateHNormalP As Integer
    Public V_DateHolidayP As Integer
    '//---//21 10 2562//---//
#End Region

    Public V_BankCode As String
    Public V_BankName As String
    Public V_Account As String
    Public V_PayType_P As String
    Public V_TaxCal As String
    Public V_TaxType As String
    Public V_TaxChk As Boolean
    Public V_TaxChk95 As Boolean
    Public V_TaxMode As String
    Public V_TaxFix As Double
    Public V_TaxPer As Double

    Public V_TaxpwcIASChk As Boolean
    Public V_TaxBreaktax As Boolean
    Public V_TaxBreaktaxMonth As Double

    Public V_TaxPayEmp As Double
    Public V_TaxPayCom As Double
    Public V_TaxSumPayPast As Double
    Public V_TaxSumPayPastDEtax As Double
    Public V_TaxSumPayPastCom As Double
    Public V_TaxSumPayPastComDeTax As Double
    Public V_TaxSumPast As Double
    ''' <summary>
    ''' VB array bounds are upper bounds, so (2) gives three slots, indices 0 to 2. Every (2) array
    ''' in this class has that shape and starts filled with zeros.
    ''' </summary>
    Public V_TaxSum(2) As Double
    Public V_TaxSumbeyond As Double
    Public V_TaxSumFix As Double
    Public V_TaxSumTax As Double

    Public V_PersonPercent As Double
    Public V_PersonMoney As Double

    Public V_PersonMoneySp As Double

    Public V_Donate As Double
    Public V_ProvidentPay As Double
    Public V_ProvidentMax As Double
    Public V_ProvidentMaxPay As Double
    Public V_Collect As Double

    Public V_Comfort As Double

    Public V_Person As Double

    Public V_Spouse As Double

    Public V_Child As Double
    Public V_ChildYStudy As Double
    Public V_ChildNStudy As Double
    Public V_Family As Double
    Public V_SPFamily As Double
    Public V_InsurePerson As Double
    Public V_InsureSpouse As Double
    Public V_PF As Double
    Public V_RMFPay As Double
    Public V_RMFMax As Double
    Public V_LTFPay As Double
    Public V_LTFMax As Double
    Public V_StudyPay As Double
    Public V_StudyMax As Double
    Public V_SportPay As Double
    Public V_SportMax As Double
    Public V_Interest As Double
    Public V_SocialPay As Double
    Public V_SocialMax As Double
    Public V_OvrAge As Double
    Public V_InsParent As Double
    Public V_Disabled As Double
    ''' <summary>
    ''' The initializer runs during construction, before the body of New, so a new instance starts
    ''' with this value rather than 0 and keeps it until something assigns another.
    ''' </summary>
    Public V_FirstHome As Double = 100000
    Public V_Festival As Double
    Public V_Festival_1 As Double
    Public V_Festival_2 As Double
    Public V_Shopping As Double
    Public V_SSF_ProPay As Double
    Public V_SSF_ProMax As Double
    Public V_HealthMax As Double
    Public V_PFSavingnationMax As Double
    Public V_Home As Double
    Public V_HomeSp As Double
    Public V_ChkMarried As Double

    Public V_OverCPS As Double
    Public V_Handicap As Double
    Public V_Tour As Double


    Public V_TmpFatherIden As String
    Public V_TmpMotherIden As String

    ''' <summary>
    ''' Like V_FirstHome, these two start non-zero, at 100000 and 30000, from their initializers;
    ''' every other Double in this region starts at 0.
    ''' </summary>
    Public V_HomeRepair As Double = 100000
    Public V_CarRepair As Double = 30000
    Public V_PensionInsRate As Double
    Public V_PensionInsNotOver As Double

#End Region

#Region "TaxPay"
    Public V_PayPersonGSP(2) As Double 'GSP เงินได้พึงประเมิน-หัก
    Public V_PayPersonG(2) As Double 'G เงินได้พึงประเมิน
    Public V_PayPerson As Double
    Public V_PayChildYStudy As Double
    Public V_PayChildNStudy As Double
    Public V_PayFatherPE As Double
    Public V_PayMatherPE As Double
    Public V_PayInsurePE As Double
    Public V_PayPFKPE(2) As Double
    Public V_PayPFKHPE(2) As Double
    Public V_PayRMFPE(2) As Double
    Public V_PayLTFPE(2) As Double
    Public V_PayStudy(2) As Double
    Public V_PaySport(2) As Double
    Public V_PayDonatePE(2) As Double
    Public V_PayInterestPE As Double
    Public V_PaySocialPE As Double
    Public V_PayStudyPE As Double
    Public V_PaySportPE As Double
    Public V_PayHomePE As Double
    Public V_PayHomeSPPE As Double

    Public V_PaySpouse As Double
    Public V_PayFatherSP As Double
    Public V_PayMatherSP As Double
    Public V_PayInsureSP As Double
    Public V_PayPFKSP As Double
    Public V_PayRMFSP As Double
    Public V_PayLTFSP As Double
    Public V_PayInterestSP As Double
    Public V_PaySocialSP As Double

    Public V_PayHandicap As Double
    Public V_PayTour As Double
    Public V_PayTour_Secondary As Double

    Public V_PayPensionIns1(2) As Double
    Public V_PayPensionIns2(2) As Double
    Public V_PayPensionIns(2) As Double

    Public V_PayComfort As Double
    Public V_EmpPayPensionIns As Double

#Region "Fix"
    Public V_PayFatherSW As Double
    Public V_PayMatherSW As Double
    Public V_PayInsureSW As Double
    Public V_PayOvrAge As Double
    Public V_PayOvrAgeSW As Double
    Public V_PayInsParent As Double
    Public V_PayDisabled As Double
    Public V_PayFirstHome As Double
    Public V_PayHomeRepair As Double
    Public V_PayCarRepair As Double

    Public V_PayFirstHomeNew As Double

    Public V_PayFestival As Double
    Public V_PayFestival_1 As Double
    Public V_PayFestival_2 As Double
    Public V_PayShopping As Double
#End Region


    Public V_ANC As Double
    Public V_Confined As Double
    Public V_Health As Double
    Public V_PaySSF_Pro(2) As Double
    Public V_PayPFSavingnation As Double

    Public V_PayHome As Double
    Public V_PayHomeSp As Double

    Public V_PayInsF As Double
    Public V_PayInsM As Double
    Public V_PayInsFSW As Double
    Public V_PayInsMSW As Double

    Public V_SumTaxKH(2) As Double
    Public V_SumTaxK(2) As Double

    Public V_SumTaxTotal1(2) As Double
    Public V_SumTaxTotal2(2) As Double
    Public V_SumTaxTotal3(2) As Double
    Public V_SumTaxTotal4(2) As Double
    Public V_SumTaxTotal5(2) As Double

    Public V_SumTaxStudy(2) As Double
    Public V_SumTaxSport(2) As Double
    Public V_SumTaxDonate(2) As Double
    Public V_SumTaxHome(2) As Double


    Public V_TaxPay(2) As Double
    Public V_TaxOldPay As Double

    Public V_TaxTotal As Double
    Public V_TaxAll As Double
    Public V_DifTax As Double
    Public V_TaxPeriod As Double
    Public V_NewTax As Double
    Public V_DifTax_C As Double

    'Code 20-02-2020
    Public F1, T1, P1, Tax1, Step1 As Double
    Public F2, T2, P2, Tax2, Step2 As Double
    Public F3, T3, P3, Tax3, Step3 As Double
    Public F4, T4, P4, Tax4, Step4 As Double
    Public F5, T5, P5, Tax5, Step5 As Double
    Public F6, T6, P6, Tax6, Step6 As Double
    Public F7, T7, P7, Tax7, Step7 As Double
    Public F8, T8, P8, Tax8, Step8 As Double
    Public F9, T9, P9, Tax9, Step9 As Double
    Public F10, T10, P10, Tax10, Step10 As Double

#End Region
#Region "SSF"
    Public V_SSFCal As String
    Public V_SSFEmpPay As String
    Public V_SSFComPay As String
    ''' <summary>
    ''' These limits are Strings, so numeric use needs a conversion such as Val, and a direct
    ''' comparison between two of them is textual: "900" sorts after "15000" because '9' is greater
    ''' than '1'.
    ''' </summary>
    Public V_SSFSalaryMax As String
    Public V_SSFSalaryMin As String
    Public V_SSFSocailMax As String
    Public V_SSFSocailMin As String
    Public V_SSFChk As Boolean
    Public V_chkBreaktax As Boolean
    Public V_Breaktax As Integer
    Public V_20Chk As Boolean
    Public V_SSFSocailMax_C As String
    Public V_SSFSocailMin_C As String

    'K3
    Public V_ChkTaxResign As String

    Public V_SSFPaySumMoney As Double
    Public V_SSFPaySumEmp, V_SSFPaySumCom As Double
    Public V_SSFPaySumYearEmp As Double
    Public V_PFPaySumYearEmp As Double

    Public V_PayTax As Integer
    Public V_SSFPayMoney As Double
    Public V_SSFPayEmp, V_SSFPayCom As Double
    Public V_SSFPayEmpSp, V_SSFPayComSp As Double
    Public V_PFPayEmpSp, V_PFPayComSp As Double
    Public V_PFPaySumEmp, V_PFPaySumCom As Double
#End Region
#Region "PF"
    Public V_PFCal As String
    Public V_PFChk As Boolean
    Public V_PFCalEmp As String
    Public V_PFCalCom As String
    Public V_PFPaySum As Double
    Public V_PFPayEmp, V_PFPayCom As Double
    Public V_PFPerEmp As String
    Public V_PFPerCom As String

#End Region
#Region "ShareWelfare"
    Public V_ShareEPerEmp As String
    Public V_ShareCPerCom As String
#End Region
#Region "OT"
    Public V_CalOT1 As Double
    Public V_CalOT2 As Double
    Public V_CalOT3 As Double
    Public V_CalOT4 As Double
    Public V_CalOT5 As Double
    Public V_CalOT6B As Double

    ''' <summary>
    ''' V_NumOT1 and V_NumOT1P are Integer while their siblings are Double. A fractional value
    ''' stored here is rounded to a whole number, halves to even, so 1.5 becomes 2 and 2.5 becomes
    ''' 2.
    ''' </summary>
    Public V_NumOT1 As Integer

    Public V_NumOT2 As Double
    Public V_NumOT3 As Double
    Public V_NumOT4 As Double
    Public V_NumOT5 As Double
    Public V_NumOT6 As Double

    Public V_NumOT_3 As Double
    Public V_NumOT_5 As Double

    Public V_NumOT1P As Integer

    Public V_NumOT2P As Double
    Public V_NumOT3P As Double
    Public V_NumOT4P As Double
    Public V_NumOT5P As Double
    Public V_NumOT6P As Double

    Public V_NumOT_3P As Double
    Public V_NumOT_5P As Double

    Public V_PayOT1 As Double
    Public V_PayOT2 As Double
    Public V_PayOT3 As Double
    Public V_PayOT4 As Double
    Public V_PayOT5 As Double
    Public V_PayOT6 As Double

    Public V_PayOT1P As Double
    Public V_PayOT2P As Double
    Public V_PayOT3P As Double
    Public V_PayOT4P As Double
    Public V_PayOT5P As Double
    Public V_PayOT6P As Double

    Public V_PayBOT1 As Double
    Public V_PayBOT2 As Double
    Public V_PayBOT3 As Double
    Public V_PayBOT4 As Double
    Public V_PayBOT5 As Double
    Public V_PayBOT6 As Double

    Public V_PayBOT1P As Double
    Public V_PayBOT2P As Double
    Public V_PayBOT3P As Double
    Public V_PayBOT4P As Double
    Public V_PayBOT5P As Double
    Public V_PayBOT6P As Double

    Public V_ShiftN As Double
    Public V_ShiftOT As Double
    Public V_ShiftOVOT As Double
    Public V_FoodN As Double
    Public V_FoodOT As Double
    Public V_FoodOVOT As Double

    Public Special1 As Double
    Public Special2 As Double
    Public Special3 As Double
    Public Special4 As Double

    Public V_ShiftNP As Double
    Public V_ShiftOTP As Double
    Public V_ShiftOVOTP As Double
    Public V_FoodNP As Double
    Public V_FoodOTP As Double
    Public V_FoodOVOTP As Double

    Public Special1P As Double
    Public Special2P As Double
    Public Special3P As Double
    Public Special4P As Double

    Public V_CalAbsentDCom As Double
    Public V_CalLeaveDCom As Double
    Public V_CalAbsentMCom As Double
    Public V_CalLeaveMCom As Double

    Public V_PayAbsent As Double
    Public V_PayLeave As Double
    Public V_PayLate As Double
    Public V_PayEarly As Double


    Public V_PayAbsentP As Double
    Public V_PayLeaveP As Double
    Public V_PayLateP As Double
    Public V_PayEarlyP As Double
#End Region

#Region "Saving"
    Public V_SavingChk As Boolean
    ''' <summary>
    ''' The only field that the Per5 summing function writes. It keeps its value between calls, so
    ''' it has to be reset before a run if a fresh total is wanted.
    ''' </summary>
    Public V_SavingPaySum As Double
    Public V_SavingPayEmp As Double
    Public V_SavingPayCom As Double
    Public V_SavingPerEmp As String
    Public V_SavingPerCom As String
#End Region

    Public V_ChkInReg As String
    Public V_ChkOTFixProrate As String
    Public V_WDTK As Integer
    Public V_DateWorkDCTK As Integer
    Public V_DateWorkDPCTK As Integer
    Public V_DecDonkeyMaternity As Integer
    Public V_DecDonkeyMaternityP As Integer
#Region "Temp"
    ''' <summary>
    ''' Backing store for the _dTAmount property; the constructor fills it with an empty table of
    ''' fixed columns.
    ''' </summary>
    Private _dTAmountTmp As DataTable
    ''' <summary>
    ''' The setter swaps the whole table reference, so every Sum function afterwards reads the new
    ''' table. A replacement must carry every column those functions name, and assigning Nothing
    ''' makes their For Each over Rows throw a NullReferenceException.
    ''' </summary>
    Public Property _dTAmount() As DataTable
        Get
            Return _dTAmountTmp
        End Get
        Set(ByVal value As DataTable)
            _dTAmountTmp = value
        End Set
    End Property

    Public V_CalSSF As String
    Public V_chkpercent As String
    Public V_ChkAB_LFixProrate As String

    Public A_SumFixTax, A_SumFixTaxPer As Double
    Public A_SumTotalTax As Double
    Public A_SumTax As Double
    Public A_SumTaxSalary As Double
    Public A_SumSSFC As Double
    Public A_SumOTDaynisshin As Double
    Public A_SumOTCVeldetia As Double
    Public A_SumOTCPVeldetia As Double
    Public A_SumBaseOTFixDay As Double
    Public A_SumBaseOTFixC As Double
    Public A_SumBaseOTFixCP As Double
    Public A_SumPFC As Double
    Public A_SumSSFCSp As Double
    Public A_SumPFCSp As Double
    Public A_SumOTC As Double
    Public A_SumOTCP As Double


    Public A_ChkTaxOT1 As Boolean
    Public A_ChkTaxOT2 As Boolean
    Public A_ChkTaxOT3 As Boolean
    Public A_ChkTaxOT4 As Boolean
    Public A_ChkTaxOT5 As Boolean
    Public A_ChkTaxOT6 As Boolean
    Public A_ChkTaxSal As Boolean

    Public A_ChkSSFOT1 As Boolean
    Public A_ChkSSFOT2 As Boolean
    Public A_ChkSSFOT3 As Boolean
    Public A_ChkSSFOT4 As Boolean
    Public A_ChkSSFOT5 As Boolean
    Public A_ChkSSFOT6 As Boolean
    Public A_ChkSSFSal As Boolean

    Public A_ChkPFOT1 As Boolean
    Public A_ChkPFOT2 As Boolean
    Public A_ChkPFOT3 As Boolean
    Public A_ChkPFOT4 As Boolean
    Public A_ChkPFOT5 As Boolean
    Public A_ChkPFOT6 As Boolean
    Public A_ChkPFSal As Boolean
    Public A_Chk20Sal As Boolean
    Public A_Chk20OT1 As Boolean
    Public A_Chk20OT2 As Boolean
    Public A_Chk20OT3 As Boolean
    Public A_Chk20OT4 As Boolean
    Public A_Chk20OT5 As Boolean
    Public A_Chk20OT6 As Boolean
    Public A_Sum20CSp As Double

    Public A_SumAB As Double
    Public A_SumLA As Double
    Public A_SumLE As Double
    Public A_SumER As Double

    '///---------Employee Card---------///
    Public E_SumFixTax As Double
    Public E_SumTotalTax As Double
    Public E_SumTax As Double
    Public E_SumTaxSalary As Double
    Public E_SumSSFC As Double
    Public E_Sum20C As Double
    Public E_SumPFC As Double
    Public E_SumOTC As Double
    Public E_SumOTCP As Double
    Public E_ChkTaxAB As Boolean
    Public E_ChkTaxLE As Boolean
    Public E_ChkTaxLA As Boolean
    Public E_ChkTaxER As Boolean

    Public E_ChkSSFAB As Boolean
    Public E_ChkSSFLE As Boolean
    Public E_ChkSSFLA As Boolean
    Public E_ChkSSFER As Boolean

    Public E_ChkPFAB As Boolean
    Public E_ChkPFLE As Boolean
    Public E_ChkPFLA As Boolean
    Public E_ChkPFER As Boolean

    Public E_SumAB As Double
    Public E_SumLA As Double
    Public E_SumLE As Double
    Public E_SumER As Double

    Public E_SumSSFCSp As Double
    Public E_SumPFCSp As Double

    Public E_Chk20AB As Boolean
    Public E_Chk20ER As Boolean
    Public E_Chk20LA As Boolean
    Public E_Chk20LE As Boolean

    '///-------------------------------///
    Public V_RoundType(20) As String
    Public V_RoundChk(20) As String
    Public V_RoundF1(20) As String
    Public V_RoundT1(20) As String
    Public V_RoundP1(20) As String
    Public V_RoundF2(20) As String
    Public V_RoundT2(20) As String
    Public V_RoundP2(20) As String
    Public V_RoundF3(20) As String
    Public V_RoundT3(20) As String
    Public V_RoundP3(20) As String
    Public V_RoundF4(20) As String
    Public V_RoundT4(20) As String
    Public V_RoundP4(20) As String
    Public V_RoundF5(20) As String
    Public V_RoundT5(20) As String
    Public V_RoundP5(20) As String
    Public V_SumRound As Integer

    '-- PF CAL
    Public V_PFType As String
    Public V_PFDate As String
    ''' <summary>
    ''' (9) gives ten slots, 0 to 9. V_PFYr, V_PFFr, V_PFTo and V_PFFr_CG2 share that length, while
    ''' the (3) arrays below have four slots each.
    ''' </summary>
    Public V_PFYr(9) As Double
    Public V_PFFr(9) As Double
    Public V_PFTo(9) As Double
    Public V_PFM(3) As Double
    Public V_PFM2(3) As Double
    Public V_PFMC(3) As Double
    Public V_PFM2C(3) As Double
    Public V_PFBType(3) As String
    Public V_PFCond(3) As Double
    Public V_PFBTypeC(3) As String
    Public V_PFCondC(3) As Double

    Public V_PFFr_CG2(9) As Double


    Public A_SumTaxCom As Double
    Public E_SumTaxCom As Double

    Public A_SumTotalTaxCom As Double
    Public E_SumTotalTaxCom As Double

    Public V_TaxSumbeyondCom As Double
    Public V_TaxSumPastCom As Double
    Public V_TaxSumPersonCom(2) As Double
    Public TaxComPersonPay As Double

    Public V_AmountFixALLB As Double
    Public V_AmountFixAbsent As Double
    Public V_AmountFixLeave As Double

    'Code 20-02-2020
    Public V_RoundPFISUZUType(20) As String
    Public V_RoundPFISUZUChk(20) As String
    Public V_RoundPFISUZUF1(20) As String
    Public V_RoundPFISUZUT1(20) As String
    Public V_RoundPFISUZUP1(20) As String
    Public V_RoundPFISUZUF2(20) As String
    Public V_RoundPFISUZUT2(20) As String
    Public V_RoundPFISUZUP2(20) As String
    Public V_RoundPFISUZUF3(20) As String
    Public V_RoundPFISUZUT3(20) As String
    Public V_RoundPFISUZUP3(20) As String
    Public V_RoundPFISUZUF4(20) As String
    Public V_RoundPFISUZUT4(20) As String
    Public V_RoundPFISUZUP4(20) As String
    Public V_RoundPFISUZUF5(20) As String
    Public V_RoundPFISUZUT5(20) As String
    Public V_RoundPFISUZUP5(20) As String

    Public V_RoundPFISUZUF6(20) As String
    Public V_RoundPFISUZUT6(20) As String
    Public V_RoundPFISUZUP6(20) As String
    Public V_RoundPFISUZUF7(20) As String
    Public V_RoundPFISUZUT7(20) As String
    Public V_RoundPFISUZUP7(20) As String
    Public V_RoundPFISUZUF8(20) As String
    Public V_RoundPFISUZUT8(20) As String
    Public V_RoundPFISUZUP8(20) As String
    Public V_RoundPFISUZUF9(20) As String
    Public V_RoundPFISUZUT9(20) As String
    Public V_RoundPFISUZUP9(20) As String
    Public V_RoundPFISUZUF10(20) As String
    Public V_RoundPFISUZUT10(20) As String
    Public V_RoundPFISUZUP10(20) As String

    Public V_SumPFISUZURound As Integer


#End Region

    ''' <summary>
    ''' Unlike most fields above, this block of fields down to V_SSFAllow starts initialized: the
    ''' Doubles at 0 and the Strings to empty text instead of Nothing.
    ''' </summary>
    Public V_SSFAddIncomZENVAVIO As Double = 0
    Public V_SSFAddIncomMaxZENVAVIO As String = ""
    Public V_SSFAddIncomMinZENVAVIO As String = ""
    Public V_IncomeAutoZenvavio As String = ""
    Public V_IncomeFixZenvavio As String = ""
    Public V_IncomeTaxZenvavio As String = ""
    Public V_IncomeSSFZenvavio As String = ""
    Public V_IncomePFZenvavio As String = ""
    Public V_IncomeOTZenvavio As String = ""
    Public V_IncomeTypeZenvavio As String = ""
    Public V_IncomeABZenvavio As String = ""
    Public V_IncomeLEZenvavio As String = ""
    Public V_IncomeLAZenvavio As String = ""
    Public V_IncomeERZenvavio As String = ""
    Public V_ProrateZenvavio As String = ""
    Public V_IncomeCode As String = ""
    Public V_Income20Zenvavio As String = ""
    Public V_IncomeAutoYkk As String = ""
    Public V_IncomeFixYkk As String = ""
    Public V_IncomeTaxYkk As String = ""
    Public V_IncomeSSFYkk As String = ""
    Public V_IncomePFYkk As String = ""
    Public V_IncomeOTYkk As String = ""
    Public V_IncomeTypeYkk As String = ""
    Public V_IncomeABYkk As String = ""
    Public V_IncomeLEYkk As String = ""
    Public V_IncomeLAYkk As String = ""
    Public V_IncomeERYkk As String = ""
    Public V_ProrateYkk As String = ""
    Public V_Income20Ykk As String = ""
    Public V_SSFAddIncomYKK As Double = 0
    Public V_SSFAddRate As String = ""
    Public V_IncomeAutosaving As String = ""
    Public V_IncomeAutosavingcom As String = ""

    Public V_SSFPayMoneyRet As Double = 0
    Public V_IncomeReturn As Double = 0

    Public V_SSFAllow As Double = 0

    Public V_TmpchkcutPF As Boolean
    Public V_TmpcutPFDate As Date

    ''//-----------17 May 2021---???าได้จ่าย 2021
    Public V_TmpchkPFkobe As Boolean = False
    Public V_TaxSumAmountsumtaxPast As Double = 0

#End Region
#Region "Constructor"
    ''' <summary>
    ''' Builds the scratch table that every Sum function scans: 25 typed columns and no rows. The
    ''' columns allow DBNull and have no defaults, so a row added without a value in some column
    ''' leaves that cell DBNull.
    ''' </summary>
    Public Sub New()
        _dTAmount = New DataTable
        _dTAmount.TableName = "Tmp_Amount"
        _dTAmount.Columns.Add(New DataColumn("IncomeAuto", GetType(Integer)))
        _dTAmount.Columns.Add(New DataColumn("AmountMoney", GetType(Double)))
        _dTAmount.Columns.Add(New DataColumn("AmountTotal", GetType(Double)))
        ' IncomeFix through IncomeOT are flag columns. Sum_dTAmountOLD and Sum_dTAmount2 map the
        ' Fix and Tax codes to IncomeFix and IncomeTax but never read those two flags; they use
        ' the names only to pick a branch.
        _dTAmount.Columns.Add(New DataColumn("IncomeFix", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("IncomeTax", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("IncomeSSF", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("IncomePF", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("IncomeOT", GetType(Boolean)))

        _dTAmount.Columns.Add(New DataColumn("ChkTax", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("ChkSSF", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("ChkPF", GetType(Boolean)))

        ' IncomeType is compared with = under Option Compare Text, so a filter of "E" also matches
        ' a row whose type is "e".
        _dTAmount.Columns.Add(New DataColumn("IncomeType", GetType(String)))
        _dTAmount.Columns.Add(New DataColumn("IncomeAB", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("IncomeLE", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("IncomeLA", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("IncomeER", GetType(Boolean)))
        ' MonthAmountMoney is the only amount column that Sum_dTAmountMonth reads. It goes through
        ' Val, so a DBNull cell counts as 0.
        _dTAmount.Columns.Add(New DataColumn("MonthAmountMoney", GetType(Double)))
        _dTAmount.Columns.Add(New DataColumn("Prorate", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("Income20", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("Chk20", GetType(Boolean)))
        ' This column and the two amount columns declared below are each summed by their own Sum
        ' variant, with the same flag and IncomeType filter as Sum_dTAmount.
        _dTAmount.Columns.Add(New DataColumn("AmountTotalnissinthai", GetType(Double)))
        _dTAmount.Columns.Add(New DataColumn("IncomeCode", GetType(String)))
        _dTAmount.Columns.Add(New DataColumn("AmountTotalBaseOTFix", GetType(Double)))
        ' Per5 is the only flag that Sum_dTAmountagc_S tests.
        _dTAmount.Columns.Add(New DataColumn("Per5", GetType(Boolean)))
        _dTAmount.Columns.Add(New DataColumn("AmountTotalBaseAB_LFix", GetType(Double)))

    End Sub
#End Region

#Region "Method"
#Region "Amount"

    ''' <summary>
    ''' Maps only SSF, PF and OT to a flag column and applies no IncomeType filter, so it adds
    ''' AmountTotal across every row whose flag equals Chk. For rows with IncomeSSF True and totals
    ''' 1000 and 500, plus one False row of 200, ("SSF", True) gives 1500 and ("SSF", False) gives
    ''' 200. Any other code leaves ck_type_text Nothing, and the row lookup then throws once the
    ''' table has rows; an empty table still returns 0.
    ''' </summary>
    Public Function Sum_dTAmountTax(ByVal ck_type As String, ByVal Chk As Boolean) As Double
        Dim result As Double = 0
        Dim ck_type_text As String
        ' Select Case on strings follows Option Compare Text, so "ssf" selects the same column as
        ' "SSF".
        Select Case ck_type
            Case "SSF"
                ck_type_text = "IncomeSSF"
            Case "PF"
                ck_type_text = "IncomePF"
            Case "OT"
                ck_type_text = "IncomeOT"
        End Select

        For Each r As DataRow In _dTAmount.Rows
            ' The cell is an Object, so = and += are resolved late-bound: a flag cell holding True
            ' matches Chk = True, and the AmountTotal cell has to hold a number to be added.
            If r(ck_type_text) = Chk Then
                result += r("AmountTotal")
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Maps the same codes as Sum_dTAmount except 20, so "20" finds no column, and it sums
    ''' MonthAmountMoney. Val(x &amp; "") turns a DBNull cell into empty text and so into 0, which
    ''' means rows with no monthly figure add nothing.
    ''' </summary>
    Public Function Sum_dTAmountMonth(ByVal ck_type As String, ByVal Chk As Boolean, ByVal TmpIncomeType As String) As Double
        Dim result As Double = 0
        Dim ck_type_text As String
        Select Case ck_type
            Case "SSF"
                ck_type_text = "IncomeSSF"
            Case "PF"
                ck_type_text = "IncomePF"
            Case "OT"
                ck_type_text = "IncomeOT"
            Case "AB"
                ck_type_text = "IncomeAB"
            Case "LA"
                ck_type_text = "IncomeLA"
            Case "LE"
                ck_type_text = "IncomeLE"
            Case "ER"
                ck_type_text = "IncomeER"

        End Select

        For Each r As DataRow In _dTAmount.Rows
            ' VB's And evaluates both sides, so IncomeType is read on every row even when the flag
            ' test already fails.
            If r(ck_type_text) = Chk And r("IncomeType") = TmpIncomeType Then
                result += Val(r("MonthAmountMoney") & "")
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Returns 0 in every case; its effect is the change to V_SavingPaySum. Only the code Per5 does
    ''' anything, because any other code leaves ck_type_text Nothing and the If fails. Matching rows
    ''' of type E are added negated and others as they are. With Per5 rows of type A 300 and E 100,
    ''' calling for "A" and then "E" moves V_SavingPaySum by +300 and then -100, a net 200. Repeated
    ''' calls keep adding.
    ''' </summary>
    Public Function Sum_dTAmountagc_S(ByVal ck_type As String, ByVal Chk As Boolean, ByVal TmpIncomeType As String) As Double
        Dim result As Double = 0
        Dim ck_type_text As String

        Select Case ck_type
            Case "Per5"
                ck_type_text = "Per5"
        End Select

        If ck_type_text = "Per5" Then
            For Each r As DataRow In _dTAmount.Rows
                If r(ck_type_text) = Chk And r("IncomeType") = TmpIncomeType Then
                    ' Compared under Option Compare Text, so a lower-case "e" also triggers the
                    ' negation.
                    If TmpIncomeType = "E" Then
                        V_SavingPaySum += (r("AmountTotal") * -1)
                    Else
                        V_SavingPaySum += r("AmountTotal")
                    End If
                End If
            Next
        End If
        Return result
    End Function


    ''' <summary>
    ''' The general filter. It maps SSF, PF, OT, AB, LA, LE, ER or 20 to a flag column and sums
    ''' AmountTotal over rows where that flag equals Chk and IncomeType equals TmpIncomeType. For
    ''' example, ("OT", True, "A") over rows (IncomeOT True, A, 400), (True, B, 250) and (False, A,
    ''' 90) returns 400, and an empty table returns 0. The next three functions repeat this filter
    ''' exactly and differ only in which amount column they add.
    ''' </summary>
    Public Function Sum_dTAmount(ByVal ck_type As String, ByVal Chk As Boolean, ByVal TmpIncomeType As String) As Double
        Dim result As Double = 0
        Dim ck_type_text As String

        Select Case ck_type
            Case "SSF"
                ck_type_text = "IncomeSSF"
            Case "PF"
                ck_type_text = "IncomePF"
            Case "OT"
                ck_type_text = "IncomeOT"
            Case "AB"
                ck_type_text = "IncomeAB"
            Case "LA"
                ck_type_text = "IncomeLA"
            Case "LE"
                ck_type_text = "IncomeLE"
            Case "ER"
                ck_type_text = "IncomeER"
            Case "20"
                ck_type_text = "Income20"
        End Select

        For Each r As DataRow In _dTAmount.Rows
            If r(ck_type_text) = Chk And r("IncomeType") = TmpIncomeType Then
                result += r("AmountTotal")
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Same codes and filter as Sum_dTAmount. It sums AmountTotalBaseOTFix, so a row that matches
    ''' there adds this column's value here instead of its AmountTotal.
    ''' </summary>
    Public Function Sum_dTAmountFixnew(ByVal ck_type As String, ByVal Chk As Boolean, ByVal TmpIncomeType As String) As Double
        Dim result As Double = 0
        Dim ck_type_text As String

        Select Case ck_type
            Case "SSF"
                ck_type_text = "IncomeSSF"
            Case "PF"
                ck_type_text = "IncomePF"
            Case "OT"
                ck_type_text = "IncomeOT"
            Case "AB"
                ck_type_text = "IncomeAB"
            Case "LA"
                ck_type_text = "IncomeLA"
            Case "LE"
                ck_type_text = "IncomeLE"
            Case "ER"
                ck_type_text = "IncomeER"
            Case "20"
                ck_type_text = "Income20"
        End Select

        For Each r As DataRow In _dTAmount.Rows
            If r(ck_type_text) = Chk And r("IncomeType") = TmpIncomeType Then
                result += r("AmountTotalBaseOTFix")
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Same filter again; only the summed column changes, to AmountTotalBaseAB_LFix.
    ''' </summary>
    Public Function Sum_dTAmountFixnew_ABLE(ByVal ck_type As String, ByVal Chk As Boolean, ByVal TmpIncomeType As String) As Double
        Dim result As Double = 0
        Dim ck_type_text As String

        Select Case ck_type
            Case "SSF"
                ck_type_text = "IncomeSSF"
            Case "PF"
                ck_type_text = "IncomePF"
            Case "OT"
                ck_type_text = "IncomeOT"
            Case "AB"
                ck_type_text = "IncomeAB"
            Case "LA"
                ck_type_text = "IncomeLA"
            Case "LE"
                ck_type_text = "IncomeLE"
            Case "ER"
                ck_type_text = "IncomeER"
            Case "20"
                ck_type_text = "Income20"
        End Select

        For Each r As DataRow In _dTAmount.Rows
            If r(ck_type_text) = Chk And r("IncomeType") = TmpIncomeType Then
                result += r("AmountTotalBaseAB_LFix")
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Same filter again; only the summed column changes, to the amount column declared just before
    ''' IncomeCode in the constructor.
    ''' </summary>
    Public Function Sum_dTAmountnissinthai(ByVal ck_type As String, ByVal Chk As Boolean, ByVal TmpIncomeType As String) As Double
        Dim result As Double = 0
        Dim ck_type_text As String

        Select Case ck_type
            Case "SSF"
                ck_type_text = "IncomeSSF"
            Case "PF"
                ck_type_text = "IncomePF"
            Case "OT"
                ck_type_text = "IncomeOT"
            Case "AB"
                ck_type_text = "IncomeAB"
            Case "LA"
                ck_type_text = "IncomeLA"
            Case "LE"
                ck_type_text = "IncomeLE"
            Case "ER"
                ck_type_text = "IncomeER"
            Case "20"
                ck_type_text = "Income20"
        End Select

        For Each r As DataRow In _dTAmount.Rows
            If r(ck_type_text) = Chk And r("IncomeType") = TmpIncomeType Then
                result += r("AmountTotalnissinthai")
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Fix and Tax ignore Chk and every flag. Fix adds AmountTotal and Tax adds AmountMoney over
    ''' all rows, each through Val so a DBNull cell counts as 0. SSF, PF and OT filter on their flag
    ''' like Sum_dTAmountTax. Rows with AmountTotal 1000 and 2000 give 3000 for ("Fix", False) as
    ''' well as for ("Fix", True).
    ''' </summary>
    Public Function Sum_dTAmountOLD(ByVal ck_type As String, ByVal Chk As Boolean) As Double
        Dim result As Double = 0
        Dim ck_type_text As String
        Select Case ck_type
            Case "Fix"
                ck_type_text = "IncomeFix"
            Case "Tax"
                ck_type_text = "IncomeTax"
            Case "SSF"
                ck_type_text = "IncomeSSF"
            Case "PF"
                ck_type_text = "IncomePF"
            Case "OT"
                ck_type_text = "IncomeOT"
        End Select

        For Each r As DataRow In _dTAmount.Rows

            ' The branch is chosen from ck_type_text, not from the row, so for Fix or Tax every
            ' row takes this path and the flag cell is never read.
            If ck_type_text = "IncomeFix" Or ck_type_text = "IncomeTax" Then
                If ck_type_text = "IncomeFix" Then
                    result = Val(result & "") + Val(r("AmountTotal") & "")
                Else
                    result = Val(result & "") + Val(r("AmountMoney") & "")
                End If
            Else
                If r(ck_type_text) = Chk Then
                    result += r("AmountTotal")
                End If
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Same branching as Sum_dTAmountOLD, but cells are added directly with += instead of through
    ''' Val, so for Fix or Tax every row's AmountTotal or AmountMoney has to hold a number.
    ''' </summary>
    Public Function Sum_dTAmount2(ByVal ck_type As String, ByVal Chk As Boolean) As Double
        Dim result As Double = 0
        Dim ck_type_text As String
        Select Case ck_type
            Case "Fix"
                ck_type_text = "IncomeFix"
            Case "Tax"
                ck_type_text = "IncomeTax"
            Case "SSF"
                ck_type_text = "IncomeSSF"
            Case "PF"
                ck_type_text = "IncomePF"
            Case "OT"
                ck_type_text = "IncomeOT"
        End Select

        For Each r As DataRow In _dTAmount.Rows

            If ck_type_text = "IncomeFix" Or ck_type_text = "IncomeTax" Then
                If ck_type_text = "IncomeFix" Then
                    result += r("AmountTotal")
                Else
                    result += r("AmountMoney")
                End If
            Else
                If r(ck_type_text) = Chk Then
                    result += r("AmountTotal")
                End If
            End If
        Next
        Return result
    End Function

#End Region

#End Region

End Class
