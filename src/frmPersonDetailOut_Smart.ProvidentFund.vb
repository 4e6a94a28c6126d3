Option Compare Text

Partial Public Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form


    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Try
            If mccMaritalID.Value = "2" And cmbSpouseWS.Value = "-" Then
                cmbSpouseWS.Value = "Y"
                cmbTaxTypeSP.Value = "S"
            End If
            If mccMaritalID.Value <> "2" Then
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
        CType(GridEX2.DropDowns("ddPF"), Janus.Windows.GridEX.GridEXDropDown).SetDataBinding(dsPF, "PF")
    End Sub

    Private Sub GetDataPF()
        sqlStr = "SElect  * FROM         PRT_PFOvr  where personid = " & _
                daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load") & " "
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
        cExecute = New connExecute("")
        Dim rowsPF(dsOvrPF.Tables("OvrPF").Rows.Count - 1) As DataRow
        dsOvrPF.Tables("OvrPF").Rows.CopyTo(rowsPF, 0)
        Try
        For Each rDetail As DataRow In rowsPF

            If rDetail.RowState = DataRowState.Deleted Then
                cExecute.BeginTransaction()
                sql = "Delete from PRT_PFOvr where PFOverID = " & _
                                rDetail("PFOverID", DataRowVersion.Original) & " "
                cExecute.sqlStr = sql
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
                rDetail.AcceptChanges()

            ElseIf rDetail.RowState = DataRowState.Added Then

            ElseIf rDetail.RowState = DataRowState.Modified Then
                cExecute.BeginTransaction()
                sql = "Update  PRT_PFOvr set BranchPFID = '" & _
                                rDetail("BranchPFID", DataRowVersion.Current).ToString().Replace("'", "''") & "', EPay = " & _
                             rDetail("EPay", DataRowVersion.Current) & " ,CPay = " & _
                              rDetail("CPay", DataRowVersion.Current) & _
                                    "    Where PFOverID =  " & _
                                      rDetail("PFOverID", DataRowVersion.Current) & " "
                cExecute.sqlStr = sql
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
                rDetail.AcceptChanges()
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

    Private Sub btnTax_Click(sender As Object, e As EventArgs) Handles btnTax.Click

        Dim frm = New frmTax()
        frm.ShowDialog()
        GetcmbBranchTax()
    End Sub


    Private Sub btnTaxAdd_Click(sender As Object, e As EventArgs) Handles btnTaxAdd.Click

        Dim frm = New frmTaxadd
        frm.ShowDialog()
        GetBranchTaxadd()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        txtPF_ERate.Text = Format(GridEX2.GetTotal(GridEX2.RootTable.Columns(1), Janus.Windows.GridEX.AggregateFunction.Sum), "##,#00.00")
        txtPF_CRate.Text = Format(GridEX2.GetTotal(GridEX2.RootTable.Columns(2), Janus.Windows.GridEX.AggregateFunction.Sum), "##,#00.00")
        gbOvrPF.Visible = False
    End Sub


    Private Sub GridEX2_UpdatingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX2.UpdatingRecord

    End Sub

    Private Sub GridEX2_RecordAdded(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.RecordAdded
        Call UpdateDataPF()
    End Sub

    Private Sub GridEX2_RecordUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.RecordUpdated
        Call UpdateDataPF1()
        Call UpdateDataPF()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        App.setGridEx.DeleteRow(GridEX2)
        Call UpdateDataPF1()
        Call GetDataPF()
    End Sub

    Private Sub GridEX2_DeletingRecords(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX2.DeletingRecords

    End Sub

    Private Sub cmbBankName_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBankName.CloseUp
        Call Chkbank()
    End Sub
    Private Sub Chkbank()

        If cmbBankName.Text = "กรุงไทย จำกัด (มหาชน)" Then
            lblPrepaidNo.Visible = True
            txtPrepaidNo.Visible = True
        Else
            lblPrepaidNo.Visible = False
            txtPrepaidNo.Visible = False
        End If

    End Sub

    Private Sub cmbSpouseWS_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSpouseWS.CloseUp
        ' Spouse working status sets the spouse tax type: Y gives S, N gives C and "-" gives "-".
        If cmbSpouseWS.Value = "Y" Then
            cmbTaxTypeSP.Value = "S"
        ElseIf cmbSpouseWS.Value = "N" Then
            cmbTaxTypeSP.Value = "C"
        ElseIf cmbSpouseWS.Value = "-" Then
            cmbTaxTypeSP.Value = "-"
        End If
    End Sub

    Private Sub CallShow()
        ShowIntEng()
        ShowCheck()
        ShowOther()
        Chkbank()
    End Sub
End Class
