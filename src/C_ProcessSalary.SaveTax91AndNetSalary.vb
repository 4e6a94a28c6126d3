' Saves one person's payroll tax and net-pay results for a single pay period to the database.
' Save_Tax91 copies the tax figures held on C_Salary into one PRT_TmpTax row. Many of those
' figures are two-element arrays, and indexes 0 and 1 go to parallel column sets. Save_NetSalary
' combines income, deduction, tax, fund and CPS amounts into a rounded net salary and inserts it
' as a PRT_Payment row. Both methods read state that must already be set: the C_Salary values,
' CkPeriodSP, ChkCust, PeriodTotal, StatusFamily and the TmpCmb/TmpPos fields. Option Compare Text
' makes the ChkCust string tests below case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports Tiger.Common
Imports System.Data.SqlClient
Imports Janus.Windows
Partial Public Class C_ProcessSalary


    'อุปกรณ์ประจำบ้าน
    'เพื่อบริหารและพัฒนา



 

    '---------------------------------------------------------------------
    Public Function Save_Tax91()



        ' A fresh connExecute replaces the shared cExecute field on every call, so nothing from an
        ' earlier save carries over. The sequence is: begin the transaction, set the SQL, build
        ' the command, add the parameters, call Transaction, execute and commit. All three inserts
        ' in this class repeat that order.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        ' The placeholders are positional "?" marks, so the "@pN" names are only labels. The
        ' values must be added in exactly the order of the column list, and adding a column means
        ' inserting its parameter call at the matching position.
        cmdsqlStr = "Insert Into PRT_TmpTax(PersonID,TaxSum,SumTaxK,SumTaxTotal1,Person,SumTaxTotal2,SumTaxKH,SumTaxTotal3,SumTaxStudy,SumTaxTotal4,SumTaxDonate,SumTaxTotal5,TaxPay,PersonMoney,PaySpouse,PayChildNStudy,PayChildYStudy,PayFatherPE,PayMatherPE,PayInsurePE,PayPFKHPE,PayRMFPE,PayLTFPE,PayInterestPE,PaySocialPE,PayPFKPE,TaxSumPayPast,PayPeriod,PayMonth,PayYear,TaxSum1,SumTaxK1,SumTaxTotal11,Person1,SumTaxTotal21,SumTaxKH1,SumTaxTotal31,SumTaxStudy1,SumTaxTotal41,PayDonatePE1,SumTaxTotal51,TaxPay1,PayPFKHPE1,PayRMFPE1,PayLTFPE1,PayPFKPE1,DifTax,PeriodTotal,TaxPeriod,TaxPayEmp,TaxAll , PayFatherSW ,PayMatherSW , PayInsureSW , OvrAge  , OvrAgeSW  , InsParent , DTCheck , SumTaxSport  , SumTaxSport1 ,Home ,CPS2Person,CPS2Person1 , Handicap , Tour,PayPensionIns,PayPensionIns1,Disabled,FirstHome,HomeRepair,CarRepair,NewTax,FirstHomeNew,PayComfort,Festival,Festival_1,Festival_2,Shopping,ANC,Confined,Health,tour_Secondary,PaySSFPE,PaySSFPE1,PFSavingnation,MaritalStatus,FatherIden,MatherIden )Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,? ,? ,? ,?,? ,?,? ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()


        cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))

        ' Parameters p2 to p13 and p21 to p26 take index 0 of the two-element arrays. Val gives 0
        ' for empty or non-numeric text and stops at the first character that cannot belong to a
        ' number, so "1,200" becomes 1.
        cExecute.sqlParameter_Value("@p2", "DO", Val(C_Salary.V_TaxSum(0)))
        cExecute.sqlParameter_Value("@p3", "DO", Val(C_Salary.V_SumTaxK(0)))
        cExecute.sqlParameter_Value("@p4", "DO", Val(C_Salary.V_SumTaxTotal1(0)))
        cExecute.sqlParameter_Value("@p5", "DO", Val(C_Salary.V_PayPersonG(0)))
        cExecute.sqlParameter_Value("@p6", "DO", Val(C_Salary.V_SumTaxTotal2(0)))
        cExecute.sqlParameter_Value("@p7", "DO", Val(C_Salary.V_SumTaxKH(0)))

        cExecute.sqlParameter_Value("@p8", "DO", Val(C_Salary.V_SumTaxTotal3(0)))
        cExecute.sqlParameter_Value("@p9", "DO", Val(C_Salary.V_PayStudy(0)))

        cExecute.sqlParameter_Value("@p10", "DO", Val(C_Salary.V_SumTaxTotal4(0)))
        cExecute.sqlParameter_Value("@p11", "DO", Val(C_Salary.V_PayDonatePE(0)))
        cExecute.sqlParameter_Value("@p12", "DO", Val(C_Salary.V_SumTaxTotal5(0)))

        cExecute.sqlParameter_Value("@p13", "DO", Val(C_Salary.V_TaxPay(0)))
        ' From here to p27 the values are single figures rather than arrays, so each is stored
        ' once, with no index-1 partner column.
        cExecute.sqlParameter_Value("@p14", "DO", Val(C_Salary.V_Person))
        cExecute.sqlParameter_Value("@p15", "DO", Val(C_Salary.V_PaySpouse))
        cExecute.sqlParameter_Value("@p16", "DO", Val(C_Salary.V_PayChildNStudy))
        cExecute.sqlParameter_Value("@p17", "DO", Val(C_Salary.V_PayChildYStudy))
        cExecute.sqlParameter_Value("@p18", "DO", Val(C_Salary.V_PayFatherPE))
        cExecute.sqlParameter_Value("@p19", "DO", Val(C_Salary.V_PayMatherPE))
        cExecute.sqlParameter_Value("@p20", "DO", Val(C_Salary.V_PayInsurePE))

        cExecute.sqlParameter_Value("@p21", "DO", Val(C_Salary.V_PayPFKHPE(0)))
        cExecute.sqlParameter_Value("@p22", "DO", Val(C_Salary.V_PayRMFPE(0)))
        cExecute.sqlParameter_Value("@p23", "DO", Val(C_Salary.V_PayLTFPE(0)))

        cExecute.sqlParameter_Value("@p24", "DO", Val(C_Salary.V_PayInterestPE))
        cExecute.sqlParameter_Value("@p25", "DO", Val(C_Salary.V_PaySocialPE))
        cExecute.sqlParameter_Value("@p26", "DO", Val(C_Salary.V_PayPFKPE(0)))



        cExecute.sqlParameter_Value("@p27", "DO", Val(C_Salary.V_TaxSumPayPast))
        cExecute.sqlParameter_Value("@p28", "NV", Trim(C_Salary.V_Period))
        ' Month and year are left-padded to two characters before storing: "3" becomes "03", and a
        ' value already two or more characters long is left unchanged.
        cExecute.sqlParameter_Value("@p29", "NV", Trim(C_Salary.V_Month).PadLeft(2, "0"c))
        cExecute.sqlParameter_Value("@p30", "NV", Trim(C_Salary.V_Year).PadLeft(2, "0"c))

        ' The index-1 set mirrors the index-0 set and goes to the columns ending in 1. The column
        ' order differs slightly from the first block, for example PayDonatePE1 and PayPFKHPE1,
        ' and the parameter order follows the column list exactly.
        cExecute.sqlParameter_Value("@p31", "DO", Val(C_Salary.V_TaxSum(1)))
        cExecute.sqlParameter_Value("@p32", "DO", Val(C_Salary.V_SumTaxK(1)))
        cExecute.sqlParameter_Value("@p33", "DO", Val(C_Salary.V_SumTaxTotal1(1)))
        cExecute.sqlParameter_Value("@p34", "DO", Val(C_Salary.V_PayPersonG(1)))
        cExecute.sqlParameter_Value("@p35", "DO", Val(C_Salary.V_SumTaxTotal2(1)))
        cExecute.sqlParameter_Value("@p36", "DO", Val(C_Salary.V_SumTaxKH(1)))

        cExecute.sqlParameter_Value("@p37", "DO", Val(C_Salary.V_SumTaxTotal3(1)))
        cExecute.sqlParameter_Value("@p38", "DO", Val(C_Salary.V_PayStudy(1)))

        cExecute.sqlParameter_Value("@p39", "DO", Val(C_Salary.V_SumTaxTotal4(1)))
        cExecute.sqlParameter_Value("@p40", "DO", Val(C_Salary.V_PayDonatePE(1)))
        cExecute.sqlParameter_Value("@p41", "DO", Val(C_Salary.V_SumTaxTotal5(1)))
        cExecute.sqlParameter_Value("@p42", "DO", Val(C_Salary.V_TaxPay(1)))
        cExecute.sqlParameter_Value("@p43", "DO", Val(C_Salary.V_PayPFKHPE(1)))

        cExecute.sqlParameter_Value("@p44", "DO", Val(C_Salary.V_PayRMFPE(1)))
        cExecute.sqlParameter_Value("@p45", "DO", Val(C_Salary.V_PayLTFPE(1)))
        cExecute.sqlParameter_Value("@p46", "DO", Val(C_Salary.V_PayPFKPE(1)))


        cExecute.sqlParameter_Value("@p47", "DO", Val(C_Salary.V_DifTax))
        ' PeriodTotal is a class-level value rather than a C_Salary figure, so it must be set
        ' before this method runs.
        cExecute.sqlParameter_Value("@p48", "DO", Val(PeriodTotal))

        ' CkPeriodSP also selects the formula in Save_NetSalary. When it is 0, TaxPeriod stores
        ' V_TaxPeriod; for any other value the column is written as 0.
        If CkPeriodSP = 0 Then
            cExecute.sqlParameter_Value("@p49", "DO", Val(C_Salary.V_TaxPeriod))
        Else
            cExecute.sqlParameter_Value("@p49", "DO", 0)
        End If

        ' Only the stored TaxPayEmp column uses this "Tax" mode rounding. Save_NetSalary subtracts
        ' C_Salary.V_TaxPayEmp directly and rounds only the final net amount.
        Dim taxRound As Double = RoundM(C_Salary.V_TaxPayEmp, "Tax")


        cExecute.sqlParameter_Value("@p50", "DO", Val(taxRound))
        cExecute.sqlParameter_Value("@p51", "DO", Val(C_Salary.V_TaxAll))


        cExecute.sqlParameter_Value("@p52", "DO", Val(C_Salary.V_PayFatherSW))
        cExecute.sqlParameter_Value("@p53", "DO", Val(C_Salary.V_PayMatherSW))
        cExecute.sqlParameter_Value("@p54", "DO", Val(C_Salary.V_PayInsureSP))
        cExecute.sqlParameter_Value("@p55", "DO", Val(C_Salary.V_PayOvrAge))
        cExecute.sqlParameter_Value("@p56", "DO", Val(C_Salary.V_PayOvrAgeSW))
        cExecute.sqlParameter_Value("@p57", "DO", Val(C_Salary.V_PayInsParent))
        ' DTCheck records the local clock time at which the row was built.
        cExecute.sqlParameter_Value("@p58", "D", Now)
        cExecute.sqlParameter_Value("@p59", "DO", Val(C_Salary.V_PaySport(0)))
        cExecute.sqlParameter_Value("@p60", "DO", Val(C_Salary.V_PaySport(1)))
        cExecute.sqlParameter_Value("@p61", "DO", Val(C_Salary.V_PayHomePE))

        ' The CPS2Person and CPS2Person1 columns take the V_CPS2Reduce values. The separate
        ' V_CPS2Person amount is what Save_NetSalary adds to pay.
        cExecute.sqlParameter_Value("@p62", "DO", Val(C_Salary.V_CPS2Reduce))
        cExecute.sqlParameter_Value("@p63", "DO", Val(C_Salary.V_CPS2Reduce1))


        cExecute.sqlParameter_Value("@p64", "DO", Val(C_Salary.V_PayHandicap))
        cExecute.sqlParameter_Value("@p65", "DO", Val(C_Salary.V_PayTour))

        cExecute.sqlParameter_Value("@p66", "DO", Val(C_Salary.V_PayPensionIns(0)))
        cExecute.sqlParameter_Value("@p67", "DO", Val(C_Salary.V_PayPensionIns(1)))
        cExecute.sqlParameter_Value("@p68", "DO", Val(C_Salary.V_PayDisabled))


        cExecute.sqlParameter_Value("@p69", "DO", Val(C_Salary.V_PayFirstHome))
        cExecute.sqlParameter_Value("@p70", "DO", Val(C_Salary.V_PayHomeRepair))
        cExecute.sqlParameter_Value("@p71", "DO", Val(C_Salary.V_PayCarRepair))
        cExecute.sqlParameter_Value("@p72", "DO", Val(C_Salary.V_NewTax))
        cExecute.sqlParameter_Value("@p73", "DO", Val(C_Salary.V_PayFirstHomeNew))

        cExecute.sqlParameter_Value("@p74", "DO", Val(C_Salary.V_PayComfort))

        cExecute.sqlParameter_Value("@p75", "DO", Val(C_Salary.V_PayFestival))

        cExecute.sqlParameter_Value("@p76", "DO", Val(C_Salary.V_PayFestival_1))

        cExecute.sqlParameter_Value("@p77", "DO", Val(C_Salary.V_PayFestival_2))

        cExecute.sqlParameter_Value("@p78", "DO", Val(C_Salary.V_PayShopping))
        cExecute.sqlParameter_Value("@p79", "DO", Val(C_Salary.V_ANC))
        cExecute.sqlParameter_Value("@p80", "DO", Val(C_Salary.V_Confined))
        cExecute.sqlParameter_Value("@p81", "DO", Val(C_Salary.V_Health))
        cExecute.sqlParameter_Value("@p82", "DO", Val(C_Salary.V_PayTour_Secondary))
        cExecute.sqlParameter_Value("@p83", "DO", Val(C_Salary.V_PaySSF_Pro(0)))
        cExecute.sqlParameter_Value("@p84", "DO", Val(C_Salary.V_PaySSF_Pro(1)))
        cExecute.sqlParameter_Value("@p85", "DO", Val(C_Salary.V_PayPFSavingnation))
        ' Concatenating with an empty string turns an unset StatusFamily into text, so Val gives 0
        ' instead of failing on Nothing.
        cExecute.sqlParameter_Value("@p86", "NM", Val(StatusFamily & ""))
        cExecute.sqlParameter_Value("@p87", "NV", Trim(C_Salary.V_TmpFatherIden))
        cExecute.sqlParameter_Value("@p88", "NV", Trim(C_Salary.V_TmpMotherIden))
        ' The Try covers only execution. On any error the transaction is rolled back and the same
        ' exception is rethrown, so the caller sees the failure and no row is committed.
        Try
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try

    End Function

    '---------------------------------------------------------------------
    Public Function Save_NetSalary()

        ' Built from C_Salary figures, rounded, and then written as the Amount of the payment row.
        Dim V_NetSalary As Double

        ' These three customer codes use formulas that leave out the CPS1 terms; the normal-period
        ' formula also subtracts the savings deduction. Every other code uses the formulas below,
        ' which add V_CPS1Person and subtract V_TaxCPS1Person.
        If ChkCust = "garrivex" Or ChkCust = "telleFen" Or ChkCust = "zalnorex" Then
            If CkPeriodSP = 0 Then
                ' The savings deduction is formatted to two decimals and parsed back, so 123.456
                ' is taken as 123.46. Example: SumSalaryNet 20000, A 3000, E 500, tax 400, SSF
                ' 750, PF 600, TaxPayCom 0, CPS2 0 and saving 123.456 give
                ' 20000+2500-400-750-600-123.46 = 20626.54.
                V_NetSalary = C_Salary.V_SumSalaryNet + (C_Salary.A_SumTaxSalary - C_Salary.E_SumTaxSalary) - C_Salary.V_TaxPayEmp - C_Salary.V_SSFPayEmp - C_Salary.V_PFPayEmp + C_Salary.V_TaxPayCom + C_Salary.V_CPS2Person - CDbl(Format(C_Salary.V_SavingPayEmp, "#0.00"))
            Else
                ' With a special period flag, V_SumSalaryNet and the savings deduction are left
                ' out. Example: A 3000, E 500, tax 100, no funds and no CPS2 give 2400.
                V_NetSalary = C_Salary.A_SumTaxSalary - C_Salary.E_SumTaxSalary - C_Salary.V_TaxPayEmp + C_Salary.V_TaxPayCom + C_Salary.V_CPS2Person - C_Salary.V_SSFPayEmp - C_Salary.V_PFPayEmp
            End If

        Else
            If CkPeriodSP = 0 Then
                ' Normal period for all other codes. This is the same as the first formula without
                ' the savings term, but with the CPS1 amount added and its tax subtracted.
                V_NetSalary = C_Salary.V_SumSalaryNet + (C_Salary.A_SumTaxSalary - C_Salary.E_SumTaxSalary) - C_Salary.V_TaxPayEmp - C_Salary.V_SSFPayEmp - C_Salary.V_PFPayEmp + C_Salary.V_TaxPayCom + C_Salary.V_CPS2Person + C_Salary.V_CPS1Person - C_Salary.V_TaxCPS1Person
            Else
                ' Special period for all other codes: the A minus E difference adjusted by tax,
                ' funds and both CPS amounts, without V_SumSalaryNet.
                V_NetSalary = C_Salary.A_SumTaxSalary - C_Salary.E_SumTaxSalary - C_Salary.V_TaxPayEmp + C_Salary.V_TaxPayCom - C_Salary.V_SSFPayEmp - C_Salary.V_PFPayEmp + C_Salary.V_CPS2Person + C_Salary.V_CPS1Person - C_Salary.V_TaxCPS1Person
            End If
        End If


        ' The rounding is applied once to the final figure; no intermediate term is rounded except
        ' the savings amount in the first formula.
        V_NetSalary = RoundM(V_NetSalary, "Net")

        ' This customer list is separate from the one used for the formula. Matching codes,
        ' compared case-insensitively, use the longer insert that also stores bank and pay-type
        ' details; all others use the shorter insert below.
        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Pelteno" Then
            ' The connection and transaction are opened inside each branch, so only one of the two
            ' inserts runs per call.
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try

                ' There are 25 columns and 25 placeholders; the four bank and pay-type columns
                ' come after NoTawi50.
                cmdsqlStr = "Insert Into PRT_Payment (PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode,NoTawi50,BankNameCode_P,BankName_P,AccountNO_P,PayTypeID_P )Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()


                cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                ' Month and year are only trimmed here, not padded, so a month of "3" is stored as
                ' "3" in PRT_Payment but as "03" in PRT_TmpTax.
                cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                ' Both branches write the same fixed code "A0" into IncomeAuto, alongside the net
                ' amount.
                cExecute.sqlParameter_Value("@p5", "NV", "A0")
                cExecute.sqlParameter_Value("@p6", "DO", Val(V_NetSalary))


                ' The TmpCmb and TmpPos names and codes are class-level fields passed without
                ' trimming. They must be filled for this person before the call.
                cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
                cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
                cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
                cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
                cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
                cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
                cExecute.sqlParameter_Value("@p13", "NV", TmpPos)

                'ส่งข้อมูลรหัส

                cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
                cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
                cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
                cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
                cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
                cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
                cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)

                ' NoTawi50 is written as 0 with type code "B" in both branches.
                cExecute.sqlParameter_Value("@p21", "B", 0)
                ' The bank code, bank name and account come straight from C_Salary without Trim or
                ' Val.
                cExecute.sqlParameter_Value("@p22", "NV", C_Salary.V_BankCode)
                cExecute.sqlParameter_Value("@p23", "NV", C_Salary.V_BankName)
                cExecute.sqlParameter_Value("@p24", "NV", C_Salary.V_Account)
                ' The pay type is the only parameter in this method passed with type code "C".
                cExecute.sqlParameter_Value("@p25", "C", C_Salary.V_PayType_P)

                ' Transaction is called only after every parameter is added, then the execute and
                ' commit follow, the same order as in Save_Tax91.
                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")


                cExecute.Commit()
            Catch ex As Exception
                ' A failed insert or commit is rolled back and the original exception is rethrown
                ' to the caller.
                cExecute.Rollback()
                Throw
            End Try

        Else

            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try

                ' This is the shorter form with 21 columns ending at NoTawi50; it has no bank or
                ' pay-type columns.
                cmdsqlStr = "Insert Into PRT_Payment (PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode,NoTawi50  )Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ) "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()


                ' The parameters p1 to p21 match the longer branch exactly, so a change to the
                ' shared columns must be made in both branches.
                cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                cExecute.sqlParameter_Value("@p5", "NV", "A0")
                cExecute.sqlParameter_Value("@p6", "DO", Val(V_NetSalary))


                cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
                cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
                cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
                cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
                cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
                cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
                cExecute.sqlParameter_Value("@p13", "NV", TmpPos)

                'ส่งข้อมูลรหัส

                cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
                cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
                cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
                cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
                cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
                cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
                cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)

                ' NoTawi50 is the last placeholder here, so Transaction follows directly after it.
                cExecute.sqlParameter_Value("@p21", "B", 0)
                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")


                cExecute.Commit()
            Catch ex As Exception
                ' As in the other branch, the failed work is rolled back before the exception is
                ' rethrown.
                cExecute.Rollback()
                Throw
            End Try

        End If


    End Function

End Class
