Option Compare Text

Imports Janus.Windows.GridEX

Partial Public Class frmPersonDetailOut
    Inherits System.Windows.Forms.Form

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Try

            If mccMaritalID.Value = "2" And cmbSpouseWS.Value = "-" Then
                cmbSpouseWS.Value = "Y"
                cmbTaxTypeSP.Value = "S"
            End If
            If Not mccMaritalID.Value = "2" Then
                cmbSpouseWS.Value = "-"
                cmbTaxTypeSP.Value = "-"
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        gbOvrPF.Visible = True
        GetDataPF()
        sqlStr = "Select BranchPFID, BranchPFNameT  from PRM_BranchPF "
        Try
            dsPF.Tables("PF").Clear()
        Catch ex As Exception
        End Try
        daPF.GetDataset(dsPF, sqlStr, "PF")
        CType(GridEX2.DropDowns("ddPF"), GridEXDropDown).SetDataBinding(Me.dsPF, "PF")
    End Sub

    Private Sub GetDataPF()
        sqlStr = "SElect  * FROM         PRT_PFOvr  where personid = " & daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load") & " "
        Try
            dsOvrPF.Tables("OvrPF").Clear()
        Catch ex As Exception
        End Try
        daOvrPF.GetDataset(dsOvrPF, sqlStr, "OvrPF")
        GridEX2.DataSource = dsOvrPF.Tables("OvrPF")
    End Sub

    Private Sub UpdateDataPF()
        Try
            GridEX2.UpdateData()
            daOvrPF.Update(dsOvrPF, "OvrPF")
        Catch ex As Exception
            App.msgBoxNew.msgSaveUnComplete()
        End Try
        GetDataPF()
    End Sub
    Private Sub UpdateDataPF1()
        GridEX2.UpdateData()
        Dim objRow As DataRow

        cExecute = New connExecute("")
        Try
        For Each objRow In dsOvrPF.Tables("OvrPF").Select("", "", DataViewRowState.CurrentRows Or DataViewRowState.Deleted)
            If objRow.RowState = DataRowState.Deleted Then
                cExecute.BeginTransaction()
                sql = "Delete from PRT_PFOvr where PFOverID = " & objRow("PFOverID", DataRowVersion.Original) & " "
                cExecute.sqlStr = sql
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
                objRow.AcceptChanges()

            ElseIf objRow.RowState = DataRowState.Added Then

            ElseIf objRow.RowState = DataRowState.Modified Then
                cExecute.BeginTransaction()
                sql = "Update  PRT_PFOvr set BranchPFID = '" & Convert.ToString(objRow("BranchPFID", DataRowVersion.Current)).Replace("'", "''") & "', EPay = " & objRow("EPay", DataRowVersion.Current) & " ,CPay = " & objRow("CPay", DataRowVersion.Current) & "    Where PFOverID =  " & objRow("PFOverID", DataRowVersion.Current) & " "
                cExecute.sqlStr = sql
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
                objRow.AcceptChanges()
            End If
        Next
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try
    End Sub

    Private Sub GridEX2_AddingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX2.AddingRecord
        GridEX2.SetValue(3, daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))

    End Sub

    Private Sub btnTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTax.Click
        Dim v As New frmTax
        v.ShowDialog()
        GetcmbBranchTax()
    End Sub
    Private Sub btnTaxAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxAdd.Click
        Dim v As New frmTaxadd
        v.ShowDialog()
        GetBranchTaxadd()
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        txtPF_ERate.Text = Format(GridEX2.GetTotal(GridEX2.RootTable.Columns(1), AggregateFunction.Sum), "##,#00.00")
        txtPF_CRate.Text = Format(GridEX2.GetTotal(GridEX2.RootTable.Columns(2), AggregateFunction.Sum), "##,#00.00")

        gbOvrPF.Visible = False

    End Sub

    Private Sub GridEX2_UpdatingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX2.UpdatingRecord

    End Sub

    Private Sub GridEX2_RecordAdded(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.RecordAdded
        UpdateDataPF()
    End Sub

    Private Sub GridEX2_RecordUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.RecordUpdated
        UpdateDataPF1()
        UpdateDataPF()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        App.setGridEx.DeleteRow(GridEX2)
        UpdateDataPF1()
        GetDataPF()
    End Sub

    Private Sub GridEX2_DeletingRecords(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX2.DeletingRecords

    End Sub

    Private Sub cmbBankName_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBankName.CloseUp

        Chkbank()

    End Sub
    Private Sub Chkbank()

        If cmbBankName.Text = "กรุงไทย จำกัด (มหาชน)" Then
            Label65.Visible = True
            txtPrepaidNo.Visible = True
        Else
            Label65.Visible = False
            txtPrepaidNo.Visible = False
        End If

    End Sub

    Private Sub CallShow()
        ShowIntEng()
        ShowCheck()
        ShowOther()
        Chkbank()
    End Sub
End Class
