' Writes one row per person into PRT_TmpTax91 from tax totals and allowance amounts held in
' form-level fields. Callers must set those fields before calling either routine, because each
' routine only reads them. SaveTax91_O writes a 40-column row. SaveTax91 writes the same 40
' columns followed by 17 more. Each routine builds the whole statement as one string, then hands
' it to a new connExecute whose calls run in a fixed order ending with Commit.
#Region "Imports"

Imports System.Data.SqlClient
Imports ClosedXML.Excel
#End Region

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The only text value in either insert; it fills the Payyear column and is the one value
    ''' written between quotes.
    ''' </summary>
    Dim TYY As String
    ''' <summary>
    ''' Written to the CPS2Person column, not to a column of its own name.
    ''' </summary>
    Dim EmpSumCPSReduce As Double
    Dim PayPFKPE As Double
    Dim SumTaxK As Double
    Dim SumTaxKH As Double


    Dim SumTaxSport As Double

    ''' <summary>
    ''' SumK and SumKH fill the SumTaxK and SumTaxKH columns respectively; the inserts never read
    ''' the SumTaxK and SumTaxKH fields declared above.
    ''' </summary>
    Dim SumK As Double
    Dim SumKH As Double

    Dim PayOvrAgeSW As Double
    Dim PayInsParent As Double

    ''' <summary>
    ''' Read only by SaveTax91, which writes it to the PayPensionIns column.
    ''' </summary>
    Dim PayPensionIns As Double

    ''' <summary>
    ''' Inserts the 40-column row for the given person, using whatever values the form fields hold
    ''' at the moment of the call.
    ''' </summary>
    Private Sub SaveTax91_O(ByVal TmpPersonID As Long)

        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        ' Columns and values are paired by position alone, so any column added to this list needs
        ' its value at the same place in the sequence below.
        cmdsqlStr = "Insert Into PRT_TmpTax91(PersonID,"
        cmdsqlStr = cmdsqlStr & "TaxSum,SumTaxK,SumTaxTotal1,Person,SumTaxTotal2,SumTaxKH,"
        cmdsqlStr = cmdsqlStr & "SumTaxTotal3,SumTaxStudy,SumTaxTotal4,SumTaxDonate,SumTaxTotal5,TaxPay,PersonMoney,PaySpouse,PayChildNStudy,PayChildYStudy,PayFatherPE,PayMatherPE,PayInsurePE,PayPFKHPE,PayRMFPE,PayLTFPE,PayInterestPE,PaySocialPE,PayPFKPE,TaxSumPayPast,TaxAll,PayInsureSW,PayFatherSW,PayMatherSW , Payyear , OvrAge , OvrAgeSW , InsParent , SumTaxSport , Home  ,CPS2Person , Handicap , Tour  ) Values ("
        cmdsqlStr = cmdsqlStr & TmpPersonID & " ,"
        ' Val reads the leading number in its argument's text and stops at the first character it
        ' can't parse, so text 12.5x gives 12.5 and text with no leading number gives 0.
        cmdsqlStr = cmdsqlStr & Val(TaxSum) & " ,"
        ' SumK fills the SumTaxK column here.
        cmdsqlStr = cmdsqlStr & Val(SumK) & " ,"
        cmdsqlStr = cmdsqlStr & Val(SumTaxTotal1) & " , "
        cmdsqlStr = cmdsqlStr & Val(Person) & " , "
        cmdsqlStr = cmdsqlStr & Val(SumTaxTotal2) & " ,"
        cmdsqlStr = cmdsqlStr & Val(SumKH) & " , "
        cmdsqlStr = cmdsqlStr & Val(SumTaxTotal3) & " , "
        cmdsqlStr = cmdsqlStr & Val(SumTaxStudy) & " ,"
        cmdsqlStr = cmdsqlStr & Val(SumTaxTotal4) & " , "
        cmdsqlStr = cmdsqlStr & Val(SumTaxDonate) & " ,"
        cmdsqlStr = cmdsqlStr & Val(SumTaxTotal5) & " , "
        cmdsqlStr = cmdsqlStr & Val(TaxPay) & " ,"
        cmdsqlStr = cmdsqlStr & Val(PersonMoney) & " , "
        cmdsqlStr = cmdsqlStr & Val(PaySpouse) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayChildNStudy) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayChildYStudy) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayFatherPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayMatherPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayInsurePE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayPFKHPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayRMFPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayLTFPE) & "  , "
        cmdsqlStr = cmdsqlStr & Val(PayInterestPE) & " ,  "
        cmdsqlStr = cmdsqlStr & Val(PaySocialPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayPFKPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(TaxSumPayPast) & ","
        cmdsqlStr = cmdsqlStr & Val(TaxAll) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayInsureSW) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayFatherSW) & " , "
        ' The trailing quote opens the string literal for the year value on the next line.
        cmdsqlStr = cmdsqlStr & Val(PayMatherSW) & " , '"
        ' Doubling each single quote keeps a quote inside TYY from ending the literal, so a'b is
        ' written as 'a''b'.
        cmdsqlStr = cmdsqlStr & Replace(TYY, "'", "''") & "' , "
        ' From here on, values go in as their default text form without passing through Val.
        cmdsqlStr = cmdsqlStr & PayOvrAge & " , "
        cmdsqlStr = cmdsqlStr & PayOvrAgeSW & " , "
        cmdsqlStr = cmdsqlStr & PayInsParent & " , "
        cmdsqlStr = cmdsqlStr & SumTaxSport & "   , "
        cmdsqlStr = cmdsqlStr & PayHome & " , "
        ' EmpSumCPSReduce fills the CPS2Person column.
        cmdsqlStr = cmdsqlStr & EmpSumCPSReduce & "  , "
        cmdsqlStr = cmdsqlStr & PayHandicap & "  , "
        ' The closing parenthesis ends the values list after the 40th value, which matches the 40
        ' columns named above.
        cmdsqlStr = cmdsqlStr & PayTour & "  )  "


        ' The statement is assigned before cmdConnection, Transaction, ExecuteNonQuery and Commit
        ' run in that order; SaveTax91 uses the same order.
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

    End Sub


    ''' <summary>
    ''' Inserts the longer row: the same 40 leading columns and values as SaveTax91_O, followed by
    ''' 17 more columns starting at PayPensionIns.
    ''' </summary>
    Private Sub SaveTax91(ByVal TmpPersonID As Long)

        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        cmdsqlStr = "Insert Into PRT_TmpTax91(PersonID,"
        cmdsqlStr = cmdsqlStr & "TaxSum,SumTaxK,SumTaxTotal1,Person,SumTaxTotal2,SumTaxKH,"
        ' The 57 column names here must stay in step, position by position, with the 57 values
        ' appended below.
        cmdsqlStr = cmdsqlStr & "SumTaxTotal3,SumTaxStudy,SumTaxTotal4,SumTaxDonate,SumTaxTotal5,TaxPay,PersonMoney,PaySpouse,PayChildNStudy,PayChildYStudy,PayFatherPE,PayMatherPE,PayInsurePE,PayPFKHPE,PayRMFPE,PayLTFPE,PayInterestPE,PaySocialPE,PayPFKPE,TaxSumPayPast,TaxAll,PayInsureSW,PayFatherSW,PayMatherSW , Payyear , OvrAge , OvrAgeSW , InsParent , SumTaxSport , Home  ,CPS2Person , Handicap , Tour ,PayPensionIns,Disabled , FirstHome , HomeRepair , CarRepair , FirstHomeNew , PayComfort,Festival,Festival_1,Festival_2,Shopping,ANC,Confined,Health,tour_Secondary, PaySSFPE, PFSavingnation) Values ("
        cmdsqlStr = cmdsqlStr & TmpPersonID & " ,"
        cmdsqlStr = cmdsqlStr & Val(TaxSum) & " ,"
        cmdsqlStr = cmdsqlStr & Val(SumK) & " ,"
        cmdsqlStr = cmdsqlStr & Val(SumTaxTotal1) & " , "
        cmdsqlStr = cmdsqlStr & Val(Person) & " , "
        cmdsqlStr = cmdsqlStr & Val(SumTaxTotal2) & " ,"
        cmdsqlStr = cmdsqlStr & Val(SumKH) & " , "
        cmdsqlStr = cmdsqlStr & Val(SumTaxTotal3) & " , "
        cmdsqlStr = cmdsqlStr & Val(SumTaxStudy) & " ,"
        cmdsqlStr = cmdsqlStr & Val(SumTaxTotal4) & " , "
        cmdsqlStr = cmdsqlStr & Val(SumTaxDonate) & " ,"
        cmdsqlStr = cmdsqlStr & Val(SumTaxTotal5) & " , "
        cmdsqlStr = cmdsqlStr & Val(TaxPay) & " ,"
        cmdsqlStr = cmdsqlStr & Val(PersonMoney) & " , "
        cmdsqlStr = cmdsqlStr & Val(PaySpouse) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayChildNStudy) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayChildYStudy) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayFatherPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayMatherPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayInsurePE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayPFKHPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayRMFPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayLTFPE) & "  , "
        cmdsqlStr = cmdsqlStr & Val(PayInterestPE) & " ,  "
        cmdsqlStr = cmdsqlStr & Val(PaySocialPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayPFKPE) & " , "
        cmdsqlStr = cmdsqlStr & Val(TaxSumPayPast) & ","
        cmdsqlStr = cmdsqlStr & Val(TaxAll) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayInsureSW) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayFatherSW) & " , "
        cmdsqlStr = cmdsqlStr & Val(PayMatherSW) & " , '"
        cmdsqlStr = cmdsqlStr & Replace(TYY, "'", "''") & "' , "
        cmdsqlStr = cmdsqlStr & PayOvrAge & " , "
        cmdsqlStr = cmdsqlStr & PayOvrAgeSW & " , "
        cmdsqlStr = cmdsqlStr & PayInsParent & " , "
        cmdsqlStr = cmdsqlStr & SumTaxSport & "   , "
        cmdsqlStr = cmdsqlStr & PayHome & " , "
        cmdsqlStr = cmdsqlStr & EmpSumCPSReduce & "  , "
        cmdsqlStr = cmdsqlStr & PayHandicap & "  , "
        cmdsqlStr = cmdsqlStr & PayTour & " , "
        ' Every value from here to the end exists only in this routine's row layout.
        cmdsqlStr = cmdsqlStr & PayPensionIns & " , "
        cmdsqlStr = cmdsqlStr & PayDisabled & " , "
        cmdsqlStr = cmdsqlStr & PayFirstHome & " , "
        cmdsqlStr = cmdsqlStr & PayHomeRepair & " , "
        cmdsqlStr = cmdsqlStr & PayCarRepair & " , "
        cmdsqlStr = cmdsqlStr & PayFirstHomeNew & " , "
        cmdsqlStr = cmdsqlStr & PayComfort & " , "
        cmdsqlStr = cmdsqlStr & PayFestival & " , "
        cmdsqlStr = cmdsqlStr & PayFestival_1 & " , "
        cmdsqlStr = cmdsqlStr & PayFestival_2 & " , "
        cmdsqlStr = cmdsqlStr & PayShopping & " , "
        cmdsqlStr = cmdsqlStr & PayANC & " , "
        cmdsqlStr = cmdsqlStr & PayConfined & " , "
        cmdsqlStr = cmdsqlStr & PayHealth & " , "
        cmdsqlStr = cmdsqlStr & Paytour_Secondary & " , "
        cmdsqlStr = cmdsqlStr & PaySSFPE & " , "
        ' This closes the values list after the 57th value.
        cmdsqlStr = cmdsqlStr & PayPFSavingnation & "  )  "


        ' The execution sequence matches SaveTax91_O, so a change to the order of these calls
        ' belongs in both routines.
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

    End Sub


End Class
