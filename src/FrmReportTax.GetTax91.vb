' Option Compare Text makes string comparisons in this file case-insensitive. The class fields
' hold Double amounts shared by the form's tax routines. GetTax91 runs one pass: three
' configuration loaders, then InsertReportTax91, then a delete from PRT_TmpTax91, then CalTax91.
' ClearVariable sets every one of these fields back to zero.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Partial Public Class FrmReportTax

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are class-level fields of the partial class, so any method of FrmReportTax can read or
    ''' change them. Their values persist between calls until ClearVariable resets them.
    ''' </summary>
    Dim EmpSumCPS, PersonMoney, PayChildYStudy, PayChildNStudy, PayFatherPE, PayMatherPE, PayFatherSW, PayMatherSW, PayInsurePE As Double
    Dim PayInsureSW, PayPFKHPE, PayRMFPE, PayLTFPE, PayInterestPE, PaySocialPE, PaySpouse, SumTaxTotal1, SumTaxTotal2 As Double
    Dim SumTaxTotal3, SumTaxTotal4, SumTaxTotal5, SumTaxStudy, SumTaxDonate, TaxPay, TaxAll, TaxSum, TaxSumPayPast As Double
    Dim Person, PayOvrAge, PayHome, PayHandicap, PayTour As Double
    Dim PayFirstHomeNew, PayFirstHome, PayHomeRepair, PayCarRepair, PayANC, PayConfined, PayHealth, PayFestival, PayFestival_1, PayFestival_2, PayShopping, Paytour_Secondary As Double
    Dim PayDisabled, PayComfort, PaySSFPE As Double
    Dim PayPFSavingnation As Double
#Region "คำนวณภาษีเงินได้"

#Region "ภงด91"


    Private Sub GetTax91()

        GetConfigReduce()
        GetConfigIncomeTax()
        GetConfigReduceFestival()

        InsertReportTax91()

        ' The delete runs after InsertReportTax91 and before CalTax91. The subquery limits it to
        ' persons whose Pnt_Person row has the current CompanyID, so rows for other companies
        ' stay.
        cmdExecute("delete from PRT_TmpTax91 where Personid in (select personid from Pnt_Person where CompanyID = " & CompanyID & " ) ")
        CalTax91()

    End Sub
#End Region

    ''' <summary>
    ''' Sets each field declared at the top of this file to 0. PayDisabled is assigned twice.
    ''' </summary>
    Private Sub ClearVariable()
        PersonMoney = 0
        PaySpouse = 0
        PayChildNStudy = 0
        PayChildYStudy = 0
        PayFatherPE = 0
        PayMatherPE = 0
        PayFatherSW = 0
        PayMatherSW = 0
        PayInsureSW = 0
        PayInsurePE = 0
        PayPFKHPE = 0
        PayRMFPE = 0
        PayLTFPE = 0
        PayInterestPE = 0
        PaySocialPE = 0
        TaxSum = 0
        SumTaxTotal1 = 0
        SumTaxTotal2 = 0
        SumTaxTotal3 = 0
        SumTaxTotal4 = 0
        SumTaxTotal5 = 0
        Person = 0
        SumTaxStudy = 0
        SumTaxDonate = 0
        TaxPay = 0
        TaxSumPayPast = 0
        TaxAll = 0
        PayHome = 0
        EmpSumCPS = 0
        PayDisabled = 0
        PayFirstHome = 0
        PayHomeRepair = 0
        PayCarRepair = 0
        PayDisabled = 0
        PayOvrAge = 0
        PayFirstHomeNew = 0
        PayHandicap = 0
        PayTour = 0
        PayFestival = 0
        PayFestival_1 = 0
        PayFestival_2 = 0
        PayShopping = 0
        PayComfort = 0
        PayConfined = 0
        PayANC = 0
        PayHealth = 0
        Paytour_Secondary = 0
        PaySSFPE = 0
        PayPFSavingnation = 0

    End Sub


#End Region

End Class
