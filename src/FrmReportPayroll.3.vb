Option Compare Text
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System
Imports Janus.Windows
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    Private Sub Period()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        ' The combos are not cleared first, so each call adds another copy of every period.
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ccmPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
            cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
            ' ckcombo must be set before this runs, or ComboBox2 stays empty.
            If ckcombo = True Then ComboBox2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next

        ' Option Compare Text makes these site-name comparisons case-insensitive.
        If ChkCust = "welvelia" Or ChkCust = "meldetec" Or ChkCust = "elvonix" Or ChkCust = "Symemex" Or ChkCust = "apec" Or ChkCust = "rex" Or ChkCust = "garlarex" Then
            ' The grid binds a separate dataset, so its Period table is independent of the one
            ' that fills the combos.
            ComboPayroll.GetPeriod(dsPP, daPP)
            GridEX3.DataSource = dsPP.Tables("Period")
        End If

        If ChkCust = "fenbenix" And (rpt_Name = "รายงานการจ่ายเงินเดือนสร้างเองเรียกรวมงวด" Or rpt_Name = "รายงานนำส่งธนาคาร ") Then
            ComboPayroll.GetPeriod(dsPP, daPP)
            GridEX3.DataSource = dsPP.Tables("Period")

        End If
    End Sub

    Private Sub LoadLoanType()
        sqlStr = "Select * from WFM_Loan Order by Loan_Code"
        Try
            ' On first load the table does not exist yet, so Clear fails and the error is ignored.
            ' On reload it empties the old rows before refilling.
            ds.Tables("LoanType").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "LoanType")
        mccLoanType.SetDataBinding(ds, "LoanType")
    End Sub
    Sub Evm_Year()
        Try
            ds.Tables("Evm_Year").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select * from Evm_Year"
        da.GetDataset(ds, sqlStr, "Evm_Year")
        mccYear.SetDataBinding(ds, "Evm_Year")
    End Sub
    Sub Evm_Month()
        Try
            ds.Tables("Evm_Month").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select * from Evm_Month"
        da.GetDataset(ds, sqlStr, "Evm_Month")
        mccMountEvp.SetDataBinding(ds, "Evm_Month")
    End Sub
    Sub Evm_SetEvolution()
        Try
            ds.Tables("Evm_setevolution").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select set_id,set_name,DateF,DateE from Evm_setevolution"
        da.GetDataset(ds, sqlStr, "Evm_setevolution")
        mccEvolution.SetDataBinding(ds, "Evm_setevolution")
    End Sub
    Sub Getmev_no()
        Try
            ds.Tables("Getmev_no").Clear()
        Catch ex As Exception

        End Try
        ' Distinct lists each evaluation number once, however many rows share it.
        sql = " select distinct mev_no from EVP_MainEvolution "
        da.GetDataset(ds, sql, "Getmev_no")
        mccMev_No.SetDataBinding(ds, "Getmev_no")
    End Sub


    Private Sub FrmReportPayroll_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Put back the main window's title when this report closes.
        FMain.Text = ModuleNameCompany
    End Sub
End Class
