' Lets a user pick a person, browse their guarantee records and build or edit the monthly
' repayment schedule stored in WFP_GuaranteeEmpDetail. Button3 checks the inputs and calls
' InsertData. GetGuaranteeID then puts the guarantee's key into TmpLossID, and CalLoan deletes and
' rewrites the schedule rows under that key. Clicking a guarantee in GridEX1 loads its schedule
' into GridEX3 through dsGuaDetail and daGuaDetail, where dates can be shifted, balances adjusted
' and changes saved with Button5. Handlers share the class fields below and module-level globals
' such as sqlStr, ds, da, chkCommand, ChkIns and ErrDes. Option Compare Text makes every string =
' test here case-insensitive.
Option Compare Text

Partial Public Class frmGuaranteeOut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "y" by Button2 once later balances have been recalculated.
    ''' </summary>
    Dim ChkEdit As String
    ''' <summary>
    ''' TmpPayAmountOld holds a schedule amount as it was before a cell edit, and Button2 applies
    ''' TmpPayAmount minus it to later balances. CalLoan and CalLoanOld declare locals with the same
    ''' names, so they never change these fields.
    ''' </summary>
    Dim TmpPayAmountOld, TmpPayAmount, TmpRemain As Double
    ''' <summary>
    ''' Guarantee key found by GetGuaranteeID, 0 when nothing matched, and used by every delete and
    ''' insert in CalLoan.
    ''' </summary>
    Dim TmpLossID As Long
    Dim GetMasterData As GetMasterData

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu

    ''' <summary>
    ''' Menu items 2 through 7 take entries 0 to 5 of LabelE or LabelT, and items 0 and 1 are left
    ''' untouched. Any Lang other than "E" gets LabelT.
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
    ''' Each loader fills one master table into the shared ds and binds it by index: Position to
    ''' dropdown 0 and Cmb1 to Cmb6 to dropdowns 1 to 6. The dropdowns must already exist in that
    ''' order.
    ''' </summary>
    Private Sub GetPosition()
        GetMasterData.GetPosition_Code(ds, da)

        GridEX2.DropDowns(0).DataSource = ds.Tables("Position_Code")

    End Sub
    Private Sub GetCmb1()
        GetMasterData.GetCmb1_Code(ds, da)
        GridEX2.DropDowns(1).DataSource = ds.Tables("Cmb1_Code")
    End Sub
    Private Sub GetCmb2()
        GetMasterData.GetCmb2_Code(ds, da)
        GridEX2.DropDowns(2).DataSource = ds.Tables("Cmb2_Code")
    End Sub
    Private Sub GetCmb3()
        GetMasterData.GetCmb3_Code(ds, da)
        GridEX2.DropDowns(3).DataSource = ds.Tables("Cmb3_Code")
    End Sub
    Private Sub GetCmb4()

        GetMasterData.GetCmb4_Code(ds, da)

        GridEX2.DropDowns(4).DataSource = ds.Tables("Cmb4_Code")
    End Sub
    Private Sub GetCmb5()

        GetMasterData.GetCmb5_Code(ds, da)
        GridEX2.DropDowns(5).DataSource = ds.Tables("Cmb5_Code")
    End Sub
    Private Sub GetCmb6()
        GetMasterData.GetCmb6_Code(ds, da)
        GridEX2.DropDowns(6).DataSource = ds.Tables("Cmb6_Code")
    End Sub

    Private Sub GridEX2_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridEX2.SelectionChanged
        ' With no person loaded there is nothing to refresh.
        If txtPersonID.Text = "" Then Exit Sub
        FindPersonID(txtPersonID.Text)
        FindDetail(txtPersonID.Text)
        ShowGrid()

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The search dialog returns its choice through the global PersonCode, so it must be modal
        ' and read only after ShowDialog returns.
        SearchForm = "Person"
        Dim frm As New frmSearchPerson2
        frm.ShowDialog()
        Me.txtPersonCode.Text = PersonCode
        FindPersonName(PersonCode)
        FindPersonCode(PersonCode)

        ' Grid refresh is skipped while chkCommand is Insert.
        If chkCommand = "Insert" Then
        Else
            ShowGrid()
        End If

        CmbDetail(Me.txtPersonCode.Text)
        lblName.Text = TmpName
        If Lang = "E" Then
            lblPersonData.Text = CmbE
        Else
            lblPersonData.Text = CmbT
        End If
    End Sub

    Private Sub GridEX1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GridEX1.Click

        Dim TmpGuaranteeID As Long
        ' The schedule query is rebuilt from the clicked row's GuaranteeID.
        TmpGuaranteeID = GridEX1.GetValue("GuaranteeID")
        sqlStr = "SELECT     * FROM         WFP_GuaranteeEmpDetail  Where  GuaranteeID = " & TmpGuaranteeID & "  "

        ' The Try absorbs the error raised when the table does not exist yet on the first click.
        Try
            dsGuaDetail.Tables("GuaranteeDetail").Clear()
        Catch ex As Exception

        End Try
        daGuaDetail.GetDataset(dsGuaDetail, sqlStr, "GuaranteeDetail")
        GridEX3.DataSource = dsGuaDetail.Tables("GuaranteeDetail")
        ShowOther()

    End Sub

    ''' <summary>
    ''' Syncs the form's LG binding with the grid's row by finding its GuaranteeID (column 0) in a
    ''' view sorted on that key. Find returns -1 when absent, and the position is then left
    ''' unchanged.
    ''' </summary>
    Private Sub GridEX1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridEX1.SelectionChanged

        dv = New DataView(dsLG.Tables("LG"))
        Dim idx As Double
        dv.Sort = "GuaranteeID"
        idx = dv.Find(GridEX1.GetValue(0))

        If idx >= 0 Then
            Me.BindingContext(dsLG, "LG").Position = idx
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Button3.Click
        If OptNonPeriod.Checked = True Then
            If NudPayAmount.Value = 0 Then
                MsgBox("ระบุจำนวนเงินที่ต้องการจ่าย")
                Exit Sub
            End If

        Else
            If NudPayPeriod.Value = 0 Then
                MsgBox("ระบุงวดการจ่ายด้วย")
                Exit Sub
            End If

        End If
        If clcDDate.IsNullDate Then
            MsgBox("ระบุวันที่เริ่มหัก")

            Exit Sub
        End If

        ' InsertData runs before the schedule is built, so the guarantee row must already exist
        ' when GetGuaranteeID looks it up.
        InsertData()

        ' An update, an error-free insert, or a later click after the first insert (ChkIns "cal")
        ' all rebuild the schedule.
        If chkCommand = "Update" Or ErrDes = "" Or ChkIns = "cal" Then

            ' Must precede CalLoan, whose delete and inserts are keyed on TmpLossID.
            GetGuaranteeID()
            CalLoan()
            If chkCommand = "Insert" And ChkIns = "insert" Then
                ShowGrid()
            End If

            ShowGridDetail()
            ' After the first clean insert, later clicks only recalculate.
            If ErrDes = "" And ChkIns = "insert" Then
                ChkIns = "cal"
            End If

        Else

        End If
    End Sub
    ''' <summary>
    ''' Builds the schedule like CalLoan, but keeps the full amount as the starting balance and
    ''' makes the first payment equal to the cash part when Cash &gt; 0. Example: amount 10000, cash
    ''' 1000, instalment 2000 gives Period 5+1=6 and TmpRemain -1000, so the payments are 1000, then
    ''' 2000 four times, then 1000.
    ''' </summary>
    Private Sub CalLoanOld()
        Dim TmpCurrDate As Long
        Dim Amount As Double
        Dim Cash As Double
        Dim GLoan As Double
        Dim TmpPayAmount As Double
        Dim TmpRemain As Double
        Dim Period As Integer
        Dim i, Ord As Integer
        Dim PayStatus As String
        Dim TmpPay_Remain As Double
        Dim NPayAmount As Double

        TmpCurrDate = Format(Now.Year, "0000") & Format(Now.Month, "00")

        sqlStr = " delete  from WFP_GuaranteeEmpDetail  where GuaranteeID = " & TmpLossID & " "
        cmdExecute(sqlStr)

        Dim CurrDate As Date
        CurrDate = clcDDate.Value
        Amount = Val(txtGAmount.Text)
        TmpPay_Remain = Amount
        Cash = Val(txtGCash.Text)
        Amount = Amount - Cash
        GLoan = 0
        TmpRemain = 0
        Period = 0
        If OptNonPeriod.Checked = True Then

            GLoan = NudPayAmount.Value
            If GLoan = 0 Then
                MsgBox("ระบุจำนวนเงินที่ต้องการจ่าย")
                Exit Sub
            End If
            If NudPayPeriodM.Value = 0 Then
                Period = Int(Amount / GLoan)
                If GLoan * Period < Amount Then
                    Period = Period + 1
                End If
                If Cash > 0 Then
                    Period = Period + 1

                    TmpRemain = TmpPay_Remain - Cash - (GLoan * (Period - 1))
                Else
                    TmpRemain = Amount - GLoan * Period
                End If
            Else
                Period = NudPayPeriodM.Value
                If Cash > 0 Then
                    TmpRemain = TmpPay_Remain - Cash - (GLoan * (Period - 1))
                Else
                    TmpRemain = Amount - GLoan * Period
                End If

            End If
        Else
            Period = NudPayPeriod.Value
            If Period = 0 Then
                MsgBox("ระบุงวดการจ่ายด้วย")
                Exit Sub
            End If
            GLoan = Amount / Period
            If Cash > 0 Then
                TmpRemain = TmpPay_Remain - Cash - (GLoan * (Period - 1))

            Else
                TmpRemain = Amount - GLoan * Period
            End If

            If TmpRemain < 0 Then
                TmpRemain = 0
                Period = (Period = Int(Amount / GLoan))
            End If

        End If

        Dim TmpPayAmount2 As Double
        Amount = TmpPay_Remain
        TmpPayAmount = Amount
        Ord = Period
        TmpPayAmount2 = GLoan

        For i = 1 To Ord
            If i = 1 And Cash > 0 Then
                GLoan = Cash
            End If

            If i = Period Then
                GLoan = GLoan + TmpRemain
            End If
            TmpPayAmount = TmpPayAmount - GLoan
            GLoan = Format(GLoan, "#.00")

            Dim CurrDateD As Long
            CurrDateD = Format(Year(CurrDate), "0000") & Format(Month(CurrDate), "00")
            If CurrDateD < TmpCurrDate Then
                PayStatus = "P"
            Else
                PayStatus = "N"
            End If
            sqlStr = " Insert into WFP_GuaranteeEmpDetail  (GuaranteeID, PayDate, PayAmountDetail, PayStatus" & _
                     " ,Ord ,PayRemain  ) " & _
                     " values (" & TmpLossID & " ,'" & ConvertDate(CurrDate) & "'  , " & _
                     GLoan & " , '" & PayStatus & "'   , " & i & " , " & TmpPayAmount & "   )"
            cmdExecute(sqlStr)
            Dim TmpDate As Date = clcDDate.Value
            CurrDate = TmpDate.AddMonths(i)
            GLoan = TmpPayAmount2

        Next


    End Sub
    ''' <summary>
    ''' Replaces the schedule of guarantee TmpLossID with one row per month. The first row falls on
    ''' clcDDate, and PayRemain is the balance left after each payment.
    ''' </summary>
    Private Sub CalLoan()
        Dim TmpCurrDate As Long
        Dim Amount As Double
        Dim Cash As Double
        Dim GLoan As Double
        Dim TmpPayAmount As Double
        Dim TmpRemain As Double
        Dim Period As Integer
        Dim i, Ord As Integer
        Dim PayStatus As String
        Dim TmpPay_Remain As Double
        Dim NPayAmount As Double

        ' Year then zero-padded month as one number, so months compare numerically: month 3 of a
        ' year Y is Y*100+3.
        TmpCurrDate = Format(Now.Year, "0000") & Format(Now.Month, "00")

        ' Old rows are always deleted first, so a rerun never duplicates instalments.
        sqlStr = " delete  from WFP_GuaranteeEmpDetail  where GuaranteeID = " & TmpLossID & " "
        cmdExecute(sqlStr)

        Dim CurrDate As Date
        CurrDate = clcDDate.Value
        ' Only the part not paid in cash (txtGCash) is spread over the instalments.
        Amount = Val(txtGAmount.Text)
        TmpPay_Remain = Amount
        Cash = Val(txtGCash.Text)
        Amount = Amount - Cash
        GLoan = 0
        TmpRemain = 0
        Period = 0
        If OptNonPeriod.Checked = True Then

            GLoan = NudPayAmount.Value
            If GLoan = 0 Then
                MsgBox("ระบุจำนวนเงินที่ต้องการจ่าย")
                Exit Sub
            End If
            If NudPayPeriodM.Value = 0 Then
                ' Ceiling division. For a net 9000 at 2000 per month, Int gives 4, 8000 < 9000
                ' makes it 5, and TmpRemain = 9000 - 10000 = -1000 shrinks the last payment to
                ' 1000. A net of 0 gives Period 0, so no rows are written.
                Period = Int(Amount / GLoan)
                If GLoan * Period < Amount Then
                    Period = Period + 1
                End If
                If Cash > 0 Then

                    TmpRemain = Amount - GLoan * Period
                Else
                    TmpRemain = Amount - GLoan * Period
                End If
            Else
                ' With a fixed count TmpRemain may be positive. For 9000 at 2000 over 4 months the
                ' last payment becomes 3000.
                Period = NudPayPeriodM.Value

                TmpRemain = Amount - GLoan * Period

            End If
        Else
            Period = NudPayPeriod.Value
            If Period = 0 Then
                MsgBox("ระบุงวดการจ่ายด้วย")
                Exit Sub
            End If
            ' Equal split: net 9000 over 4 periods is 2250 each, leaving TmpRemain about 0.
            GLoan = Amount / Period
            If Cash > 0 Then
                TmpRemain = Amount - GLoan * Period

            Else
                TmpRemain = Amount - GLoan * Period
            End If

            ' A tiny negative remainder from floating-point division is dropped, and the period
            ' count is re-derived from the quotient.
            If TmpRemain < 0 Then
                TmpRemain = 0
                Period = CInt(Math.Round(Amount / GLoan))
            End If

        End If

        Dim TmpPayAmount2 As Double
        TmpPayAmount = Amount
        Ord = Period
        TmpPayAmount2 = GLoan

        For i = 1 To Ord

            ' The last instalment absorbs the remainder found above.
            If i = Period Then
                GLoan = GLoan + TmpRemain
            End If
            ' The balance falls by the unrounded amount. Only the stored payment is rounded:
            ' 9000/7 stores 1285.71 but subtracts 1285.714....
            TmpPayAmount = TmpPayAmount - GLoan
            GLoan = Format(GLoan, "#.00")

            Dim CurrDateD As Long
            CurrDateD = Format(Year(CurrDate), "0000") & Format(Month(CurrDate), "00")
            ' Instalments in months before the current one are marked "P", all others "N".
            If CurrDateD < TmpCurrDate Then
                PayStatus = "P"
            Else
                PayStatus = "N"
            End If
            sqlStr = " Insert into WFP_GuaranteeEmpDetail  (GuaranteeID, PayDate, PayAmountDetail, PayStatus" & _
                     " ,Ord ,PayRemain  ) " & _
                     " values (" & TmpLossID & " ,'" & ConvertDate(CurrDate) & "'  , " & _
                     GLoan & " , '" & PayStatus & "'   , " & i & " , " & TmpPayAmount & "   )"
            cmdExecute(sqlStr)
            ' Each date is computed from the start date rather than the previous row, so a start
            ' on the 31st returns to the 31st in longer months.
            Dim TmpDate As Date = clcDDate.Value
            CurrDate = TmpDate.AddMonths(i)
            ' Restores the base instalment so the last-row adjustment never carries over.
            GLoan = TmpPayAmount2

        Next


    End Sub
    Private Sub GetGuaranteeID()
        ' The guarantee is identified by person and deduction date. If several rows match, the
        ' first returned is used.
        sqlStr = " Select * from WFP_GuaranteeEmp Where PersonID = " & Val(txtPersonID.Text) & " and DeductDate  = '" & ConvertDate(clcDDate.Value) & "'  "
        Try
            ' Clearing may fail before the table exists, and that failure is ignored.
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
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Button5.Click
        ' Commits the pending grid edit before the adapter pushes dsGuaDetail changes to the
        ' database.
        GridEX3.UpdateData()
        daGuaDetail.Update(dsGuaDetail, "GuaranteeDetail")
        MsgBox("บันทึกเรียบร้อย")
    End Sub

    ''' <summary>
    ''' Moves the selected instalment and each one after it one month later.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Button4.Click

        Dim TmpGuaranteeID, TmpID As Long
        Dim PDate As Date
        Dim Ord, TmpOrd As Integer
        Dim i, CntRec As Integer

        TmpID = GridEX3.GetValue("GuaranteeDetailID")
        TmpGuaranteeID = GridEX3.GetValue("GuaranteeID")
        Ord = GridEX3.GetValue("Ord")

        CntRec = dsGuaDetail.Tables("GuaranteeDetail").Rows.Count

        ' Runs CntRec - Ord + 1 times, assuming Ord matches row position. With 6 rows and Ord 4,
        ' rows 4 to 6 shift.
        For i = Ord To CntRec
            PDate = GridEX3.GetValue("Paydate")
            GridEX3.SetValue("PayDate", PDate.AddMonths(1))
            GridEX3.MoveNext()
        Next
        ' Steps back after the final MoveNext.
        GridEX3.MovePrevious()
    End Sub

    Private Sub GridEX3_UpdatingCell(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.UpdatingCellEventArgs) Handles GridEX3.UpdatingCell
        ' Captures the amount before the edit is applied, for Button2's difference.
        TmpPayAmountOld = Val(GridEX3.GetValue("PayAmountDetail") & "")
    End Sub

    Private Sub GridEX3_UpdatingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX3.UpdatingRecord

        ' Rows already marked paid cannot be changed. Refetch restores the values shown in the
        ' grid.
        If GridEX3.GetValue("PayStatus") = "P" Then
            MsgBox("ไม่สามารถแก้ไขได้ เนื่องจาก มีการชำระเงินแล้ว")
            e.Cancel = True
            GridEX3.Refetch()
        Else

        End If

    End Sub

    ''' <summary>
    ''' Lowers PayRemain on each row after the current one by the change in payment amount, clamped
    ''' at 0.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Button2.Click
        Dim i, TmpOrd, CntRec As Integer

        TmpOrd = GridEX3.GetValue("Ord")

        ChkEdit = "y"
        CntRec = GridEX3.RowCount - 1
        ' Moves first, then adjusts, so the current row is untouched. With 6 rows and Ord 4, rows
        ' 5 and 6 change.
        For i = TmpOrd To CntRec
            GridEX3.MoveNext()
            TmpRemain = Val(GridEX3.GetValue("PayRemain") & "") - (TmpPayAmount - TmpPayAmountOld)
            If TmpRemain < 0 Then
                TmpRemain = 0
            End If
            GridEX3.SetValue("PayRemain", TmpRemain)
        Next
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Button6.Click
        ' ChkForm tells the password dialog which check to run. Only a passing ChkPass enables the
        ' payback controls.
        ChkForm = "melbevan_guarantee"
        Dim Frm As New frmInputPWS
        Frm.ShowDialog()
        If ChkPass = True Then
            chkPayback.Enabled = True : clcPBDate.Enabled = True
        End If
    End Sub
    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow

    End Sub

    Private Sub GridEX3_FormattingRow(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX3.FormattingRow
    End Sub

End Class
