' Event handlers and helpers for the person detail form keep its controls consistent with each
' other and with the customer code in ChkCust. Most handlers enable, disable, show or fill
' controls when a dropdown closes, a box is ticked or a text changes. Several buttons open a
' lookup dialog modally and then reload the matching list so new entries appear at once. The
' provident fund override grid GridEX2 has its own load, write and reload cycle against PRT_PFOvr,
' and SavePFDate writes one PRT_PFHistory row in a transaction. Handlers share EditBank, the
' ModulClass values passed to dialogs and the cExecute connection.
Option Compare Text

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data
Imports Janus.Windows.GridEX
Imports System.Data.OleDb

Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts False and becomes True only after the password check in GroupBox4_DoubleClick.
    ''' cmbPayType_CloseUp reads it to decide whether the bank fields stay open.
    ''' </summary>
    Dim EditBank As Boolean

    ''' <summary>
    ''' Fills txtBranchSSF with the name of the branch chosen in cmbBranchSSF, looked up in the
    ''' cached BranchSSF table rather than in the database. A value with no matching row leaves the
    ''' box as it was. The Thai name column decides whether anything is written: if it is DBNull,
    ''' the box is left untouched even when English is selected.
    ''' </summary>
    Private Sub ShowBranchSSF()
        Dim tmpStr() As DataRow

        Dim chk As Boolean = IsDBNull(cmbBranchSSF.Value)
        If chk = True Then
            txtBranchSSF.Text = ""
            Exit Sub
        End If
        ' Comparing to Nothing is also True for an empty string, or for a numeric zero, so those
        ' values clear the box as well.
        chk = (cmbBranchSSF.Value = Nothing)
        If chk = True Then
            txtBranchSSF.Text = ""
            Exit Sub
        End If

        ' The ID is quoted as text in the filter, for example BranchSSFID = '5', so
        ' DataTable.Select has to convert it to the column's type.
        tmpStr = ds.Tables("BranchSSF").Select("BranchSSFID = '" & cmbBranchSSF.Value & "'")
        chk = tmpStr.Length = 0
        If chk = False Then
            chk = IsDBNull(tmpStr(0)("BranchSSFNameT"))
            If chk = False Then
                If tmpStr.Length > 0 Then
                    ' Lang "E" picks the English name and any other value shows the Thai name.
                    ' Appending "" turns a DBNull English name into an empty string before Trim.
                    If ModulClass.Lang = "E" Then
                        txtBranchSSF.Text = Trim(tmpStr(0)("BranchSSFNameE") & "")
                    Else
                        txtBranchSSF.Text = Trim(tmpStr(0)("BranchSSFNameT") & "")
                    End If

                Else
                    txtBranchSSF.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the display helpers in a fixed order. The customer code chooses between
    ''' ShowOtherObnedor and ShowOther.
    ''' </summary>
    Private Sub CallShow()

        ShowIntEng()

        ShowCheck()
        ShowBranchSSF()
        Dim chk As Boolean
        ' These string tests ignore case because of Option Compare Text at the top of the file.
        chk = (ChkCust = "obnedor")

        If chk = True Then
            ShowOtherObnedor()
        Else
            ShowOther()
        End If

        ' For these four customer codes the method ends here, so Chkbank does not touch the
        ' pre-paid card fields.
        chk = ((ChkCust = "selraria") Or (ChkCust = "velroren") Or (ChkCust = "syteren") Or (ChkCust = "zaltanix"))
        If chk = True Then Exit Sub

        Chkbank()

    End Sub

    ''' <summary>
    ''' The branch list is reloaded after the modal dialog closes, so branches added there appear in
    ''' cmbBranchSSF. The lookup buttons that follow use the same open-then-reload order.
    ''' </summary>
    Private Sub btnSSF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSSF.Click
        Dim f As New frmSSF
        f.ShowDialog()

        GetBranchSSF()
    End Sub

    Private Sub btnPF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPF.Click
        Dim f As New frmBranchPF
        f.ShowDialog()

        GetBranchPF()
    End Sub

    Private Sub FillterGroup()
        Dim fc As Janus.Windows.GridEX.GridEXFilterCondition
        fc = New Janus.Windows.GridEX.GridEXFilterCondition()
        fc.Column = GridEX1.RootTable.Columns(GroupBy)
    End Sub

    ''' <summary>
    ''' MenuItem5 to MenuItem8 store Cmb3ID to Cmb6ID in GroupBy, in that order, and then call
    ''' SetGroup.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        GroupBy = "Cmb3ID"
        SetGroup()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        GroupBy = "Cmb4ID"
        SetGroup()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        GroupBy = "Cmb5ID"
        SetGroup()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        GroupBy = "Cmb6ID"
        SetGroup()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim f As New frmEmpType
        f.ShowDialog()

        GetEmpTypeID()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim f As New frmBranchBank
        f.ShowDialog()

        GetBranchBank()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim f As New frmCostCenter
        f.ShowDialog()

        GetCostCenter()
    End Sub

    Private Sub frmPersonDetail_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Puts the company module name back into the main window caption when this form closes.
        FMain.Text = ModuleNameCompany
    End Sub

    Private Sub GridEX1_ExpandingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowActionCancelEventArgs) Handles GridEX1.ExpandingRow

    End Sub

    Private Sub cmbBranchSSF_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBranchSSF.CloseUp
        ' Takes the Thai name column straight from the dropdown's current row, whatever
        ' ModulClass.Lang is. Appending "" turns a null into an empty string.
        txtBranchSSF.Text = cmbBranchSSF.DropDownList.GetValue("BranchSSFNameT") & ""

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim f As New frmConfigTaxCom
        f.Chkfrom = ""
        ' The person ID reaches frmConfigTaxCom only through the shared ModulClass.TmpPersonID, so
        ' it has to be set before ShowDialog.
        ModulClass.TmpPersonID = txtPersonID.Text
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Maps the spouse choice to the spouse tax type: Y gives S, N gives C, and - gives -. The
    ''' comparison ignores case, so y also gives S. Any other value leaves cmbTaxTypeSP unchanged.
    ''' </summary>
    Private Sub cmbSpouseWS_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSpouseWS.CloseUp
        Dim chk As Boolean

        chk = (cmbSpouseWS.Value = "Y")
        If chk = True Then
            cmbTaxTypeSP.Value = "S"
        End If

        chk = (cmbSpouseWS.Value = "N")
        If chk = True Then
            cmbTaxTypeSP.Value = "C"
        End If

        chk = (cmbSpouseWS.Value = "-")
        If chk = True Then
            cmbTaxTypeSP.Value = "-"
        End If
    End Sub

    ''' <summary>
    ''' Keeps the spouse fields in step with marital status. Status 2 with no spouse choice yet (-)
    ''' defaults to Y and S, and any status other than 2 resets both to -. Status 2 with Y or N
    ''' already chosen changes nothing. Any exception is swallowed, leaving whatever was set before
    ''' it.
    ''' </summary>
    Private Sub mccMaritalID_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccMaritalID.CloseUp
        Try
            Dim chk As Boolean

            chk = (mccMaritalID.Value = "2") And (cmbSpouseWS.Value = "-")
            If chk = True Then
                cmbSpouseWS.Value = "Y"
                cmbTaxTypeSP.Value = "S"
            End If

            chk = (mccMaritalID.Value <> "2")
            If chk = True Then
                cmbSpouseWS.Value = "-"
                cmbTaxTypeSP.Value = "-"
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the marital status rule from mccMaritalID_CloseUp again on every click of the tab
    ''' control.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Try
            Dim chk As Boolean

            chk = (mccMaritalID.Value = "2") And (cmbSpouseWS.Value = "-")
            If chk = True Then
                cmbSpouseWS.Value = "Y"
                cmbTaxTypeSP.Value = "S"
            End If

            chk = (mccMaritalID.Value <> "2")
            If chk = True Then
                cmbSpouseWS.Value = "-"
                cmbTaxTypeSP.Value = "-"
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the provident fund override panel. The person's override rows are loaded into GridEX2
    ''' first, then the PRM_BranchPF list is loaded into dsPF and bound to the grid's ddPF dropdown.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.gbOvrPF.Visible = True
        GetDataPF()

        ModulClass.sqlStr = "Select BranchPFID, BranchPFNameT  from PRM_BranchPF "
        Try
            ' Clearing first stops a second open from adding duplicate rows. If the PF table does
            ' not exist yet, the exception is ignored and the fill creates it.
            dsPF.Tables("PF").Clear()
        Catch ex As Exception

        End Try

        daPF.GetDataset(dsPF, sqlStr, "PF")

        ' The dropdown is bound again on each open, to the freshly filled PF table.
        DirectCast(Me.GridEX2.DropDowns("ddPF"), Janus.Windows.GridEX.GridEXDropDown).SetDataBinding(dsPF, "PF")

    End Sub

    ''' <summary>
    ''' Reloads the current person's rows from PRT_PFOvr into dsOvrPF and binds GridEX2 to them. The
    ''' person ID from the Load table of dsLoad is joined into the SQL without quotes, so for ID 42
    ''' the query ends in personid = 42.
    ''' </summary>
    Private Sub GetDataPF()

        ModulClass.sqlStr = "SElect  * FROM         PRT_PFOvr  where personid = " & _
                             daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load") & " "

        Try
            ' Clearing before the fill replaces the rows instead of adding to them. A missing
            ' table on the first load is ignored.
            dsOvrPF.Tables("OvrPF").Clear()
        Catch ex As Exception

        End Try

        daOvrPF.GetDataset(dsOvrPF, sqlStr, "OvrPF")

        Me.GridEX2.DataSource = dsOvrPF.Tables("OvrPF")

    End Sub

    ''' <summary>
    ''' Pushes pending grid edits into dsOvrPF and lets daOvrPF write all remaining changes back.
    ''' GetDataPF then runs whether or not the write succeeded, so the grid is refilled from the
    ''' database. A failed write only shows the save-failed message.
    ''' </summary>
    Private Sub UpdateDataPF()
        Try
            Me.GridEX2.UpdateData()
            daOvrPF.Update(dsOvrPF, "OvrPF")
        Catch ex As Exception
            msgBoxNew.msgSaveUnComplete()
        End Try
        Call GetDataPF()

    End Sub

    ''' <summary>
    ''' Writes deleted and modified override rows to PRT_PFOvr one at a time, each in its own
    ''' transaction. Each row is accepted after its commit, so a later adapter update does not send
    ''' it again. Added rows are skipped here and left for the adapter update in UpdateDataPF.
    ''' </summary>
    Private Sub UpdateDataPF1()
        Dim tmpRow As DataRow
        Me.GridEX2.UpdateData()
        cExecute = New connExecute("")

        Try
        ' Select with CurrentRows Or Deleted also returns unchanged rows, but only Deleted and
        ' Modified ones lead to a statement. Each row commits separately, so rows before a failing
        ' one stay written, and after Rollback the exception goes back to the caller.
        For Each tmpRow In dsOvrPF.Tables("OvrPF").Select("", "", DataViewRowState.CurrentRows Or DataViewRowState.Deleted)
            If tmpRow.RowState = DataRowState.Deleted Then

                cExecute.BeginTransaction()
                sql = "Delete from PRT_PFOvr where PFOverID = ? "
                cExecute.sqlStr = sql

                cExecute.cmdConnection()
                ' A deleted row has no current version, so its key is read from the original
                ' version.
                cExecute.sqlParameter_Value("@P1", "NM", tmpRow("PFOverID", DataRowVersion.Original))

                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")

                cExecute.Commit()
                ' AcceptChanges removes a deleted row from the table; on a modified row it marks
                ' the row unchanged.
                tmpRow.AcceptChanges()

            ElseIf tmpRow.RowState = DataRowState.Added Then
            ElseIf tmpRow.RowState = DataRowState.Modified Then

                cExecute.BeginTransaction()
                ' The four values are added in the order of the ? placeholders: branch, EPay,
                ' CPay, then the key.
                sql = "Update  PRT_PFOvr set BranchPFID = ?, EPay = ? ,CPay = ?    Where PFOverID = ? "
                cExecute.sqlStr = sql

                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@P1", "NV", tmpRow("BranchPFID", DataRowVersion.Current))
                cExecute.sqlParameter_Value("@P2", "DO", tmpRow("EPay", DataRowVersion.Current))
                cExecute.sqlParameter_Value("@P3", "DO", tmpRow("CPay", DataRowVersion.Current))
                cExecute.sqlParameter_Value("@P4", "NM", tmpRow("PFOverID", DataRowVersion.Current))

                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")

                cExecute.Commit()
                tmpRow.AcceptChanges()
            End If
        Next
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try


    End Sub

    Private Sub GridEX2_AddingRecord(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX2.AddingRecord
        ' Writes the current person's ID into column index 3 of the new row before it is added, so
        ' the override row belongs to this person.
        Me.GridEX2.SetValue(3, daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Copies the GridEX2 column totals into the share rate boxes and the new PF rate boxes,
        ' then hides the panel. Column 1 goes to the E boxes and column 2 to the C boxes. The
        ' format always shows two decimals and at least two integer digits, so 7.5 shows as 07.50
        ' and 12345.6 as 12,345.60.
        txtShare_ERate.Text = Format(GridEX2.GetTotal(GridEX2.RootTable.Columns(1), AggregateFunction.Sum), "##,#00.00")
        txtShare_CRate.Text = Format(GridEX2.GetTotal(GridEX2.RootTable.Columns(2), AggregateFunction.Sum), "##,#00.00")

        txtPF_ERateNew.Text = Format(GridEX2.GetTotal(GridEX2.RootTable.Columns(1), AggregateFunction.Sum), "##,#00.00")
        txtPF_CRateNew.Text = Format(GridEX2.GetTotal(GridEX2.RootTable.Columns(2), AggregateFunction.Sum), "##,#00.00")
        gbOvrPF.Visible = False

    End Sub

    Private Sub GridEX2_UpdatingRecord(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX2.UpdatingRecord

    End Sub

    Private Sub GridEX2_RecordAdded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridEX2.RecordAdded
        ' A new row has the Added state, which UpdateDataPF1 skips, so only the adapter update is
        ' needed here.
        UpdateDataPF()

    End Sub

    Private Sub GridEX2_RecordUpdated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridEX2.RecordUpdated
        ' Order matters. UpdateDataPF1 first writes and accepts the modified rows, so the adapter
        ' update that follows finds them unchanged and sends only the changes still pending.
        UpdateDataPF1()
        UpdateDataPF()

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' The row is removed from the grid first, so it is marked Deleted before the push runs. The reload
        ' then drops it, or the adapter's next update would send its delete again and fail.
        setGridEx.DeleteRow(Me.GridEX2)
        UpdateDataPF1()
        GetDataPF()
    End Sub

    Private Sub GridEX2_DeletingRecords(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX2.DeletingRecords

    End Sub

    Private Sub GroupBox8_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox8.Enter

    End Sub


    Private Sub ButtonBarContainerControl1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ButtonBarContainerControl1.Paint

    End Sub


    Private Sub rbPF_ECalEach_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPF_ECalEach.CheckedChanged
        ' For valvinia the per-period rate box and TextBox1 are always in opposite enabled states.
        ' Other customers toggle only the rate box.
        If ChkCust = "valvinia" Then
            If rbPF_ECalEach.Checked = True Then
                txtPF_ERateNew.Enabled = True
                TextBox1.Enabled = False
            Else
                txtPF_ERateNew.Enabled = False
                TextBox1.Enabled = True
            End If
        Else
            If rbPF_ECalEach.Checked = True Then
                txtPF_ERateNew.Enabled = True
            Else
                txtPF_ERateNew.Enabled = False

            End If
        End If
    End Sub

    Private Sub rbPF_ECalYr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPF_ECalYr.CheckedChanged
        ' For valvinia both boxes end up disabled whether or not yearly is checked. Other customers
        ' get no change here.
        If ChkCust = "valvinia" Then
            If rbPF_ECalYr.Checked = True Then
                txtPF_ERateNew.Enabled = False
                TextBox1.Enabled = False
            Else
                txtPF_ERateNew.Enabled = False
                TextBox1.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Company-side counterpart of rbPF_ECalYr_CheckedChanged. For valvinia both txtPF_CRateNew and
    ''' TextBox2 are disabled in either state; other customers get no change.
    ''' </summary>
    Private Sub rbPF_CCalYr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPF_CCalYr.CheckedChanged
        If ChkCust = "valvinia" Then

            If rbPF_CCalYr.Checked = True Then
                txtPF_CRateNew.Enabled = False
                TextBox2.Enabled = False
            Else
                txtPF_CRateNew.Enabled = False
                TextBox2.Enabled = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Company-side counterpart of rbPF_ECalEach_CheckedChanged. For valvinia, txtPF_CRateNew and
    ''' TextBox2 always take opposite enabled states; other customers toggle only the rate box.
    ''' </summary>
    Private Sub rbPF_CCalEach_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPF_CCalEach.CheckedChanged
        If ChkCust = "valvinia" Then

            If rbPF_CCalEach.Checked = True Then
                txtPF_CRateNew.Enabled = True
                TextBox2.Enabled = False
            Else
                txtPF_CRateNew.Enabled = False
                TextBox2.Enabled = True

            End If
        Else
            If rbPF_CCalEach.Checked = True Then
                txtPF_CRateNew.Enabled = True

            Else
                txtPF_CRateNew.Enabled = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tax type unlocks only its own box: V enables txtTaxFix, P enables txtTaxPer, and any
    ''' other value disables both.
    ''' </summary>
    Private Sub cmbTaxType_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTaxType.CloseUp
        Dim chk As Boolean

        chk = (cmbTaxType.Value = "V")
        If chk = True Then
            txtTaxFix.Enabled = True
        Else
            txtTaxFix.Enabled = False
        End If

        chk = (cmbTaxType.Value = "P")
        If chk = True Then
            txtTaxPer.Enabled = True
        Else
            txtTaxPer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Ticking enables chkTax3, the tax type and the tax group boxes. Unticking disables all of
    ''' these except chkTax3, which keeps its current enabled state.
    ''' </summary>
    Private Sub chkTax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTax.CheckedChanged
        If chkTax.Checked = True Then
            chkTax3.Enabled = True
            cmbTaxType.Enabled = True
            GroupBox14.Enabled = True
            GroupBox15.Enabled = True
            GroupBox23.Enabled = True
            GroupBox17.Enabled = True
            GroupBox8.Enabled = True
            GroupBox16.Enabled = True
        Else
            cmbTaxType.Enabled = False
            GroupBox14.Enabled = False
            GroupBox15.Enabled = False
            GroupBox23.Enabled = False
            GroupBox17.Enabled = False
            GroupBox8.Enabled = False
            GroupBox16.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Ticking enables the branch controls and also ticks chk20. Unticking disables the controls
    ''' but leaves chk20 as it is.
    ''' </summary>
    Private Sub chkSSF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSSF.CheckedChanged
        If chkSSF.Checked = True Then

            cmbBranchSSF.Enabled = True
            btnSSF.Enabled = True
            txtBranchSSF.Enabled = True
            chk20.Checked = True
        Else
            cmbBranchSSF.Enabled = False
            btnSSF.Enabled = False
            txtBranchSSF.Enabled = False


        End If
    End Sub

    ''' <summary>
    ''' A double-click on the payment details (bank, branch, account number) asks for the user's
    ''' password, as the bank screens do before bank data (ChkForm "addbank"); given, EditBank is
    ''' set, which the customers that lock these fields (henglising, lanbedor) read, and the fields
    ''' open. The box takes the click only while the user's rights and edit mode enable it.
    ''' </summary>
    Private Sub GroupBox4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox4.DoubleClick
        ' ChkForm is set before the dialog opens and ChkPass is read after it closes. A False
        ' result leaves EditBank and every field unchanged.
        ChkForm = "addbank"
        Dim pwsForm As New frmInputPWS
        pwsForm.ShowDialog()
        If ChkPass = False Then Exit Sub
        EditBank = True
        cmbBankName.Enabled = True
        txtAccountNO.Enabled = True
        cmbBranchBank.Enabled = True
        Button4.Enabled = True
    End Sub

    Private Sub cmbPayType_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPayType.CloseUp
        SelectcmbPayType()
        '-- ใส่เพิ่มเติม 1/2/2554
        If ChkCust = "lanbedor" Then
            ' This must follow SelectcmbPayType, because for lanbedor EditBank overrides the enable
            ' state that the pay type just set.
            If EditBank = False Then
                cmbBankName.Enabled = False
                txtAccountNO.Enabled = False
                cmbBranchBank.Enabled = False
                Button4.Enabled = False
            Else
                cmbBankName.Enabled = True
                txtAccountNO.Enabled = True
                cmbBranchBank.Enabled = True
                Button4.Enabled = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Pay type B opens the bank fields. Any other non-null type closes them and also disables
    ''' txtTaxFix. A DBNull pay type leaves every control as it is.
    ''' </summary>
    Private Sub SelectcmbPayType()
        Dim chk As Boolean
        chk = IsDBNull(cmbPayType.Value)
        If chk = True Then
            Exit Sub
        End If
        ' With Option Compare Text, a lowercase b also counts as B.
        chk = cmbPayType.Value = "B"
        If chk = True Then
            txtAccountNO.Enabled = True
            cmbBankName.Enabled = True
            cmbBranchBank.Enabled = True
            Button4.Enabled = True
        Else
            txtAccountNO.Enabled = False
            txtTaxFix.Enabled = False
            cmbBankName.Enabled = False
            cmbBranchBank.Enabled = False
            Button4.Enabled = False
        End If

    End Sub

    Private Sub chkPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPF.CheckedChanged
        SelectchkPF()

    End Sub

    ''' <summary>
    ''' Enables or disables the provident fund branch, its button, the three date pickers and both
    ''' rate groups together, following chkPF.
    ''' </summary>
    Private Sub SelectchkPF()
        If chkPF.Checked = True Then
            cmbBranchProvident.Enabled = True
            btnPF.Enabled = True
            dtpStart.Enabled = True
            dptExit.Enabled = True
            CalendarCombo1.Enabled = True
            GroupBox13.Enabled = True
            GroupBox12.Enabled = True
        Else
            cmbBranchProvident.Enabled = False
            btnPF.Enabled = False
            dtpStart.Enabled = False
            dptExit.Enabled = False
            CalendarCombo1.Enabled = False
            GroupBox13.Enabled = False
            GroupBox12.Enabled = False
        End If
    End Sub

    Private Sub btnTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTax.Click
        Dim f As New frmTax
        f.ShowDialog()

        GetcmbBranchTax()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim f As New frmCompanyFunds
        ' frmCompanyFunds gets the person ID through its Personid property before it opens. No
        ' list is reloaded after it closes.
        f.Personid = daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load")
        f.ShowDialog()
    End Sub

    Private Sub btnTaxAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxAdd.Click
        Dim f As New frmTaxadd
        f.ShowDialog()

        GetBranchTaxadd()
    End Sub

    Private Sub Btnpfdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnpfdate.Click
        ' frmPFDate reads the person through the shared ModulClass.PersonID and PersonCode, so
        ' both are set before ShowDialog. The ID is trimmed and the code is passed as typed.
        ModulClass.PersonID = Trim(txtPersonID.Text)


        ModulClass.PersonCode = txtPersonCode.Text
        Dim f As New frmPFDate
        f.ShowDialog()


    End Sub

    ''' <summary>
    ''' Inserts one PRT_PFHistory row for the person, but only when chkDate is True after chkPFDate
    ''' runs. Any failure rolls back the transaction without a message.
    ''' </summary>
    Private Sub SavePFDate()
        Dim chk As Boolean
        chkPFDate(chkDate)
        chk = chkDate = True
        If chk = True Then

            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                ' veltenor stores eleven columns and other customers store five. Parameters @p6 to
                ' @p11 are added only in the veltenor branch further down, so each placeholder
                ' count matches its parameter list.
                chk = (ChkCust = "veltenor")
                If chk = True Then
                    cmdsqlStr = " insert into PRT_PFHistory (PersonID,BranchPFID,StartDatePF,EndDatePF,CountDatePF,EmpTypeCal,PFPay,PFComCal,PFCPay,usersave,datesave) values (?,?,?,?,?,?,?,?,?,?,?) "
                Else
                    cmdsqlStr = " insert into PRT_PFHistory (PersonID,BranchPFID,StartDatePF,EndDatePF,CountDatePF) values (?,?,?,?,?) "
                End If
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                cExecute.sqlParameter_Value("@P1", "NM", txtPersonID.Text)
                cExecute.sqlParameter_Value("@P2", "NV", cmbBranchProvident.Value)
                ' A picker whose BindableValue is DBNull is stored as NULL. Otherwise only the
                ' date part is sent, as day, short month name and four-digit year text.
                If IsDBNull(dtpStart.BindableValue) = True Then
                    cExecute.sqlParameter_Value("@p3", "D", DBNull.Value)
                Else
                    cExecute.sqlParameter_Value("@p3", "D", Format(dtpStart.Value.Date, "dd/MMM/yyyy"))
                End If
                If IsDBNull(dptExit.BindableValue) = True Then
                    cExecute.sqlParameter_Value("@p4", "D", DBNull.Value)
                Else
                    cExecute.sqlParameter_Value("@p4", "D", Format(dptExit.Value.Date, "dd/MMM/yyyy"))
                End If
                If IsDBNull(CalendarCombo1.BindableValue) = True Then
                    cExecute.sqlParameter_Value("@p5", "D", DBNull.Value)
                Else
                    cExecute.sqlParameter_Value("@p5", "D", Format(CalendarCombo1.Value.Date, "dd/MMM/yyyy"))
                End If
                chk = ChkCust = "veltenor"
                If chk = True Then
                    ' CkType follows rbPF_ECalYr and CkGroup follows rbPF_CCalYr: checked gives Y,
                    ' unchecked gives E.
                    chk = rbPF_ECalYr.Checked = True
                    If chk = True Then
                        CkType = "Y"
                    Else
                        CkType = "E"
                    End If
                    chk = rbPF_CCalYr.Checked = True
                    If chk = True Then
                        CkGroup = "Y"
                    Else
                        CkGroup = "E"
                    End If
                    cExecute.sqlParameter_Value("@p6", "C", CkType)
                    ' Val returns 0 for an empty rate box, so a blank rate is stored as 0 instead
                    ' of raising an error.
                    cExecute.sqlParameter_Value("@p7", "DO", Val(txtPF_ERateNew.Text))
                    cExecute.sqlParameter_Value("@p8", "C", CkGroup)
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txtPF_CRateNew.Text))
                    cExecute.sqlParameter_Value("@p10", "NV", UserName)
                    ' usersave gets UserName and datesave gets the current local time from Now.
                    cExecute.sqlParameter_Value("@p11", "D", Now)
                End If
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()

            Catch ex As Exception
                cExecute.Rollback()
            End Try
        End If
    End Sub

    Private Sub cmbBankName_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBankName.CloseUp
        ' Choosing a bank runs Chkbank again, which shows or hides the pre-paid card fields.
        Chkbank()
    End Sub

    ''' <summary>
    ''' Shows the pre-paid card number (Label65, txtPrepaidNo) only for Krungthai. The customers
    ''' that use Label65 for another field keep their own setting.
    ''' </summary>
    Private Sub Chkbank()
        If ChkCust = "bfcoffee" Or ChkCust = "kobe" Or ChkCust = "nippon" Or ChkCust = "iclean" Then Exit Sub
        If cmbBankName.Text = "กรุงไทย จำกัด (มหาชน)" Then
            Label65.Visible = True
            txtPrepaidNo.Visible = True
        Else
            Label65.Visible = False
            txtPrepaidNo.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' RadioButton3 (amount) or RadioButton4 (rate): only the chosen pair of share boxes takes
    ''' input. Unticking one ticks the other, so this one handler serves both.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        txtShare_ERate.Enabled = RadioButton4.Checked
        txtShare_CRate.Enabled = RadioButton4.Checked
        txtShare_EBaht.Enabled = Not RadioButton4.Checked
        txtShare_CBaht.Enabled = Not RadioButton4.Checked
    End Sub

    ''' <summary>
    ''' The "!!" button beside each child ID box checks that box: the ID must have 13 digits.
    ''' </summary>
    Private Sub btnChild_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChild1.Click, btnChild2.Click, btnChild3.Click, btnChildN1.Click, btnChildN2.Click, btnChildN3.Click
        ' buttons and boxes line up by index, so the sender's position in buttons picks its box.
        ' For example, btnChildN2 is index 4 and checks txtIdenNStu2. A new button needs its box
        ' at the same index.
        Dim buttons() As Button = {btnChild1, btnChild2, btnChild3, btnChildN1, btnChildN2, btnChildN3}
        Dim boxes() As TextBox = {txtIdenStu1, txtIdenStu2, txtIdenStu3, txtIdenNStu1, txtIdenNStu2, txtIdenNStu3}
        Dim box As TextBox = boxes(Array.IndexOf(buttons, sender))
        ' A box passes only with exactly 13 characters that IsNumeric accepts. Either failure
        ' shows the same message and puts the focus back in that box.
        If box.TextLength <> 13 Or Not IsNumeric(box.Text) Then
            MessageBox.Show("เลขที่บัตรประชาชนบุตรไม่ครบ 13 หลัก")
            box.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Both count boxes run the same routine on every key release, so a change in either count
    ''' reapplies both groups.
    ''' </summary>
    Private Sub txtChidstu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtChidstu.KeyUp
        LoadIdenchild()
    End Sub

    Private Sub txtChildNstu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtChildNstu.KeyUp
        LoadIdenchild()
    End Sub
    ''' <summary>
    ''' Each count box controls three ID boxes and their check buttons. A count of 1, 2 or 3 enables
    ''' that many and clears and disables the ones above it. Any other text, including empty or 4,
    ''' clears and disables all three. Boxes that stay enabled keep their text, so going from 3 to 1
    ''' clears boxes 2 and 3 but keeps box 1.
    ''' </summary>
    Sub LoadIdenchild()
        Select Case txtChidstu.Text
            Case "1"
                txtIdenStu1.Enabled = True
                btnChild1.Enabled = True
                txtIdenStu2.Text = ""
                txtIdenStu2.Enabled = False
                btnChild2.Enabled = False
                txtIdenStu3.Text = ""
                txtIdenStu3.Enabled = False
                btnChild3.Enabled = False

            Case "2"
                txtIdenStu1.Enabled = True
                txtIdenStu2.Enabled = True
                btnChild1.Enabled = True
                btnChild2.Enabled = True
                txtIdenStu3.Text = ""
                txtIdenStu3.Enabled = False
                btnChild3.Enabled = False

            Case "3"
                txtIdenStu1.Enabled = True
                btnChild1.Enabled = True
                btnChild2.Enabled = True
                btnChild3.Enabled = True
                txtIdenStu2.Enabled = True
                txtIdenStu3.Enabled = True

            Case Else
                txtIdenStu1.Text = ""
                txtIdenStu1.Enabled = False
                btnChild1.Enabled = False
                txtIdenStu2.Text = ""
                txtIdenStu2.Enabled = False
                btnChild2.Enabled = False
                txtIdenStu3.Text = ""
                txtIdenStu3.Enabled = False
                btnChild3.Enabled = False
        End Select
        Select Case txtChildNstu.Text
            Case "1"
                txtIdenNStu1.Enabled = True
                btnChildN1.Enabled = True
                txtIdenNStu2.Text = ""
                txtIdenNStu2.Enabled = False
                btnChildN2.Enabled = False
                txtIdenNStu3.Text = ""
                txtIdenNStu3.Enabled = False
                btnChildN3.Enabled = False

            Case "2"
                txtIdenNStu1.Enabled = True
                txtIdenNStu2.Enabled = True
                btnChildN1.Enabled = True
                btnChildN2.Enabled = True
                txtIdenNStu3.Text = ""
                txtIdenNStu3.Enabled = False
                btnChildN3.Enabled = False

            Case "3"
                txtIdenNStu1.Enabled = True
                txtIdenNStu2.Enabled = True
                txtIdenNStu3.Enabled = True
                btnChildN1.Enabled = True
                btnChildN2.Enabled = True
                btnChildN3.Enabled = True

            Case Else
                txtIdenNStu1.Text = ""
                txtIdenNStu1.Enabled = False
                btnChildN1.Enabled = False
                txtIdenNStu2.Text = ""
                txtIdenNStu2.Enabled = False
                btnChildN2.Enabled = False
                txtIdenNStu3.Text = ""
                txtIdenNStu3.Enabled = False
                btnChildN3.Enabled = False
        End Select
    End Sub

    ' chkPFDate's code is not in this source.
    Private Sub chkPFDate(ByVal chkDate As Object)
    End Sub
End Class
