' Stores one person's computed tax figures as a row in PRT_TmpTax91 and prints the Tax91 report
' for the chosen year. SaveTax91Old reads totals and allowances from form-level fields, which must
' already be filled, and inserts them in one transaction. Button3_Click builds a query that joins
' PRT_TmpTax91 with person, pay, lookup and address tables, and hands it to the report control
' cry1. Rows must be saved first for the report to show them.
Option Compare Text
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report control driven by Button3_Click, which sets its connection, formula, file and query
    ''' on each click before running it.
    ''' </summary>
    Public WithEvents cry1 As AxCrystal.AxCrystalReport

    '*** ----------------------- กำหนดฟิวด์ในภ.ง.91 -----------------*****

    Private Sub SaveTax91Old(ByVal TmpPersonID As Long)

        cExecute = New connExecute("")

        ' The calls follow a fixed order: begin the transaction, set the SQL, prepare the
        ' connection, bind the transaction, execute, then commit.
        cExecute.BeginTransaction()

        cmdsqlStr = "Insert Into PRT_TmpTax91(PersonID,TaxSum,SumTaxK,SumTaxTotal1,Person,SumTaxTotal2,SumTaxKH,SumTaxTotal3,SumTaxStudy,SumTaxTotal4,SumTaxDonate,SumTaxTotal5,TaxPay,PersonMoney,PaySpouse,PayChildNStudy,PayChildYStudy,PayFatherPE,PayMatherPE,PayInsurePE,PayPFKHPE,PayRMFPE,PayLTFPE,PayInterestPE,PaySocialPE,PayPFKPE,TaxSumPayPast,TaxAll,PayInsureSW,PayFatherSW,PayMatherSW , Payyear , OvrAge , OvrAgeSW , InsParent , SumTaxSport  ) Values (" & TmpPersonID & " ," & Val(TaxSum) & " ," & Val(SumK) & " ," & Val(SumTaxTotal1) & " , " & Val(Person) & " , " & Val(SumTaxTotal2) & " ," & Val(SumKH) & " , " & Val(SumTaxTotal3) & " , " & Val(SumTaxStudy) & " ," & Val(SumTaxTotal4) & " , " & Val(SumTaxDonate) & " ," & Val(SumTaxTotal5) & " , " & Val(TaxPay) & " ," & Val(PersonMoney) & " , " & Val(PaySpouse) & " , "
        cmdsqlStr = cmdsqlStr & "" & Val(PayChildNStudy) & " , " & Val(PayChildYStudy) & " , " & Val(PayFatherPE) & " , " & Val(PayMatherPE) & " , " & Val(PayInsurePE) & " , " & Val(PayPFKHPE) & " , " & Val(PayRMFPE) & " , " & Val(PayLTFPE) & "  , " & Val(PayInterestPE) & " ,  " & Val(PaySocialPE) & " , "
        ' The three parts give 36 values that match the 36 listed columns by position, so a new
        ' column needs its value at the same spot.
        cmdsqlStr = cmdsqlStr & "" & Val(PayPFKPE) & " , " & Val(TaxSumPayPast) & "," & Val(TaxAll) & " , " & Val(PayInsureSW) & " , " & Val(PayFatherSW) & " , " & Val(PayMatherSW) & " , '" & TYY & "' , " & PayOvrAge & " , " & PayOvrAgeSW & " , " & PayInsParent & "   , " & SumTaxSport & "  )  "

        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()

        cExecute.Transaction()


        cExecute.ExecuteNonQuery("")


        cExecute.Commit()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim YYY As String

        ' Inner joins drop any person with no PRT_DataPay row or no match in a PNM_Cmb table. Left
        ' joins keep people who lack a title or address parts. Only persons listed in PRT_NoTax91
        ' for the chosen year appear, narrowed further by WhGroup.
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
              "                      PNM_District ON PNT_Person.CurrentDistric = PNM_District.DistrictID " & _
              "where Pnt_Person.PersonID in (Select PersonID From PRT_NoTax91 where  tax91_year = '" & ccmYear.Value.Year & "' )   " & _
              WhGroup & " Order By PersonCode "

        ' The login comes from TUID and TPW.
        cry1.Connect = "dsn=SyrilioSybase;uid=" & TUID & ";pwd=" & TPW
        '*** ตรวจสอบ หรือ แปลงค่าปี ***'
        YYY = ccmYear.Value.Year
        ' A year below 2500 is shifted by 543, so 2023 becomes 2566. A year of 2500 or more passes
        ' unchanged.
        If YYY < 2500 Then
            YYY = Val(YYY) + 543

        End If
        ' Formula slot 6 receives PYear, so the report shows the adjusted year.
        cry1.Formulas(6) = "PYear = '" & YYY & "'"
        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\Tax91.rpt "
        cry1.SQLQuery = sqlStr


        ' Setting Action to 1 runs the report with the settings above.
        cry1.Action = 1
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub rdiGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiGroup.CheckedChanged

    End Sub


    Private Sub cmbLimit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLimit1.Click

    End Sub


End Class
