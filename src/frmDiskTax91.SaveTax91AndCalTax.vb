' Saves one person's income-tax and allowance figures as a row of PRT_TmpTax91, and computes
' progressive income tax from the bracket settings in the ConfigIncomeTax table of
' dsConfigIncomeTax. SaveTax91 takes every value from form-level variables, both those declared
' here and others of the partial class, so they must already hold the person's figures before it
' is called. CalTax uses only its argument and row 0 of the configuration table. Option Compare
' Text makes string comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SaveTax91 writes this spouse allowance total to the CPS2Person column.
    ''' </summary>
    Dim EmpSumCPSReduce As Double 'เพิ่มการลดหย่อนคู่สมรส
    Dim PayPFKPE As Double
    ''' <summary>
    ''' SaveTax91 does not write SumTaxK or SumTaxKH; the columns of those names take SumK and SumKH
    ''' instead.
    ''' </summary>
    Dim SumTaxK As Double
    Dim SumTaxKH As Double
    Dim SumTaxSport As Double
    Dim SumK As Double
    Dim SumKH As Double
    ''' <summary>
    ''' This value goes to the OvrAgeSW column. Like every value after the year in the insert, it is
    ''' joined into the SQL as it stands, without Val.
    ''' </summary>
    Dim PayOvrAgeSW As Double
    Dim PayInsParent As Double 'เบี้ยประกันสุขภาพ บุคคลอุปการะ
    Dim PayPensionIns As Double 'ค่าลดหย่อนบำนาญซื้อเอง2562

    ''' <summary>
    ''' Inserts a single row keyed by TmpPersonID, using a new connExecute and its own transaction;
    ''' calling it twice for one person inserts two rows.
    ''' </summary>
    Private Sub SaveTax91(ByVal TmpPersonID As Long)
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        ' Values are matched to columns by position only, so the column list and the value list
        ' must keep the same order, and a new column needs its value at the same place. Val turns
        ' most form values into numbers. The year TYY is the only quoted text, with each
        ' apostrophe doubled so it stays inside the literal.
        cmdsqlStr = "Insert Into PRT_TmpTax91(PersonID,TaxSum,SumTaxK,SumTaxTotal1,Person,SumTaxTotal2,SumTaxKH,SumTaxTotal3,SumTaxStudy,SumTaxTotal4,SumTaxDonate,SumTaxTotal5,TaxPay,PersonMoney,PaySpouse,PayChildNStudy,PayChildYStudy,PayFatherPE,PayMatherPE,PayInsurePE,PayPFKHPE,PayRMFPE,PayLTFPE,PayInterestPE,PaySocialPE,PayPFKPE,TaxSumPayPast,TaxAll,PayInsureSW,PayFatherSW,PayMatherSW , Payyear , OvrAge , OvrAgeSW , InsParent , SumTaxSport , Home  ,CPS2Person , Handicap , Tour , PayPensionIns , PayComfort ,Health, ANC ,Confined  ) Values (" & TmpPersonID & " ," & Val(TaxSum) & " ," & Val(SumK) & " ," & Val(SumTaxTotal1) & " , " & Val(Person) & " , " & Val(SumTaxTotal2) & " ," & Val(SumKH) & " , " & Val(SumTaxTotal3) & " , " & Val(SumTaxStudy) & " ," & Val(SumTaxTotal4) & " , " & Val(SumTaxDonate) & " ," & Val(SumTaxTotal5) & " , " & Val(TaxPay) & " ," & Val(PersonMoney) & " , " & Val(PaySpouse) & " , " & Val(PayChildNStudy) & " , " & Val(PayChildYStudy) & " , " & Val(PayFatherPE) & " , " & Val(PayMatherPE) & " , " & Val(PayInsurePE) & " , " & Val(PayPFKHPE) & " , " & Val(PayRMFPE) & " , " & Val(PayLTFPE) & "  , " & Val(PayInterestPE) & " ,  " & Val(PaySocialPE) & " , " & Val(PayPFKPE) & " , " & Val(TaxSumPayPast) & "," & Val(TaxAll) & " , " & Val(PayInsureSW) & " , " & Val(PayFatherSW) & " , " & Val(PayMatherSW) & " , '" & Replace(TYY, "'", "''") & "' , " & PayOvrAge & " , " & PayOvrAgeSW & " , " & PayInsParent & " , " & SumTaxSport & "   , " & PayHome & " , " & EmpSumCPSReduce & "  , " & PayHandicap & "  , " & PayTour & " , " & PayPensionIns & " , " & PayComfort & " , " & PayHealth & " , " & PayANC & " , " & PayConfined & " )  "

        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        ' If ExecuteNonQuery throws, control leaves before Commit, so the insert is not committed
        ' here.
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
    End Sub

    ''' <summary>
    ''' Each bracket k has an upper bound TaxTk and a percent rate Taxk, and TaxStepk is a fixed
    ''' amount added for each bracket below the one that applies. The income above the previous
    ''' bound is taxed at that bracket's rate, and the steps of all lower brackets are added. Only
    ''' row 0 of ConfigIncomeTax is read, so that row must exist.
    ''' </summary>
    Public Function CalTax(ByVal TmpIncTax As Double) As Double
        'คำนวณ หาภาษีทุกที่
        Dim pay As Double = TmpIncTax

        ' An income equal to a bound falls in the lower bracket because the test is <=. Zero or
        ' negative income also lands here and returns pay times Tax1 percent.
        If pay <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT1") Then
            Return (pay * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax1")) / 100
        ElseIf pay <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT2") Then
            ' Only the part above TaxT1 is taxed at Tax2.
            pay = pay - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT1")
            ' With TaxT1 = 100, Tax2 = 10 and TaxStep1 = 5, an income of 250 gives (250 - 100) *
            ' 10 / 100 + 5 = 20.
            Return ((pay * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax2")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")

        ElseIf pay <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT3") Then
            ' From here on, each branch subtracts the previous bound and adds one more TaxStep
            ' than the branch before.
            pay = pay - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT2") 'ลบแบบขั้นบันได
            ' The result is continuous at TaxT2 only if TaxStep2 equals the tax of the whole
            ' second band, (TaxT2 - TaxT1) * Tax2 / 100. The same holds for every later step.
            Return (((pay * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax3")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")
        ElseIf pay <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT4") Then
            pay = pay - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT3")
            Return ((((pay * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax4")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3")

        ElseIf pay <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT5") Then
            pay = pay - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT4")
            ' For an income between TaxT4 and TaxT5, TaxStep1 through TaxStep4 are added.
            Return ((((((pay * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax5")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4"))

        ElseIf pay <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT6") Then
            pay = pay - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT5")
            Return ((((((pay * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax6")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5")

        ElseIf pay <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT7") Then
            pay = pay - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT6")
            Return (((((((pay * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax7")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6")

        ElseIf pay <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT8") Then
            pay = pay - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT7")
            ' Brackets up to TaxT8 add TaxStep1 through TaxStep7.
            Return ((((((((pay * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax8")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep7")

        ElseIf pay <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT9") Then
            pay = pay - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT8")
            Return (((((((((pay * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax9")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep7")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep8")
        Else 'เสียภาษีขั้นสุดท้าย
            ' Income above TaxT9 has no upper bound and is taxed at Tax10, plus all nine steps.
            pay = pay - dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT9")
            Return ((((((((((pay * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax10")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep7")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep8")) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep9")
        End If
    End Function

End Class
