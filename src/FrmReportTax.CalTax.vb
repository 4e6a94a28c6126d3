' Computes income tax progressively from a bracket table held in dsConfigIncomeTax, using only row
' 0 of its ConfigIncomeTax table. That row supplies upper limits TaxT1 to TaxT9, percentage rates
' Tax1 to Tax10 and fixed amounts TaxStep1 to TaxStep9. CalTax finds the first limit the income
' does not exceed. It taxes only the part above the previous limit at that bracket's rate, then
' adds the TaxStep amounts of every lower bracket. The table must already hold at least one row
' when CalTax runs. Option Compare Text only changes how strings compare; every comparison below
' is numeric.
Option Compare Text
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Partial Public Class FrmReportTax
    Inherits Form

    ''' <summary>
    ''' Shared bracket configuration for the form; CalTax reads its ConfigIncomeTax table by name,
    ''' so that table name and its column names must match exactly.
    ''' </summary>
    Dim dsConfigIncomeTax As New DataSet
    ''' <summary>
    ''' Returns the tax owed on TmpIncTax, which is taken ByVal, so the reductions below never
    ''' change the caller's value.
    ''' </summary>
    Public Function CalTax(ByVal TmpIncTax As Double) As Double
        Dim iCheck As Integer

        ' Brackets are tested from lowest to highest and the first match wins, so TaxT1 to TaxT9
        ' must ascend or the higher brackets can never be reached; an income equal to a limit
        ' stays in the lower bracket because the test uses <=.
        If TmpIncTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT1") Then
            Return (TmpIncTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax1")) / 100
        ElseIf TmpIncTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT2") Then
            ' Subtracting the previous limit leaves only the slice of income inside this bracket,
            ' which is the only part charged at this bracket's rate.
            TmpIncTax -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT1")
            ' TaxStep1 stands for the tax on the whole first bracket; each branch adds one more
            ' step, so TaxStepN is expected to equal the full tax of bracket N.
            Return ((TmpIncTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax2")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1")
        ElseIf TmpIncTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT3") Then
            TmpIncTax -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT2")
            ' Worked example with illustrative values TaxT2=300000, Tax3=10, TaxStep1=0 and
            ' TaxStep2=7500: an income of 400000 leaves a slice of 100000, taxed at 10000, for a
            ' total of 0 + 7500 + 10000 = 17500.
            Return ((TmpIncTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax3")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2")
        ElseIf TmpIncTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT4") Then
            TmpIncTax -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT3")
            Return ((TmpIncTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax4")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3")
        ElseIf TmpIncTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT5") Then
            TmpIncTax -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT4")
            Return ((TmpIncTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax5")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4")
        ElseIf TmpIncTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT6") Then
            TmpIncTax -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT5")
            Return ((TmpIncTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax6")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5")
        ElseIf TmpIncTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT7") Then
            TmpIncTax -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT6")
            Return ((TmpIncTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax7")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6")
        ElseIf TmpIncTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT8") Then
            TmpIncTax -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT7")
            Return ((TmpIncTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax8")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep7")
        ElseIf TmpIncTax <= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT9") Then
            TmpIncTax -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT8")
            Return ((TmpIncTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax9")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep7") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep8")
        Else
            ' The final branch has no upper limit, so any income above TaxT9 is taxed at Tax10 on
            ' everything beyond TaxT9.
            TmpIncTax -= dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxT9")
            ' Tax10 has no TaxStep10 partner because no bracket sits above it to need its
            ' accumulated total.
            Return ((TmpIncTax * dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("Tax10")) / 100) + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep1") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep2") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep3") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep4") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep5") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep6") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep7") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep8") + dsConfigIncomeTax.Tables("ConfigIncomeTax").Rows(0).Item("TaxStep9")
        End If
    End Function
End Class
