' CalSalary computes one person's pay for one period. It copies the caller's Tmp* inputs into a
' new V_ProcessSalary held in C_Salary and clears that period's PRT_Payment rows. It then loads
' configuration and builds shared SQL WHERE fragments (TmpSql and its variants) for later steps to
' reuse. Next it reads the person's pay-data row, runs the salary, allowance, absence, OT, SSF,
' PF, tax and saving calculators, and finally writes results through the Save_ routines, ending
' with net salary. Branches depend on CkPeriodSP (0 for a normal period, 1 for a special one) and
' on ChkCust. Option Compare Text makes every string comparison here case-insensitive, so "pwcias"
' and "pwcIAS" match.
Option Compare Text

#Region "Imports"

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports VBReport

#End Region

Partial Public Class C_ProcessSalary

    ''' <summary>
    ''' Either runs to the end or stops early with ProcessComplete = False when the pay row's
    ''' MonthProcess or HourMProcess is 0. Most results travel through C_Salary and module-level
    ''' fields rather than a return value.
    ''' </summary>
    Sub CalSalary()
        ' A fresh instance per call means no value from the previously processed person can leak
        ' into this one.
        C_Salary = New V_ProcessSalary
        'รับค่าตัวแปรจากโปรแกรมหลัก
        C_Salary.V_PersonID = TmpPersonID
        C_Salary.V_EmpStartDate = TmpEmpStartDate
        C_Salary.V_EmpEndDate = TmpEmpEndDate ' เพิ่มใหม่
        C_Salary.V_Total = TmpTotal
        C_Salary.V_Year = TmpYear
        ' Zero-padding keeps month and period two characters wide, so the text keys built below
        ' compare correctly as strings; for example, year "2024", month "3" and period "2" give
        ' YMP "20240302".
        C_Salary.V_Month = TmpMonth.PadLeft(2, "0")
        C_Salary.V_Period = TmpPeriod.PadLeft(2, "0")
        'ตรวจสอบว่าเป็นงวดพิเศษตัดจ่ายหรือไม่
        If CkPeriodSP = 0 Then
            C_Salary.V_PeriodDateStart = TmpPeriodDateStart
            C_Salary.V_PeriodDateEnd = TmpPeriodDateEnd
            C_Salary.V_PeriodDateStartP = TmpPeriodDateStartP
            C_Salary.V_PeriodDateEndP = TmpPeriodDateEndP
            C_Salary.V_PeriodDateStartWork = TmpPeriodDateStartWork
            C_Salary.V_PeriodDateEndWork = TmpPeriodDateEndWork
            C_Salary.V_PeriodDateStartWorkP = TmpPeriodDateStartWorkP
            C_Salary.V_PeriodDateEndWorkP = TmpPeriodDateEndWorkP
            C_Salary.V_PeriodDateStartOT = TmpPeriodDateStartOT
            C_Salary.V_PeriodDateEndOT = TmpPeriodDateEndOT
            C_Salary.V_PeriodDateStartOTP = TmpPeriodDateStartOTP
            C_Salary.V_PeriodDateEndOTP = TmpPeriodDateEndOTP
            C_Salary.V_PeriodDateStartWork = TmpPeriodDateStartWork
            C_Salary.V_PeriodDateEndWork = TmpPeriodDateEndWork
            C_Salary.V_PeriodDateStartWorkLoan = TmpPeriodDateStartWorkLoan
            C_Salary.V_PeriodDateEndWorkLoan = TmpPeriodDateEndWorkLoan
        Else
            ' Under Option Compare Text these matches ignore letter case.
            If ChkCust = "lanna" Or ChkCust = "kpi" Or TmpChkOTSpacial = "Y" Then
                C_Salary.V_PeriodDateStartOT = TmpPeriodDateStartOT
                C_Salary.V_PeriodDateEndOT = TmpPeriodDateEndOT
                C_Salary.V_PeriodDateStartOTP = TmpPeriodDateStartOTP
                C_Salary.V_PeriodDateEndOTP = TmpPeriodDateEndOTP
            End If
            C_Salary.V_CalSSF = TmpcallSSF
            Count_PM = 0
            ' Counts the distinct PayPeriod codes beginning with '0' (such as "01" and "02")
            ' already paid to this person in the same year and month; PayYear + PayMonth
            ' concatenate to a key like "202403".
            sqlStr = "select Count(distinct(PayPeriod)) as SumPeriod From PRT_Payment where payyear + Paymonth ='" & C_Salary.V_Year & C_Salary.V_Month & "' and  Left(PayPeriod, 1) = '0' and Personid =" & C_Salary.V_PersonID
            Try
                ' If the table is not in the DataSet yet, Tables returns Nothing and Clear throws;
                ' the empty Catch ignores that so the first fill can create the table.
                dsCM.Tables("Count_PM").Clear()
            Catch ex As Exception
            End Try
            daCM.GetDataset(dsCM, sqlStr, "Count_PM")
            ' A COUNT query returns exactly one row, so Rows(0) is present here.
            Count_PM = dsCM.Tables("Count_PM").Rows(0)("SumPeriod")
        End If
        C_Salary.V_PeriodFix = TmpPeriodFix
        'รับค่ารหัสบริษัทจากหน้าจอ
        C_Salary.V_CompanyID = TmpCompanyID
        C_Salary.V_ChkNation = TmpChkNation
        C_Salary.V_TmpFatherIden = TmpFatherIden
        C_Salary.V_TmpMotherIden = TmpMotherIden
        ' Implicit numeric conversion turns "03" into 2, so TmpPeriodLast becomes "2"; for period
        ' "01" it becomes "0".
        Dim TmpPeriodLast As String = C_Salary.V_Period - 1
        YMP = C_Salary.V_Year & C_Salary.V_Month & C_Salary.V_Period
        YMPStart = C_Salary.V_Year & "0101"
        YM = C_Salary.V_Year & C_Salary.V_Month
        ' The previous period is re-padded, so "2" becomes "02" and YMPast becomes year plus "02";
        ' the month is not part of this key.
        YMPast = C_Salary.V_Year & TmpPeriodLast.PadLeft(2, "0")
        ' YMStart is the first month of the year (e.g. "202401"), and YMPStart above is its first
        ' period (e.g. "20240101"); both act as year-to-date lower bounds.
        YMStart = C_Salary.V_Year & "01"
        'ลบค่าของรายการทั้งหมด
        cmdsqlStr = "Delete PRT_Payment where PayMonth='" & C_Salary.V_Month & "' and PayYear='" & C_Salary.V_Year & "' and PayPeriod='" & C_Salary.V_Period & "' and PersonID='" & C_Salary.V_PersonID & "'"
        ' The delete runs before any recalculation, so the person's payment rows for this period
        ' are already gone if the method exits early further down.
        cmdExecute(cmdsqlStr)
        If ChkCust = "ykk" Or ChkCust = "kobelco" Then
            ' Reads the 'SSFPay' income configuration for the company. Rows(0) needs that row to
            ' exist, since the fields below are copied without a row-count check.
            sqlStr = " select * from PR_ConfigIncome where IncomeCode ='SSFPay' and ID_Company =" & CompanyID
            da.GetDataset(ds, sqlStr, "IncomeAutoYkk")
            C_Salary.V_IncomeAutoYkk = ds.Tables("IncomeAutoYkk").Rows(0)("Incomeauto")
            C_Salary.V_IncomeFixYkk = ds.Tables("IncomeAutoYkk").Rows(0)("IncomeFix")
            C_Salary.V_IncomeTaxYkk = ds.Tables("IncomeAutoYkk").Rows(0)("IncomeTax")
            C_Salary.V_IncomeSSFYkk = ds.Tables("IncomeAutoYkk").Rows(0)("IncomeSSF")
            C_Salary.V_IncomePFYkk = ds.Tables("IncomeAutoYkk").Rows(0)("IncomePF")
            C_Salary.V_IncomeOTYkk = ds.Tables("IncomeAutoYkk").Rows(0)("IncomeOT")
            C_Salary.V_IncomeTypeYkk = ds.Tables("IncomeAutoYkk").Rows(0)("IncomeType")
            C_Salary.V_IncomeABYkk = ds.Tables("IncomeAutoYkk").Rows(0)("IncomeAB")
            C_Salary.V_IncomeLEYkk = ds.Tables("IncomeAutoYkk").Rows(0)("IncomeLE")
            C_Salary.V_IncomeLAYkk = ds.Tables("IncomeAutoYkk").Rows(0)("IncomeLA")
            C_Salary.V_IncomeERYkk = ds.Tables("IncomeAutoYkk").Rows(0)("IncomeER")
            C_Salary.V_ProrateYkk = ds.Tables("IncomeAutoYkk").Rows(0)("Prorate")
            C_Salary.V_Income20Ykk = ds.Tables("IncomeAutoYkk").Rows(0)("Income20")
            'ลบค่า รายการ ที่บวกมาจาก อาหาร+เดินทาง+มือถือ ของ เดือนปัจจุบัน ของ งวดปัจจุบัน
            cmdsqlStr = "Delete PRT_Amount where AmountMonth='" & C_Salary.V_Month & "' and AmountYear='" & C_Salary.V_Year & "' and AmountPeriod='" & C_Salary.V_Period & "' and PersonID='" & C_Salary.V_PersonID & "' and IncomeAuto = '" & C_Salary.V_IncomeAutoYkk & "'"
            ' Removes this period's PRT_Amount rows carrying the auto income code just loaded, so
            ' a rerun does not add those amounts a second time.
            cmdExecute(cmdsqlStr)
        End If
        If ChkCust = "bangchan" Then
            sqlStr = "select * From PR_ConfigIncome where IncomeCode = 'saving' and ID_Company =" & CompanyID
            Try
                ds.Tables("IncomeAutosaving").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "IncomeAutosaving")
            ' Unlike the branch below, this one reads Rows(0) without checking the row count.
            C_Salary.V_IncomeAutosaving = ds.Tables("IncomeAutosaving").Rows(0)("Incomeauto")
        End If
        If ChkCust = "kvInter" Or ChkCust = "siamlaser" Or ChkCust = "agcauto" Then
            sqlStr = "select * From PR_ConfigIncome where IncomeCode = 'saving' and ID_Company =" & CompanyID
            Try
                ds.Tables("IncomeAutosaving").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "IncomeAutosaving")
            ' A missing 'saving' configuration row yields an empty income code instead of an
            ' exception.
            If Not ds.Tables("IncomeAutosaving").Rows.Count = 0 Then
                C_Salary.V_IncomeAutosaving = ds.Tables("IncomeAutosaving").Rows(0)("Incomeauto")
            Else
                C_Salary.V_IncomeAutosaving = ""
            End If
            ' Same lookup for the company-side 'savingcom' code, also defaulting to an empty
            ' string.
            sqlStr = "select * From PR_ConfigIncome where IncomeCode = 'savingcom' and ID_Company =" & CompanyID
            Try
                ds.Tables("IncomeAutosavingcom").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "IncomeAutosavingcom")
            If Not ds.Tables("IncomeAutosavingcom").Rows.Count = 0 Then
                C_Salary.V_IncomeAutosavingcom = ds.Tables("IncomeAutosavingcom").Rows(0)("Incomeauto")
            Else
                C_Salary.V_IncomeAutosavingcom = ""
            End If
        End If
        'ค้นหาสิทธิ์ลดหย่อน และรายการคำนวณภาษี
        GetReduce()
        'ค้นหาค่าคำนวณภาษา
        GetIncomeTax()
        GetConfigPayroll()
        GetConfigCompany()
        GetRound()
        If ChkCust = "isuzuoperation" Or ChkCust = "bct" Then
            ' Extra PF rounding settings are loaded only for these ChkCust values.
            GetRoundPFIsuzu()
        End If
        GetConfigPF()
        'เรียกการตั้งค่าเรื่องของเงินกู้
        GetConfigLoan()
        GetConfigLoanint()
        'สร้างตัวแปร SQL
        TmpSql = " PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' and  PRT_Payment.PayPeriod= '" & C_Salary.V_Period & "' and PRT_Payment.PayMonth= '" & C_Salary.V_Month & "' and PRT_Payment.PayYear= '" & C_Salary.V_Year & "' "
        ' Earlier periods of the same month; for example, period "03" selects "01" and "02".
        TmpSqlLess = " PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' and  PRT_Payment.PayPeriod< '" & C_Salary.V_Period & "' and PRT_Payment.PayMonth= '" & C_Salary.V_Month & "' and PRT_Payment.PayYear= '" & C_Salary.V_Year & "' "
        ' Concatenated keys strictly between YM + "00" and YMP; for 2024, month 03, period 03 that
        ' is greater than "20240300" and less than "20240303", so periods 01 and 02 of March.
        TmpSqlBet = " PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' and   PRT_Payment.PayYear + PRT_Payment.PayMonth  + PRT_Payment.PayPeriod >  '" & C_Salary.V_Year & C_Salary.V_Month & "00'  and   PRT_Payment.PayYear + PRT_Payment.PayMonth  + PRT_Payment.PayPeriod <  '" & C_Salary.V_Year & C_Salary.V_Month & C_Salary.V_Period & "' "

        ' All periods of this month except the current one.
        TmpSqlNot = " PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' and  PRT_Payment.PayPeriod <> '" & C_Salary.V_Period & "' and PRT_Payment.PayMonth= '" & C_Salary.V_Month & "' and PRT_Payment.PayYear= '" & C_Salary.V_Year & "' "
        TmpSqlNoPeriod = " PRT_Payment.PersonID='" & C_Salary.V_PersonID & "'  and PRT_Payment.PayMonth= '" & C_Salary.V_Month & "' and PRT_Payment.PayYear= '" & C_Salary.V_Year & "' "
        ' All months of the year up to and including the current month, in every period.
        TmpSqlNoYear = " PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' and PRT_Payment.PayYear= '" & C_Salary.V_Year & "' and ( PRT_Payment.PayMonth= '01' or PRT_Payment.PayMonth <= '" & C_Salary.V_Month & "') "

        ' Period and month limits apply separately; for month "03" and period "02", only period
        ' "01" rows in months 01 to 03 match.
        TmpSqlYear = " PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' and  PRT_Payment.PayPeriod>= '01' and PRT_Payment.PayPeriod < '" & C_Salary.V_Period & "' and PRT_Payment.PayMonth >='01' and PRT_Payment.PayMonth <= '" & C_Salary.V_Month & "' and PRT_Payment.PayYear= '" & C_Salary.V_Year & "' "

        ' TmpYearPast covers earlier months of the year; the SP variant also includes the current
        ' month.
        TmpYearPast = " PRT_Payment.PayYear + PRT_Payment.PayMonth >= '" & YMStart & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  < '" & YM & "' and PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' "
        TmpYearPastSP = " PRT_Payment.PayYear + PRT_Payment.PayMonth >= '" & YMStart & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <= '" & YM & "' and PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' "
        ' Earlier periods of the current month, expressed through the concatenated
        ' year-month-period key.
        TmpYearPresent = " PRT_Payment.PayYear + PRT_Payment.PayMonth + PRT_Payment.PayPeriod < '" & YMP & "'   and PRT_Payment.PayMonth='" & C_Salary.V_Month & "' and  PRT_Payment.PayYear= '" & C_Salary.V_Year & "' and  PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' "
        ' Year to date before this period across months, e.g. keys from "20240101" up to but not
        ' including "20240302".
        TmpSqlYear2 = " PRT_Payment.PayYear + PRT_Payment.PayMonth + PRT_Payment.PayPeriod  >= '" & YMPStart & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth + PRT_Payment.PayPeriod   < '" & YMP & "' and PRT_Payment.PersonID='" & C_Salary.V_PersonID & "'"
        ' From the start of the year up to the end of the previous month; the current month is
        ' excluded.
        TmpSqlYear3 = " PRT_Payment.PayYear + PRT_Payment.PayMonth + PRT_Payment.PayPeriod  >= '" & YMPStart & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth < '" & YM & "' and PRT_Payment.PersonID='" & C_Salary.V_PersonID & "'"
        ' Every period from January through the current month except the exact current period.
        TmpSqlYear4 = " PRT_Payment.PayYear + PRT_Payment.PayMonth  >= '" & YMStart & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <= '" & YM & "' and PRT_Payment.PersonID='" & C_Salary.V_PersonID & "' and PRT_Payment.PayYear + PRT_Payment.PayMonth + PRT_Payment.PayPeriod <>  '" & YMP & "' "
        ' ตาราง Amount
        TmpSqlAmount = " PRT_Amount.PersonID='" & C_Salary.V_PersonID & "' and  PRT_Amount.AmountPeriod= '" & C_Salary.V_Period & "' and PRT_Amount.AmountMonth= '" & C_Salary.V_Month & "' and PRT_Amount.AmountYear= '" & C_Salary.V_Year & "' "
        Dim objRpF As New Mydata(adoConn)
        Dim dsPeriod As New DataSet
        ChkChangeSalary = False
        ChkChangeSalaryWork = False
        ' The base pay-data query depends on the customer group; each variant is narrowed to this
        ' person.
        If ChkCust = "pwcIAS" Or ChkCust = "kpmg" Or ChkCust = "breaktax" Or ChkCust = "sapura" Or ChkCust = "arccrop" Then
            sqlStr = LoadSQLPayroll.sqlDataPayPWCIAS + "  where PRT_DataPay.PersonID='" & C_Salary.V_PersonID & "' "
        Else
            If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Workplaze" Then
                sqlStr = LoadSQLPayroll.sqlDataPayOutsource + "  where PRT_DataPay.PersonID='" & C_Salary.V_PersonID & "' "
            Else
                sqlStr = LoadSQLPayroll.sqlDataPay + "  where PRT_DataPay.PersonID='" & C_Salary.V_PersonID & "' "
            End If
        End If
        Try
            dsPeriod.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        objRpF.GetDataset(dsPeriod, sqlStr, "Period")
        ' Bank and pay-type fields are read only for this group. Appending "" turns DBNull into an
        ' empty string before Trim.
        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Workplaze" Then
            C_Salary.V_BankCode = ""
            C_Salary.V_BankName = ""
            C_Salary.V_Account = ""
            C_Salary.V_PayType_P = ""
            C_Salary.V_BankCode = Trim(dsPeriod.Tables("Period").Rows(0)("BankNameCode") & "")
            C_Salary.V_BankName = Trim(dsPeriod.Tables("Period").Rows(0)("BankName") & "")
            C_Salary.V_Account = Trim(dsPeriod.Tables("Period").Rows(0)("AccountNo") & "")
            C_Salary.V_PayType_P = Trim(dsPeriod.Tables("Period").Rows(0)("PayTypeID") & "")


        End If

        C_Salary.V_Salary = 0
        ' Val returns 0 for a null or non-numeric salary, so the salary becomes 0 instead of
        ' raising an error.
        C_Salary.V_Salary = Val(dsPeriod.Tables("Period").Rows(0)("Salary") & "")
        C_Salary.V_TotalPeriod = dsPeriod.Tables("Period").Rows(0)("TotalPeriod")
        C_Salary.V_MaxPeriod = dsPeriod.Tables("Period").Rows(0)("MaxPeriod")
        C_Salary.V_TypeProcessSalary = dsPeriod.Tables("Period").Rows(0)("TypeProcessSalary")
        ' MonthProcess is a required divisor. When it is 0 processing stops, and the deletes
        ' already run above are not undone.
        If dsPeriod.Tables("Period").Rows(0)("MonthProcess") = 0 Then
            ProcessComplete = False
            Exit Sub
        End If
        C_Salary.V_MonthProcess = dsPeriod.Tables("Period").Rows(0)("MonthProcess")
        ' Falls back to MonthProcess when the OT divisor is null or zero; for example,
        ' MonthProcess 30 with MonthProcessOT null gives an OT divisor of 30.
        If IsDBNull(dsPeriod.Tables("Period").Rows(0)("MonthProcessOT")) Or Val(dsPeriod.Tables("Period").Rows(0)("MonthProcessOT") & "") = 0 Then
            C_Salary.V_MonthProcessOT = dsPeriod.Tables("Period").Rows(0)("MonthProcess")
        Else
            C_Salary.V_MonthProcessOT = dsPeriod.Tables("Period").Rows(0)("MonthProcessOT")
        End If

        ' The hourly divisor gets the same stop-on-zero rule as MonthProcess, and the OT variant
        ' gets the same fallback.
        If dsPeriod.Tables("Period").Rows(0)("HourMProcess") = 0 Then
            ProcessComplete = False
            Exit Sub
        End If

        C_Salary.V_HourMProcess = dsPeriod.Tables("Period").Rows(0)("HourMProcess")
        If IsDBNull(dsPeriod.Tables("Period").Rows(0)("HourMProcessOT")) Or Val(dsPeriod.Tables("Period").Rows(0)("HourMProcessOT") & "") = 0 Then
            C_Salary.V_HourMProcessOT = dsPeriod.Tables("Period").Rows(0)("HourMProcess")
        Else
            C_Salary.V_HourMProcessOT = dsPeriod.Tables("Period").Rows(0)("HourMProcessOT")
        End If

        C_Salary.V_TaxChk = dsPeriod.Tables("Period").Rows(0)("ChkTax")
        C_Salary.V_TaxMode = dsPeriod.Tables("Period").Rows(0)("TaxMode")
        C_Salary.V_TaxType = dsPeriod.Tables("Period").Rows(0)("TaxTypeID")
        C_Salary.V_TaxFix = dsPeriod.Tables("Period").Rows(0)("TaxFix")
        C_Salary.V_TaxPer = dsPeriod.Tables("Period").Rows(0)("TaxPer")
        ' A missing column or a null value makes the assignment throw, and the flag then defaults
        ' to False.
        Try
            C_Salary.V_TaxChk95 = dsPeriod.Tables("Period").Rows(0)("ChkTax95")
        Catch ex As Exception
            C_Salary.V_TaxChk95 = False
        End Try
        ' Setting this flag forces tax type "95", which the negative-net check further down treats
        ' specially.
        If C_Salary.V_TaxChk95 Then
            C_Salary.V_TaxType = "95"
        End If
        C_Salary.V_SSFChk = dsPeriod.Tables("Period").Rows(0)("ChkSSF")
        Try
            C_Salary.V_PFChk = dsPeriod.Tables("Period").Rows(0)("ChkPF")
        Catch ex As Exception
            C_Salary.V_PFChk = False
        End Try
        Try
            C_Salary.V_SavingChk = dsPeriod.Tables("Period").Rows(0)("ChkSaving")
        Catch ex As Exception
            C_Salary.V_SavingChk = False
        End Try
        Try
            ' Unlike the other optional flags, this one defaults to True when it cannot be read.
            C_Salary.V_20Chk = dsPeriod.Tables("Period").Rows(0)("Chk20")
        Catch ex As Exception
            C_Salary.V_20Chk = True
        End Try
        If ChkCust = "pwcIAS" Then
            C_Salary.V_TaxpwcIASChk = dsPeriod.Tables("Period").Rows(0)("ChkTaxpwcIAS")
        End If

        If ChkCust = "kpmg" Or ChkCust = "breaktax" Or ChkCust = "sapura" Or ChkCust = "arccrop" Then
            Try
                C_Salary.V_chkBreaktax = dsPeriod.Tables("Period").Rows(0)("ChkTaxpwcIAS")
                ' Both values come from the same try, so a failure on the month read still leaves
                ' V_chkBreaktax at False.
                C_Salary.V_Breaktax = Val(dsPeriod.Tables("Period").Rows(0)("Monthtax"))
            Catch ex As Exception
                C_Salary.V_chkBreaktax = False
            End Try
            sqlStr = " select CurrencyID from PNT_Personother where Personid = " & C_Salary.V_PersonID
            Try
                ds.Tables("Currency").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "Currency")
            If Not ds.Tables("Currency").Rows.Count = 0 Then
                ' The currency lookup runs only when the person has a PNT_Personother row; Val
                ' turns a null CurrencyID into 0.
                chkcurr(Val(ds.Tables("Currency").Rows(0)("CurrencyID") & ""), RateS, CurrencyNS, CurrencyCS)
            End If

        End If
        ' The FC flag and both FC rates are read only when ChkFC is not null; each read falls back
        ' to False or 0 on its own.
        If IsDBNull(dsPeriod.Tables("Period").Rows(0)("ChkFC")) Then
            C_Salary.V_FCChk = False
        Else
            Try
                C_Salary.V_FCChk = dsPeriod.Tables("Period").Rows(0)("ChkFC")
            Catch ex As Exception
                C_Salary.V_FCChk = False
            End Try
            Try
                C_Salary.V_FCPerEmp = dsPeriod.Tables("Period").Rows(0)("FCPay")
            Catch ex As Exception
                C_Salary.V_FCPerEmp = 0
            End Try
            Try
                C_Salary.V_FCPerCom = dsPeriod.Tables("Period").Rows(0)("FCCPay")
            Catch ex As Exception
                C_Salary.V_FCPerCom = 0
            End Try

        End If

        ' This second ChkPF read has no fallback, and its value is the one that stays in effect.
        C_Salary.V_PFChk = dsPeriod.Tables("Period").Rows(0)("ChkPF")
        Try
            C_Salary.V_SavingChk = dsPeriod.Tables("Period").Rows(0)("ChkSaving")
        Catch ex As Exception
            C_Salary.V_SavingChk = False
        End Try


        Try
            C_Salary.V_SavingPerEmp = dsPeriod.Tables("Period").Rows(0)("Saving")
        Catch ex As Exception
            ' The fallback here is a single space, not a number.
            C_Salary.V_SavingPerEmp = " "
        End Try
        Try
            C_Salary.V_SavingPerCom = dsPeriod.Tables("Period").Rows(0)("Savingcom")
        Catch ex As Exception
            C_Salary.V_SavingPerCom = " "
        End Try
        ' Share type and the four share amounts are read only when ShareType is present; each
        ' falls back to "" or 0.
        If IsDBNull(dsPeriod.Tables("Period").Rows(0)("ShareType")) Then
            C_Salary.V_ShareType = ""
        Else
            Try
                C_Salary.V_ShareType = dsPeriod.Tables("Period").Rows(0)("ShareType")
            Catch ex As Exception
                C_Salary.V_ShareType = ""
            End Try
            Try
                C_Salary.V_ShareEBaht = dsPeriod.Tables("Period").Rows(0)("ShareEBaht")
            Catch ex As Exception
                C_Salary.V_ShareEBaht = 0
            End Try
            Try
                C_Salary.V_ShareCBaht = dsPeriod.Tables("Period").Rows(0)("ShareCBaht")
            Catch ex As Exception
                C_Salary.V_ShareCBaht = 0
            End Try

            Try
                C_Salary.V_ShareEPer = dsPeriod.Tables("Period").Rows(0)("ShareEPer")
            Catch ex As Exception
                C_Salary.V_ShareEPer = 0
            End Try
            Try
                C_Salary.V_ShareCPer = dsPeriod.Tables("Period").Rows(0)("ShareCPer")
            Catch ex As Exception
                C_Salary.V_ShareCPer = 0
            End Try
        End If
        ' The PF rates and calculation modes are read directly, without fallbacks.
        C_Salary.V_PFPerEmp = dsPeriod.Tables("Period").Rows(0)("PFPay")
        C_Salary.V_PFPerCom = dsPeriod.Tables("Period").Rows(0)("PFCPay")
        C_Salary.V_PFCalEmp = dsPeriod.Tables("Period").Rows(0)("PFEmpCal")
        C_Salary.V_PFCalCom = dsPeriod.Tables("Period").Rows(0)("PFComCal")

        If ChkCust = "sm" Then
            C_Salary.V_ShareEPerEmp = dsPeriod.Tables("Period").Rows(0)("ShareEPer")
            C_Salary.V_ShareCPerCom = dsPeriod.Tables("Period").Rows(0)("ShareCPer")
        End If

        C_Salary.V_CalOT6B = dsPeriod.Tables("Period").Rows(0)("OT6")
        If ChkCust = "kpmg" Or ChkCust = "breaktax" Or ChkCust = "sapura" Or ChkCust = "arccrop" Then
            Try
                C_Salary.V_TaxBreaktax = dsPeriod.Tables("Period").Rows(0)("ChkTaxpwcIAS")
                C_Salary.V_TaxBreaktaxMonth = Val(dsPeriod.Tables("Period").Rows(0)("MonthTax"))
            Catch ex As Exception
                C_Salary.V_TaxBreaktax = False
                C_Salary.V_TaxBreaktaxMonth = 0
            End Try
        End If
        'ดึงค่าแปรปรวนของเงินเดือนเฉพาะงวดนี้
        If CkPeriodSP = 0 Then
            C_Salary.V_RealWD = TmpRealWD
            C_Salary.V_RealALLED = TmpRealALLED
        Else
            C_Salary.V_RealWD = C_Salary.V_MonthProcess
            C_Salary.V_RealALLED = C_Salary.V_MonthProcess
        End If
        ' LoadAll, LoadAdd and LoadTimeSheet fill the inputs that the salary calculators below
        ' read.
        LoadAll()
        LoadAdd()
        LoadTimeSheet()
        ' In a normal period with payroll-based work or salary, the payroll sheet is loaded when
        ' work is "P" and salary is "T"; otherwise it is loaded only when V_TimeCut is 0 or less.
        If CkPeriodSP = 0 Then
            If C_Salary.V_CWorkPeriod = "P" Or C_Salary.V_SalaryCal = "P" Then
                If C_Salary.V_CWorkPeriod = "P" And C_Salary.V_SalaryCal = "T" Then
                    LoadPayrollSheet()
                Else
                    If C_Salary.V_TimeCut > 0 Then

                    Else
                        LoadPayrollSheet()
                    End If
                End If
            End If
        End If

        ' The salary-difference total is reset before the salary-change search recomputes it.
        TmpDiffSalary = 0
        If CkPeriodSP = 0 Then
            FindSalary_ChangeSalary()
        Else
            If ChkCust = "lanna" Or ChkCust = "kpi" Or TmpChkOTSpacial = "Y" Then
                ' The outer test already requires one of the listed ChkCust values or the OT flag,
                ' so this branch runs only with TmpChkOTSpacial "Y". When it runs, SalaryWork
                ' includes V_SalaryDateWorkB before the OT salary search.
                If ChkCust = "sukumvit_hos" And Not C_Salary.V_SalaryDateWorkB = 0 Then
                    C_Salary.V_SalaryWork = C_Salary.V_Salary + C_Salary.V_SalaryDateWorkB
                    FindSalary_ChangeSalaryOT()
                Else
                    FindSalary_ChangeSalaryOT()
                    C_Salary.V_SalaryWork = C_Salary.V_Salary
                End If
            Else
                C_Salary.V_SalaryWork = C_Salary.V_Salary
            End If
        End If


        ' Per-person tax-company settings are exposed through dvPersonTaxCom for the methods that
        ' follow.
        sqlStr = " SElect * from PRM_ConfigTaxcom where personid = " & C_Salary.V_PersonID & " "
        Try
            dsPersonTaxCom.Tables("PersonTaxCom").Clear()
        Catch ex As Exception

        End Try
        daPersonTaxCom.GetDataset(dsPersonTaxCom, sqlStr, "PersonTaxCom")
        dvPersonTaxCom = New DataView(dsPersonTaxCom.Tables("PersonTaxCom"))

        ' PF and SSF tax totals start at 0 for each person; they stay 0 when a branch below skips
        ' that contribution.
        PayPF = 0
        PaySSF = 0


        ' Payroll-based calculation is used when salary is "P", in any special period, or when
        ' work is "P". Only a normal period with neither setting uses the time-based path. Each
        ' path writes a banner line to the log when CK_File is on.
        If C_Salary.V_SalaryCal = "P" Then
            If CK_File = True Then
                chkString = " ----- " + "งวดปกติ คิดจากระบบ Payroll" + " ----- "
                File_WriteLine(chkString)
            End If
            Cal_SalaryPayroll()
        Else
            If CkPeriodSP = 1 Then
                If CK_File = True Then
                    chkString = " ----- " + "งวดพิเศษ คิดจากระบบ Payroll" + " ----- "
                    File_WriteLine(chkString)
                End If
                Cal_SalaryPayroll()
            Else
                If C_Salary.V_CWorkPeriod = "P" Then
                    If CK_File = True Then
                        chkString = " ----- " + "งวดปกติ  ค่าจ้างตัดงวดตามระบบเงินเดือน(กรณีคิดจากระบบเวลา)" + " ----- "
                        File_WriteLine(chkString)
                    End If

                    Cal_SalaryPayroll()
                Else
                    If CK_File = True Then
                        chkString = " ----- " + "งวดปกติ คิดจากระบบ Time" + " ----- "
                        File_WriteLine(chkString)
                    End If
                    Cal_SalaryTime()
                End If

            End If
        End If

        ' Fixed-tax totals are cleared before the allowance and other income calculators
        ' accumulate into them.
        C_Salary.A_SumFixTax = 0
        C_Salary.E_SumFixTax = 0


        ' The income, deduction and OT calculators run before SSF, PF and tax, because those steps
        ' work from the amounts these produce.
        Cal_Allowance3()
        Cal_Exp()
        Cal_CPS2()
        Cal_TimeOther()
        Cal_Absent()
        Cal_OT()
        ' With V_CalSSF "N", SSF is computed only in a special period where A_SumSSFCSp is 0, and
        ' its Sp fields are then zeroed; otherwise SSF is zeroed. PaySSF is always the "E7"
        ' Cal_SumTax total plus SPSSF.
        If C_Salary.V_CalSSF = "N" Then
            If CkPeriodSP = 1 And C_Salary.A_SumSSFCSp = 0 Then
                Cal_SSF()
                PaySSF = Cal_SumTax("E7", C_Salary.V_SSFPayEmp, True) + SPSSF
                C_Salary.V_SSFPayEmpSp = 0
                C_Salary.V_SSFPayComSp = 0

            Else
                C_Salary.V_SSFPayEmp = 0
                C_Salary.V_SSFPayCom = 0
                PaySSF = Cal_SumTax("E7", C_Salary.V_SSFPayEmp, True) + SPSSF
            End If

        Else
            ' With SSF enabled, a person whose SSF flag is off pays none. Otherwise Cal_SSF runs,
            ' and the special-period Sp fields are zeroed only when A_SumSSFCSp is 0.
            If C_Salary.V_SSFChk = False Then
                C_Salary.V_SSFPayEmp = 0
                C_Salary.V_SSFPayCom = 0
                PaySSF = Cal_SumTax("E7", C_Salary.V_SSFPayEmp, True) + SPSSF
            Else
                If CkPeriodSP = 1 And C_Salary.A_SumSSFCSp = 0 Then
                    Cal_SSF()
                    PaySSF = Cal_SumTax("E7", C_Salary.V_SSFPayEmp, True) + SPSSF
                    C_Salary.V_SSFPayEmpSp = 0
                    C_Salary.V_SSFPayComSp = 0
                Else
                    Cal_SSF()
                    PaySSF = Cal_SumTax("E7", C_Salary.V_SSFPayEmp, True) + SPSSF
                End If
            End If
        End If
        ' For these two ChkCust values PF is skipped entirely, so PayPF keeps the 0 set above.
        RatePFCom = 0
        RatePFEmp = 0
        If ChkCust = "lao aerowork" Or ChkCust = "nikon" Then

        Else
            If C_Salary.V_PFChk Then
                Cal_ProvidentF()
                If ChkCust = "ibank" Then
                    ' For this ChkCust value, a non-zero "E8" amount from Check_Temp replaces the
                    ' calculated employee PF in the PF tax total.
                    Check_Temp("E8", ChkIncome, ChkIncome)
                    If Not ChkIncome = 0 Then
                        PayPF = Cal_SumTax("E8", ChkIncome, True) + SPPF
                    Else
                        PayPF = Cal_SumTax("E8", C_Salary.V_PFPayEmp, True) + SPPF
                    End If
                Else
                    PayPF = Cal_SumTax("E8", C_Salary.V_PFPayEmp, True) + SPPF
                End If

            Else
                ' With PF off, both contributions are zeroed, but PayPF still gets the "E8" total
                ' plus SPPF.
                C_Salary.V_PFPayEmp = 0
                C_Salary.V_PFPayCom = 0
                PayPF = Cal_SumTax("E8", C_Salary.V_PFPayEmp, True) + SPPF
            End If
        End If

        ' In a special period, tax is computed only when A_SumTax or E_SumTax is non-zero. In a
        ' normal period it is computed for all ChkCust values except the two whose tax comes from
        ' Cal_TaxLao after saving.
        If C_Salary.V_TaxChk Then
            If CkPeriodSP = 1 Then
                If C_Salary.A_SumTax = 0 And C_Salary.E_SumTax = 0 Then
                    C_Salary.V_TaxPayEmp = 0
                    C_Salary.V_TaxPayCom = 0
                Else
                    Cal_Tax()
                End If
            Else

                If ChkCust = "lao aerowork" Or ChkCust = "nikon" Then

                Else
                    Cal_Tax()
                End If

            End If

            ' A negative net salary zeroes both tax amounts unless the tax type is "P" or "95".
            If C_Salary.V_SumSalaryNet < 0 And Not C_Salary.V_TaxType = "P" Then
                If C_Salary.V_SumSalaryNet < 0 And Not C_Salary.V_TaxType = "95" Then
                    C_Salary.V_TaxPayEmp = 0
                    C_Salary.V_TaxPayCom = 0
                End If
            End If

        Else
            C_Salary.V_TaxPayEmp = 0
            C_Salary.V_TaxPayCom = 0
        End If
        ' Because text comparison ignores case, this matches the "pwcIAS" setting too, and
        ' Cal_TaxLao-style exclusions do not apply. Cal_Tax runs again here whenever the flag is
        ' set, even if the general tax flag is off.
        If ChkCust = "pwcias" Then
            If C_Salary.V_TaxpwcIASChk = True Then
                If CkPeriodSP = 1 Then
                    If C_Salary.A_SumTax = 0 And C_Salary.E_SumTax = 0 Then
                        C_Salary.V_TaxPayEmp = 0
                        C_Salary.V_TaxPayCom = 0
                    Else
                        Cal_Tax()
                    End If
                Else
                    Cal_Tax()

                End If

            End If
        End If
        ' Saving deductions are computed only in normal periods, with both saving rates reset
        ' first; one ChkCust value uses its own saving calculator.
        If ChkCust = "bangchan" And CkPeriodSP = 0 Then
            RateSavingCom = 0
            RateSavingEmp = 0
            If C_Salary.V_SavingChk Then
                Cal_ProvidentSaving()
            Else
                C_Salary.V_SavingPayEmp = 0
            End If
        End If
        If ChkCust = "kvInter" And CkPeriodSP = 0 Then
            RateSavingCom = 0
            RateSavingEmp = 0
            If C_Salary.V_SavingChk Then
                Cal_ProvidentSaving()
            Else
                C_Salary.V_SavingPayEmp = 0
            End If
        End If
        If ChkCust = "siamlaser" And CkPeriodSP = 0 Then
            RateSavingCom = 0
            RateSavingEmp = 0
            If C_Salary.V_SavingChk Then
                cal_ProvidentsavingSiam()
            Else
                C_Salary.V_SavingPayEmp = 0
            End If
        End If
        If ChkCust = "agcauto" And CkPeriodSP = 0 Then
            RateSavingCom = 0
            RateSavingEmp = 0
            If C_Salary.V_SavingChk Then
                Cal_ProvidentSaving()
            Else
                C_Salary.V_SavingPayEmp = 0
            End If
        End If

        ' The temporary tax rows for this period are cleared so that Save_Tax91 writes a fresh
        ' set.
        cmdsqlStr = "Delete PRT_TmpTax where PersonID=" & C_Salary.V_PersonID & " and PayPeriod='" & C_Salary.V_Period & "' and  PayMonth='" & C_Salary.V_Month & "' and PayYear='" & C_Salary.V_Year & "' "
        cmdExecute(cmdsqlStr)
        'save เอาภาษีวัดประกอบการจ่ายไปใบ 91
        Save_Tax91()
        ' Right before the savers run, the person's PRT_Payment rows for this period are cleared
        ' again, so each Save_ routine writes into an empty period.
        cmdsqlStr = "Delete PRT_Payment  From PRT_Payment where PayMonth='" & C_Salary.V_Month & "' and PayYear='" & C_Salary.V_Year & "' and PayPeriod='" & C_Salary.V_Period & "' and PersonID='" & C_Salary.V_PersonID & "'"

        cmdExecute(cmdsqlStr)
        ' The LEFT OUTER JOINs keep the person's row even when an organisation unit or position is
        ' unassigned; Rows(0) still requires the person to exist.
        sqlStr = " SELECT  PNT_Person.PersonID, PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, " & _
        "        PNM_Cmb5.Cmb5NameT , PNM_Cmb6.Cmb6NameT, PNM_Position.PositionNameT " & _
        " , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb3.Cmb3Code , PNM_Cmb4.Cmb4Code ,  " & _
        " PNM_Cmb5.Cmb5Code ,  PNM_Cmb6.Cmb6Code ,  PNM_Position.PositionCode " & _
        "    FROM         PNT_Person LEFT OUTER JOIN " & _
        "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
        "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
        "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
        "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where personid  = " & C_Salary.V_PersonID & " "

        Try
            dsCmb.Tables("TmpCmb").Clear()
        Catch ex As Exception

        End Try
        daCmb.GetDataset(dsCmb, sqlStr, "TmpCmb")
        ' Appending "" turns a missing unit name or code into an empty string.
        TmpCmb1 = dsCmb.Tables("TmpCmb").Rows(0)("Cmb1NameT") & ""
        TmpCmb2 = dsCmb.Tables("TmpCmb").Rows(0)("Cmb2NameT") & ""
        TmpCmb3 = dsCmb.Tables("TmpCmb").Rows(0)("Cmb3NameT") & ""
        TmpCmb4 = dsCmb.Tables("TmpCmb").Rows(0)("Cmb4NameT") & ""
        TmpCmb5 = dsCmb.Tables("TmpCmb").Rows(0)("Cmb5NameT") & ""
        TmpCmb6 = dsCmb.Tables("TmpCmb").Rows(0)("Cmb6NameT") & ""
        TmpPos = dsCmb.Tables("TmpCmb").Rows(0)("PositionNameT") & ""
        TmpCmb1Code = dsCmb.Tables("TmpCmb").Rows(0)("Cmb1Code") & ""
        TmpCmb2Code = dsCmb.Tables("TmpCmb").Rows(0)("Cmb2Code") & ""
        TmpCmb3Code = dsCmb.Tables("TmpCmb").Rows(0)("Cmb3Code") & ""
        TmpCmb4Code = dsCmb.Tables("TmpCmb").Rows(0)("Cmb4Code") & ""
        TmpCmb5Code = dsCmb.Tables("TmpCmb").Rows(0)("Cmb5Code") & ""
        TmpCmb6Code = dsCmb.Tables("TmpCmb").Rows(0)("Cmb6Code") & ""
        TmpPosCode = dsCmb.Tables("TmpCmb").Rows(0)("PositionCode") & ""
        ' Salary rows are saved only in normal periods, while amount rows are saved in both normal
        ' and special periods.
        If ChkCust = "kpmg" Then
            If CkPeriodSP = 0 Then
                Save_SalaryKPMG()
            End If
            Save_AmountKPMG()
        Else

            If CkPeriodSP = 0 Then
                Save_Salary()
            End If

            ' In a special OT period, this ChkCust value also saves salary when V_SalaryDateWorkB
            ' is non-zero, matching the SalaryWork adjustment made earlier.
            If ChkCust = "sukumvit_hos" And CkPeriodSP = 1 And TmpChkOTSpacial = "Y" And Not C_Salary.V_SalaryDateWorkB = 0 Then
                Save_Salary()
            End If

            ' The Ck_TypeProgram_Eco setting picks which amount saver writes the rows.
            If Ck_TypeProgram_Eco = 3 Then
                Save_Amount_Telbelio()
            Else
                Save_Amount()
            End If
        End If
        If ChkCust = "snc" Then
            Save_PFsnc()
        End If
        Save_CPS()
        Save_CPS_1(Trim(C_Salary.V_PersonID), Trim(C_Salary.V_Period), Trim(C_Salary.V_Month), Trim(C_Salary.V_Year))

        ' The CPS calculations run after both CPS saves.
        Cal_CPS1()
        Cal_TaxCPS1()
        Save_TimeOther()
        ' Absence rows are saved only in normal periods, matching the work-day variance that only
        ' normal periods carry.
        If CkPeriodSP = 0 Then
            Save_Absent()
        End If
        Save_OT()
        Save_SSF()
        Save_Provident()
        ' For these two ChkCust values, tax comes from Cal_TaxLao here instead of from Cal_Tax
        ' above, except when the tax flag is off for the second value.
        If ChkCust = "lao aerowork" Or ChkCust = "nikon" Then
            If Not C_Salary.V_TaxChk And ChkCust = "nikon" Then

            Else
                Cal_TaxLao()
            End If
        End If
        ' The flagged group's tax goes through its own saver, and every other case uses Save_Tax.
        If ChkCust = "pwcIAS" Then
            If C_Salary.V_TaxpwcIASChk Then
                Save_TaxPWCIAS()
            Else
                Save_Tax()
            End If
        Else
            Save_Tax()
        End If
        If ChkCust = "bangchan" Then
            Save_Saving()
        End If
        ' The employee and company saving rows are saved separately for these three ChkCust
        ' values.
        If ChkCust = "kvInter" Or ChkCust = "siamlaser" Or ChkCust = "agcauto" Then
            Save_SavingKV()
            Save_SavingKVcom()
        End If
        ' Net salary is saved last, after every component it depends on has been written.
        Save_NetSalary()

    End Sub

End Class
