''' <summary>
''' Carries allowance amounts, tax subtotals and payment figures as public integer fields, each
''' starting at zero so a new instance is an empty record until a caller fills it. It has no
''' methods, so any totals or checks on these values are done by the code that reads and writes
''' them. Because the fields are Integer, Visual Basic's implicit conversion rounds any fractional
''' amount assigned to them.
''' </summary>
Public Class C_Tax91_Paramiter
    Public PersonMoney As Integer = 0
    Public PaySpouse As Integer = 0
    Public PayChildNStudy As Integer = 0
    Public PayChildYStudy As Integer = 0
    Public PayFatherPE As Integer = 0
    Public PayMatherPE As Integer = 0
    Public PayFatherSW As Integer = 0
    Public PayMatherSW As Integer = 0
    Public PayInsureSW As Integer = 0
    Public PayInsurePE As Integer = 0
    Public PayPFKHPE As Integer = 0
    Public PayRMFPE As Integer = 0
    Public PayLTFPE As Integer = 0
    Public PayInterestPE As Integer = 0
    Public PaySocialPE As Integer = 0
    Public TaxSum As Integer = 0
    Public SumTaxTotal1 As Integer = 0
    Public SumTaxTotal2 As Integer = 0
    Public SumTaxTotal3 As Integer = 0
    Public SumTaxTotal4 As Integer = 0
    Public SumTaxTotal5 As Integer = 0
    Public Person As Integer = 0
    Public SumTaxStudy As Integer = 0
    Public SumTaxDonate As Integer = 0
    Public TaxPay As Integer = 0
    Public TaxSumPayPast As Integer = 0
    Public TaxAll As Integer = 0
    Public PayHome As Integer = 0
    Public EmpSumCPS As Integer = 0
    Public PayDisabled As Integer = 0
    Public PayFirstHome As Integer = 0
    Public PayHomeRepair As Integer = 0
    Public PayCarRepair As Integer = 0
End Class
