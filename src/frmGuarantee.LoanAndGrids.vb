' Manages loan guarantee deductions for a person. It fills the GridEX2 lookup dropdowns, keeps the
' guarantee list (GridEX1), its bound record and the installment grid (GridEX3) in step, and
' builds monthly rows in WFP_GuaranteeEmpDetail. Button3 validates the inputs, calls insertData,
' then GetGuaranteeID, which sets TmpLossID, then CalLoan, which deletes and rewrites that
' guarantee's rows. Edits made through GridEX3 and Buttons 2, 4 and 7 change only the loaded table
' until Button5 writes it back. UpdatingCell and Button2 share TmpPayAmountOld, and Button7 sets
' ChkClose, which UpdatingCell reads. Option Compare Text makes this file's string comparisons,
' such as PayStatus or Lang, case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class frmGuarantee
    Inherits System.Windows.Forms.Form

    Private ChkEdit As String
    ''' <summary>
    ''' TmpPayAmountOld holds a GridEX3 row's PayAmountDetail as it was before an edit. Button2
    ''' takes the gap between TmpPayAmount and it off each later PayRemain, and TmpRemain holds each
    ''' row's result.
    ''' </summary>
    Private TmpPayAmountOld, TmpPayAmount, TmpRemain As Double
    ''' <summary>
    ''' Set by GetGuaranteeID. CalLoan and CalLoanOld delete and insert detail rows under this ID,
    ''' so it must be refreshed before they run.
    ''' </summary>
    Private TmpLossID As Long
  
    Private GetMasterData As GetMasterData

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        GroupBy = "Cmb6ID"
        SetGroup()
    End Sub

    ''' <summary>
    ''' Menu items 2 to 7 take label entries 0 to 5, so each label array needs at least six entries.
    ''' Items 0 and 1 keep their text.
    ''' </summary>
    Private Sub SetLabel()
        If Lang = "E" Then
            ContextMenu1.MenuItems(2).Text = LabelE(0)
            ContextMenu1.MenuItems(3).Text = LabelE(1)
            ContextMenu1.MenuItems(4).Text = LabelE(2)
            ContextMenu1.MenuItems(5).Text = LabelE(3)
            ContextMenu1.MenuItems(6).Text = LabelE(4)
            ContextMenu1.MenuItems(7).Text = LabelE(5)

        Else
            ContextMenu1.MenuItems(2).Text = LabelT(0)
            ContextMenu1.MenuItems(3).Text = LabelT(1)
            ContextMenu1.MenuItems(4).Text = LabelT(2)
            ContextMenu1.MenuItems(5).Text = LabelT(3)
            ContextMenu1.MenuItems(6).Text = LabelT(4)
            ContextMenu1.MenuItems(7).Text = LabelT(5)
        End If
    End Sub

    ''' <summary>
    ''' Each getter refills a named table in the shared ds through GetMasterData and binds it to the
    ''' GridEX2 dropdown with the matching index, 0 for positions and 1 to 6 for Cmb1 to Cmb6.
    ''' </summary>
    Private Sub GetPosition()
        GetMasterData.GetPosition_Code(ds, da)
        Me.GridEX2.DropDowns(0).DataSource = ds.Tables("Position_Code")
    End Sub
    Private Sub GetCmb1()
        GetMasterData.GetCmb1_Code(ds, da)
        Me.GridEX2.DropDowns(1).DataSource = ds.Tables("Cmb1_Code")
    End Sub
    Private Sub GetCmb2()
        GetMasterData.GetCmb2_Code(ds, da)
        Me.GridEX2.DropDowns(2).DataSource = ds.Tables("Cmb2_Code")
    End Sub
    Private Sub GetCmb3()
        GetMasterData.GetCmb3_Code(ds, da)
        Me.GridEX2.DropDowns(3).DataSource = ds.Tables("Cmb3_Code")
    End Sub
    Private Sub GetCmb4()
        GetMasterData.GetCmb4_Code(ds, da)
        Me.GridEX2.DropDowns(4).DataSource = ds.Tables("Cmb4_Code")
    End Sub
    Private Sub GetCmb5()
        GetMasterData.GetCmb5_Code(ds, da)
        Me.GridEX2.DropDowns(5).DataSource = ds.Tables("Cmb5_Code")
    End Sub
    Private Sub GetCmb6()
        GetMasterData.GetCmb6_Code(ds, da)
        Me.GridEX2.DropDowns(6).DataSource = ds.Tables("Cmb6_Code")
    End Sub


    Private Sub GridEX2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.SelectionChanged
        ' With no person loaded there is nothing to look up, so the grids are left as they are.
        If txtPersonID.Text = "" Then
            Exit Sub
        Else
            FindPersonID(txtPersonID.Text)
            FindDetail(txtPersonID.Text)
            ShowGrid()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    
        SearchForm = "Person"
        Dim oform As New frmSearchPerson2
        oform.ShowDialog()

        ' Reads the shared PersonCode that the modal search form leaves behind once it closes. In
        ' Insert mode the grid is not refreshed, because the record is not saved yet.
        txtPersonCode.Text = PersonCode
        FindPersonName(PersonCode)
        FindPersonCode(PersonCode)
        If chkCommand = "Insert" Then

        Else
            ShowGrid()
        End If
        CmbDetail(txtPersonCode.Text)
        lblName.Text = TmpName
        If Lang = "E" Then
            lblPersonData.Text = CmbE
        Else
            lblPersonData.Text = CmbT
        End If
    End Sub

    Private Sub GridEX1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.Click
        Dim vId As Long = GridEX1.GetValue("GuaranteeID")
        sqlStr = "SELECT     * FROM         WFP_GuaranteeEmpDetail  Where  GuaranteeID = " & vId & "  "
        ' The first time through, the table does not exist yet, so the indexer returns Nothing and
        ' Clear throws. The exception is ignored and GetDataset creates the table.
        Try
            dsGuaDetail.Tables("GuaranteeDetail").Clear()
        Catch ex As Exception

        End Try
        daGuaDetail.GetDataset(dsGuaDetail, sqlStr, "GuaranteeDetail")
        Me.GridEX3.DataSource = dsGuaDetail.Tables("GuaranteeDetail")
        ShowOther()
    End Sub


    Private Sub GridEX1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.SelectionChanged
        ' The view is sorted by GuaranteeID so that Find can search on that key. Find returns -1
        ' when the key is missing, and the bound position is then left unchanged.
        dv = New DataView(dsLG.Tables("LG"))
        dv.Sort = "GuaranteeID"
        Dim i As Double = dv.Find(GridEX1.GetValue(0))
        If i >= 0 Then
            Me.BindingContext(dsLG, "LG").Position = i
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If chkCommand = "Update" Then
            ' The confirmation comes first because recalculating replaces every schedule row for
            ' the guarantee.
            If MsgBox("ต้องการคำนวณการชำระเงินใหม่ ", MsgBoxStyle.OkCancel, "Warning") = MsgBoxResult.Cancel = True Then
                Exit Sub
            End If
        End If

        If OptNonPeriod.Checked = True Then
            If NudPayAmount.Value = 0 Then
                MsgBox("ระบุจำนวนเงินที่ต้องการจ่าย", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
        Else
            If NudPayPeriod.Value = 0 Then
                MsgBox("ระบุงวดการจ่ายด้วย", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
        End If
        If clcDDate.IsNullDate = True Then
            MsgBox("ระบุวันที่เริ่มหัก", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If

        insertData()

        ' Goes on when updating, when insertData reported no error, or when the header was already
        ' inserted on an earlier click (ChkIns = "cal"). GetGuaranteeID must run before CalLoan so
        ' that rows go under the right ID.
        If chkCommand = "Update" Or ErrDes = "" Or ChkIns = "cal" Then
            GetGuaranteeID()
            CalLoan()

            If chkCommand = "Insert" And ChkIns = "insert" Then
                ShowGrid()
            End If
            ShowGridDetail()
            ' After the first successful insert the mode switches to "cal", so later clicks take
            ' the recalculation path.
            If ErrDes = "" And ChkIns = "insert" Then
                ChkIns = "cal"
            End If

        Else

        End If
    End Sub
    ''' <summary>
    ''' Unlike CalLoan, this routine pays the cash amount as its own first installment and counts
    ''' the remainder down from the full amount. For amount 10000, cash 1000 and pay 2000, it gives
    ''' j = 6 and PayLast = -1000, so the installments are 1000, then 2000 four times, then 1000.
    ''' </summary>
    Private Sub CalLoanOld()
        Dim PayAmount, Pay, TmpPayAmount, PayLast, PayNow, Tmpp1, Tmpp2 As Double
        Dim i, j As Integer
        Dim CDate1, CDate2 As Date
        Dim PayStatus As String
        Dim LD As Long
        Dim Chk1 As Long
        Chk1 = CLng(Format(Year(Now), "0000") & Format(Month(Now), "00"))

        sqlStr = " delete  from WFP_GuaranteeEmpDetail  where GuaranteeID = " & TmpLossID & " "
        cmdExecute(sqlStr)
        CDate1 = clcDDate.Value
        PayAmount = Val(txtGAmount.Text)
        Tmpp1 = PayAmount
        Tmpp2 = Val(txtGCash.Text)
        PayAmount = PayAmount - Tmpp2
        Pay = 0
        PayLast = 0
        j = 0
        If OptNonPeriod.Checked = True Then
            Pay = NudPayAmount.Value
            If Pay = 0 Then
                MsgBox("ระบุจำนวนเงินที่ต้องการจ่าย", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
            If NudPayPeriodM.Value = 0 Then
                j = Int(PayAmount / Pay)
                If Pay * j < PayAmount Then
                    j = j + 1
                End If

                If Tmpp2 > 0 Then

                    j = j + 1
                    PayLast = Tmpp1 - Tmpp2 - Pay * (j - 1)
                Else
                    PayLast = PayAmount - Pay * j
                End If
            Else
                j = NudPayPeriodM.Value
                If Tmpp2 > 0 Then
                    PayLast = Tmpp1 - Tmpp2 - Pay * (j - 1)

                Else
                    PayLast = PayAmount - Pay * j
                End If

            End If
        Else
            j = CInt(NudPayPeriod.Value)
            If j = 0 Then
                MsgBox("ระบุงวดการจ่ายด้วย", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
            Pay = PayAmount / j
            If Tmpp2 > 0 Then
                PayLast = Tmpp1 - Tmpp2 - Pay * (j - 1)
            Else
                PayLast = PayAmount - Pay * j
            End If
            If PayLast < 0 Then
                PayLast = 0
                j = CInt(j = Int(PayAmount / Pay))
            End If
        End If

        PayAmount = Tmpp1
        TmpPayAmount = PayAmount
        PayNow = Pay
        For i = 1 To j
            If i = 1 And Tmpp2 > 0 Then
                Pay = Tmpp2
            End If
            If i = j Then
                Pay = Pay + PayLast
            End If
            TmpPayAmount = TmpPayAmount - Pay
            Pay = Format(Pay, "#.00")

            LD = CLng(Format(Year(CDate1), "0000") & Format(Month(CDate1), "00"))

            If LD < Chk1 Then
                PayStatus = "P"
            Else
                PayStatus = "N"
            End If
            sqlStr = " Insert into WFP_GuaranteeEmpDetail  (GuaranteeID, PayDate, PayAmountDetail, PayStatus ,Ord ,PayRemain  )  values (" & TmpLossID & " ,'" & ConvertDate(CDate1) & "'  , " & Pay & " , '" & PayStatus & "'   , " & i & " , " & TmpPayAmount & "   )"

            cmdExecute(sqlStr)
            CDate2 = clcDDate.Value
            CDate1 = CDate2.AddMonths(i)

            Pay = PayNow
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the schedule for the amount minus cash. It finds the installment size and count,
    ''' lets the last installment absorb the difference, and inserts one row per month, with the
    ''' remaining balance and a paid or pending status.
    ''' </summary>
    Private Sub CalLoan()
        Dim PayAmount, Pay, TmpPayAmount, PayLast, PayNow, Tmpp1, Tmpp2 As Double
        Dim i, j As Integer
        Dim CDate1, CDate2 As Date
        Dim PayStatus As String
        Dim LD As Long
        Dim Chk1 As Long
        Chk1 = CLng(Format(Year(Now), "0000") & Format(Month(Now), "00"))

        ' Deleting first means a repeated calculation does not duplicate rows.
        sqlStr = " delete  from WFP_GuaranteeEmpDetail  where GuaranteeID = " & TmpLossID & " "
        cmdExecute(sqlStr)
        CDate1 = clcDDate.Value
        PayAmount = Val(txtGAmount.Text)
        Tmpp1 = PayAmount
        Tmpp2 = Val(txtGCash.Text)
        PayAmount = PayAmount - Tmpp2
        Pay = 0
        PayLast = 0
        j = 0
        If OptNonPeriod.Checked = True Then
            Pay = NudPayAmount.Value
            If Pay = 0 Then
                MsgBox("ระบุจำนวนเงินที่ต้องการจ่าย", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
            ' With no fixed count, the count is the ceiling of amount over pay. For 9000 at 2000,
            ' Int gives 4, 8000 < 9000 raises it to 5, and PayLast = 9000 - 10000 = -1000, so the
            ' last installment is 1000.
            If NudPayPeriodM.Value = 0 Then
                j = Int(PayAmount / Pay)
                If Pay * j < PayAmount Then
                    j = j + 1
                End If
                If Tmpp2 > 0 Then
                    PayLast = PayAmount - Pay * j
                Else
                    PayLast = PayAmount - Pay * j
                End If
            Else
                j = NudPayPeriodM.Value
                ' With a fixed count, the last installment takes whatever is left over. For 9000
                ' at 2000 over 3 months, PayLast = 3000, so the last installment is 5000.
                PayLast = PayAmount - Pay * j

            End If
        Else
            j = CInt(NudPayPeriod.Value)
            If j = 0 Then
                MsgBox("ระบุงวดการจ่ายด้วย", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
            ' Even split. For 9000 over 4, Pay is 2250, and PayLast is only a floating-point
            ' remainder. If that remainder is negative, it is dropped and the count is worked out
            ' again.
            Pay = PayAmount / j
            If Tmpp2 > 0 Then
                PayLast = PayAmount - Pay * j
            Else
                PayLast = PayAmount - Pay * j
            End If
            If PayLast < 0 Then
                PayLast = 0
                j = CInt(PayAmount / Pay)
            End If
        End If

        TmpPayAmount = PayAmount
        PayNow = Pay
        For i = 1 To j
            If i = j Then
                Pay = Pay + PayLast
            End If
            ' The remaining balance is reduced before Pay is rounded, so PayRemain follows the
            ' unrounded amounts.
            TmpPayAmount = TmpPayAmount - Pay
            Pay = Format(Pay, "#.00")

            ' The due month becomes a yyyymm number so it can be compared with the current month.
            ' Earlier months are stored as "P" (paid), and the current or later months as "N".
            LD = CLng(Format(Year(CDate1), "0000") & Format(Month(CDate1), "00"))

            If LD < Chk1 Then
                PayStatus = "P"
            Else
                PayStatus = "N"
            End If
            sqlStr = " Insert into WFP_GuaranteeEmpDetail  (GuaranteeID, PayDate, PayAmountDetail, PayStatus ,Ord ,PayRemain  )  values (" & TmpLossID & " ,'" & ConvertDate(CDate1) & "'  , " & Pay & " , '" & PayStatus & "'   , " & i & " , " & TmpPayAmount & "   )"

            cmdExecute(sqlStr)
            ' Each date is the start date plus i months, not the previous date plus one. Month-end
            ' clamping therefore does not build up: a start on day 31 returns to day 31 in the
            ' months that have one.
            CDate2 = clcDDate.Value
            CDate1 = CDate2.AddMonths(i)

            Pay = PayNow
        Next



    End Sub

    ''' <summary>
    ''' Finds the guarantee header by person and deduct date and takes the first match. TmpLossID
    ''' becomes 0 when there is no match. The Try around Clear serves the same first-load purpose as
    ''' in GridEX1_Click.
    ''' </summary>
    Private Sub GetGuaranteeID()
        sqlStr = " Select * from WFP_GuaranteeEmp Where PersonID = " & Val(txtPersonID.Text) & " and DeductDate  = '" & ConvertDate(clcDDate.Value) & "'  "
        Try
            ds.Tables("GuaranteeID").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "GuaranteeID")
        If ds.Tables("GuaranteeID").Rows.Count > 0 Then
            TmpLossID = ds.Tables("GuaranteeID").Rows(0)("GuaranteeID")
        Else
            TmpLossID = 0
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Commits the cell still being edited to the table first; otherwise the adapter would not
        ' write the last edit.
        GridEX3.UpdateData()
        daGuaDetail.Update(dsGuaDetail, "GuaranteeDetail")
        MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
    End Sub

    ''' <summary>
    ''' Moves the PayDate of the current row and each row below it one month later. The loop runs
    ''' NumRow - Ord + 1 times, which reaches the last row when Ord runs 1 to N in grid order.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim i, j As Integer
        Dim vid, delid As Long
        Dim vstartDate As Date
        Dim tmpOrd As Integer
        Dim NumRow As Integer
        delid = GridEX3.GetValue("GuaranteeDetailID")
        vid = GridEX3.GetValue("GuaranteeID")
        tmpOrd = GridEX3.GetValue("Ord")
        NumRow = dsGuaDetail.Tables("GuaranteeDetail").Rows.Count
        For j = tmpOrd To NumRow
            vstartDate = GridEX3.GetValue("Paydate")
            GridEX3.SetValue("PayDate", vstartDate.AddMonths(1))
            GridEX3.MoveNext()
        Next
        GridEX3.MovePrevious()
    End Sub
    Private Sub GridEX3_UpdatingCell(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.UpdatingCellEventArgs) Handles GridEX3.UpdatingCell
        
        ' Captured on every edit attempt for Button2 to use. Appending "" turns DBNull into an
        ' empty string, which Val reads as 0.
        TmpPayAmountOld = Val(GridEX3.GetValue("PayAmountDetail") & "")
        ' Once the account is closed through Button7, the lock on paid rows no longer applies.
        If ChkClose = "Y" Then
            Exit Sub
        End If


        ' Paid rows are locked. Refetch puts the stored value back in the cell after the cancel.
        If GridEX3.GetValue("PayStatus") = "P" Then
            MsgBox("ไม่สามารถแก้ไขได้ เนื่องจาก มีการชำระเงินแล้ว", MsgBoxStyle.OkOnly, "")
            e.Cancel = True
            GridEX3.Refetch()
            Exit Sub
        End If

    End Sub

    Private Sub GridEX3_UpdatingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX3.UpdatingRecord


    End Sub

    ''' <summary>
    ''' Carries an amount change into the rows below by lowering each later PayRemain by the
    ''' difference, never below 0. For old 2000 and new 2500, a remain of 5000 becomes 4500.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i As Integer
        Dim vOrd As Integer
        vOrd = GridEX3.GetValue("Ord")
        ChkEdit = "y"
        For i = vOrd To GridEX3.RowCount - 1
            GridEX3.MoveNext()
            TmpRemain = Val(GridEX3.GetValue("PayRemain") & "") - (TmpPayAmount - TmpPayAmountOld)
            If TmpRemain < 0 Then
                TmpRemain = 0
            End If
            GridEX3.SetValue("PayRemain", TmpRemain)
        Next
    End Sub

    ''' <summary>
    ''' The payback controls are enabled only when the password dialog sets ChkPass to True.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ChkForm = "melbevan_guarantee"
        Dim oform As New frmInputPWS
        oform.ShowDialog()
        If ChkPass = True Then

            chkPayback.Enabled = True
            clcPBDate.Enabled = True

        End If
    End Sub

    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow

    End Sub

    Private Sub GridEX3_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX3.FormattingRow

    End Sub

    ''' <summary>
    ''' Closing the account turns every pending "N" row into "R" and leaves paid rows alone.
    ''' ChkClose = "Y" also lifts the paid-row lock in UpdatingCell. Nothing is saved until Button5.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim vid, delid As Long
        Dim vstartDate As Date
        Dim i, j, tmpOrd As Integer
        Dim NumRow As Integer
        If MsgBox("ต้องการปิดบัญชี", MsgBoxStyle.OkCancel, "") = MsgBoxResult.Ok Then
            ChkClose = "Y"
            delid = GridEX3.GetValue("GuaranteeDetailID")
            vid = GridEX3.GetValue("GuaranteeID")
            NumRow = dsGuaDetail.Tables("GuaranteeDetail").Rows.Count
            GridEX3.MoveFirst()
            For j = 1 To NumRow
                If GridEX3.GetValue("PayStatus") = "N" Then
                    GridEX3.SetValue("PayStatus", "R")
                End If
                GridEX3.MoveNext()
            Next
            GridEX3.MovePrevious()
        End If

    End Sub
    Private Sub ButtonBar1_ItemClick(ByVal sender As Object, ByVal e As Janus.Windows.ButtonBar.ItemEventArgs) Handles ButtonBar1.ItemClick
        
    End Sub
End Class
