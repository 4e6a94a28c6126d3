' Works out progressive income tax from a configured bracket table, saves one person's tax figures
' to a holding table, and prints a tax report through a Crystal Reports control. CalTax reads
' every threshold and rate from the first row of the ConfigIncomeTax table in dsConfigIncomeTax,
' so that row must be loaded before it is called. SaveTax91 writes the form-level totals for one
' person into PRT_TmpTax91 inside a transaction. Button3_Click reports only persons who have a row
' there, because it joins PRT_TmpTax91 with the person and lookup tables and passes that query to
' the report control.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmDiskTax92
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marginal calculation: TaxT1..TaxT6 are the upper limits of the brackets, Tax1..Tax7 are
    ''' percentages, and TaxStepN is added as the full tax of bracket N. For example, with TaxT1 =
    ''' 150000, TaxT2 = 300000, Tax2 = 5 and TaxStep1 = 0, an input of 200000 reaches the second
    ''' branch and gives (200000 - 150000) * 5 / 100 + 0 = 2500.
    ''' </summary>
    Function CalTax(ByVal TmpIncTax As Double) As Double
        Dim TaxA As Double
        TaxA = TmpIncTax
        ' Each branch tests only an upper limit and relies on earlier branches to rule out lower
        ' amounts, so the thresholds must ascend or a later bracket can never be reached. Zero or
        ' negative input falls here and is simply multiplied by Tax1.
        If TaxA <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT1") Then
            Return TaxA * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax1") / 100
        ElseIf TaxA <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT2") Then
            TaxA -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT1")
            Return (TaxA * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax2") / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")
        ElseIf TaxA <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT3") Then
            TaxA -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT2")
            Return (TaxA * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax3") / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")
        ElseIf TaxA <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT4") Then
            TaxA -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT3")
            Return (TaxA * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax4") / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3")
        ElseIf TaxA <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT5") Then
            TaxA -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT4")
            Return (TaxA * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax5") / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4")
        ElseIf TaxA <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT6") Then
            TaxA -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT5")
            Return (TaxA * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax6") / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5")
        Else
            TaxA -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT6")
            Return (TaxA * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax7") / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6")
        End If
    End Function

    ''' <summary>
    ''' Saved into the SumTaxStudy column by SaveTax91.
    ''' </summary>
    Private PayStudy As Double
    ''' <summary>
    ''' ActiveX report control used by Button3_Click; setting its Action to 1 runs the report with
    ''' the connection, formulas, file and query set beforehand.
    ''' </summary>
    Public WithEvents cry1 As AxCrystal.AxCrystalReport

    ''' <summary>
    ''' Inserts one row of the current form totals for the given person and commits it at once, so
    ''' calling it twice for the same person and year adds a second row.
    ''' </summary>
    Private Sub SaveTax91(ByVal TmpPersonID As Long)
        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        ' The column list and value list match by position, so a new column needs its value at the
        ' same place. TYY is quoted as text, while PayOvrAge, PayOvrAgeSW and PayInsParent are
        ' inserted without Val.
        cmdsqlStr = "Insert Into PRT_TmpTax91(PersonID,TaxSum,SumTaxK,SumTaxTotal1,Person,SumTaxTotal2,SumTaxKH,SumTaxTotal3,SumTaxStudy,SumTaxTotal4,SumTaxDonate,SumTaxTotal5,TaxPay,PersonMoney,PaySpouse,PayChildNStudy,PayChildYStudy,PayFatherPE,PayMatherPE,PayInsurePE,PayPFKHPE,PayRMFPE,PayLTFPE,PayInterestPE,PaySocialPE,PayPFKPE,TaxSumPayPast,TaxAll,PayInsureSW,PayFatherSW,PayMatherSW , Payyear , OvrAge , OvrAgeSW , InsParent ) Values (" & TmpPersonID & " ," & Val(TaxSum) & " ," & Val(SumK) & " ," & Val(SumTaxTotal1) & " , " & Val(Person) & " , " & Val(SumTaxTotal2) & " ," & Val(SumKH) & " , " & Val(SumTaxTotal3) & " , " & Val(PayStudy) & " ," & Val(SumTaxTotal4) & " , " & Val(SumTaxDonate) & " ," & Val(SumTaxTotal5) & " , " & Val(TaxPay) & " ," & Val(PersonMoney) & " , " & Val(PaySpouse) & " , " & Val(PayChildNStudy) & " , " & Val(PayChildYStudy) & " , " & Val(PayFatherPE) & " , " & Val(PayMatherPE) & " , " & Val(PayInsurePE) & " , " & Val(PayPFKHPE) & " , " & Val(PayRMFPE) & " , " & Val(PayLTFPE) & "  , " & Val(PayInterestPE) & " ,  " & Val(PaySocialPE) & " , " & Val(PayPFKPE) & " , " & Val(TaxSumPayPast) & "," & Val(TaxAll) & " , " & Val(PayInsureSW) & " , " & Val(PayFatherSW) & " , " & Val(PayMatherSW) & " , '" & TYY & "' , " & PayOvrAge & " , " & PayOvrAgeSW & " , " & PayInsParent & "   )  "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
    End Sub



    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The text starts at FROM, so the report supplies the column list. Inner joins drop any
        ' person who lacks a PRT_DataPay row or any of the six combo lookups. Left joins keep
        ' persons who have no title, province, amphur or district. WhGroup is added after the year
        ' subquery, so it must be empty or begin with a conjunction such as And.
        sqlStr = "  FROM         PRT_TmpTax91 INNER JOIN " & _
                      "                      PNT_Person ON PRT_TmpTax91.PersonID = PNT_Person.PersonID INNER JOIN " & _
                      "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                      "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                      "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " & _
                      "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                      "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                      "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                      "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                      "                      PNM_Province ON PNT_Person.CurrentProvince = PNM_Province.ProvID LEFT OUTER JOIN " & _
                      "                      PNM_Amphur ON PNT_Person.CurrentAmphur = PNM_Amphur.AmphurID LEFT OUTER JOIN " & _
                      "                      PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID where Pnt_Person.PersonID in (Select PersonID From PRT_NoTax91 where  tax91_year = '" & ccmYear.Value.Year & "' )   " & WhGroup & " Order By PersonCode "
        Dim reportYear As String
        cry1.Connect = "dsn=SyrilioSybase;uid=" & TUID & ";pwd=" & TPW
        reportYear = ccmYear.Value.Year
        ' Converts a Gregorian year to the Buddhist Era; for example 2019 becomes 2562, and any
        ' year of 2500 or more is left as it is.
        If reportYear < 2500 Then
            reportYear = Val(reportYear) + 543
        End If
        ' Slot 6 of the formula array passes the year text to the report's PYear formula, so the
        ' index must match the formula's position in Tax91.rpt.
        cry1.Formulas(6) = "PYear = '" & reportYear & "'"
        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Tax91.rpt "
        cry1.SQLQuery = sqlStr
        cry1.Action = 1
    End Sub

    ''' <summary>
    ''' Handles the event with no action; the Handles clause only keeps it attached to the control.
    ''' </summary>
    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub rdiGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiGroup.CheckedChanged

    End Sub

    Private Sub cmbLimit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLimit1.Click

    End Sub
End Class
