' Builds and maintains the repayment schedule of a welfare loan on a form bound to a shared
' DataSet. CalLoan first runs CalChkChange to derive either the amount per period or the number of
' periods. It then calls CalDate, which walks the cut-off days in GridEX1 and appends LoanDetail
' rows with due date, days, interest, principal and remaining balance until the schedule has as
' many rows as the period count. Each later CalDate call starts from the last row's PayDate and
' PayRemain. The shared tmpPay fields carry one off-schedule payment into CalDate, which uses it
' for a single row and then clears it. Event handlers look up the borrower, refresh credit limits
' through calCredit, and group the person list.
Option Compare Text
Option Strict Off
Imports System.io
Imports Tiger
Imports Janus.Windows.GridEX
Imports Tiger.Master
Imports Tiger.Mydata

Imports Tiger.Constant
Partial Public Class frmWelfareLoanOut
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonBar1 As Janus.Windows.ButtonBar.ButtonBar
    Friend WithEvents ButtonBarContainerControl1 As Janus.Windows.ButtonBar.ButtonBarContainerControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Dim ckDuplicate As Boolean  'การค้ำซ้ำ
    ''' <summary>
    ''' Set by CalChkChange when its calculation throws; CalLoan checks it and stops before any
    ''' schedule row is built.
    ''' </summary>
    Dim ckCalError As Boolean

    ''' <summary>
    ''' Hold one off-schedule payment: date, amount, status flag and remark. Friend Shared makes
    ''' them reachable from other forms in the project, and CalDate resets them to Nothing, 0, False
    ''' and an empty string once a row has used them.
    ''' </summary>
    Friend Shared tmpPayDate_obj As Object
    Friend Shared tmpPayValue_obj As Object
    Friend Shared tmpPayType_obj As Object
    Friend Shared tmpRemark_obj As Object


    ''' <summary>
    ''' Appends LoanDetail rows starting from StartDate, one per cut-off day row in GridEX1, with
    ''' Loan as the balance still owed. ckFirstRow True means a cut-off day later than the start day
    ''' may fall due in the start month itself.
    ''' </summary>
    Private Sub CalDate(ByVal StartDate As DateTime, _
                        ByVal Loan As Double, _
                        ByVal ckFirstRow As Boolean)
        Dim DateLast As DateTime
        Dim DaysInMonth As Integer = 0
        Dim nDay As Integer = 0
        Dim PaseDate As String
        Dim tmpLoan As Double
        ' Principal per row starts as the per-period amount. Once an override payment replaces it,
        ' later rows in the same call use the override amount too.
        tmpLoan = CDbl(NudLoanMoney.Value)
        'หาวันที่
        GridEX1.MoveFirst()
        For index As Integer = 0 To GridEX1.RowCount - 1

            ' GridEX_Laon is bound to Loandetail, so its RowCount grows with every row added here;
            ' the call ends as soon as the schedule reaches the period count.
            If GridEX_Laon.RowCount = Val(NudLoanPeriod.Text) Then
                Return
            End If

            dr = ds.Tables("LoanDetail").NewRow()

            If ckFirstRow = True Then
                ' On the first row, and after each row added here, a cut-off day later than the
                ' start day falls due in the same month. Otherwise it falls due in the next month.
                If GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                    Try
                        DateLast = New DateTime(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                    Catch ex As Exception
                        ' The cut-off day does not exist in that month (day 31 in April, for
                        ' example), so the due date falls back to the month's last day, 30 April.
                        DaysInMonth = DateTime.DaysInMonth(StartDate.Year, StartDate.Month)
                        DateLast = New DateTime(StartDate.Year, StartDate.Month, DaysInMonth)
                    End Try

                Else
                    Try
                        ' December rolls over to January of the next year.
                        If StartDate.Month = 12 Then
                            DateLast = New DateTime(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                        Else
                            DateLast = New DateTime(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                        End If
                    Catch ex As Exception
                        DaysInMonth = DateTime.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                        DateLast = New DateTime(StartDate.Year, StartDate.Month + 1, DaysInMonth)
                    End Try
                End If
            Else
                ' A continuation always falls due in the following month, even when the cut-off
                ' day is later than the start day: from 30 Jan with cut-off day 15 the due date is
                ' 15 Feb.
                Try
                    If StartDate.Month = 12 Then
                        DateLast = New DateTime(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                    Else
                        DateLast = New DateTime(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                    End If

                Catch ex As Exception
                    DaysInMonth = DateTime.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                    DateLast = New DateTime(StartDate.Year, StartDate.Month + 1, DaysInMonth)

                End Try
            End If

            nDay = 0


            ' Drops any time of day from the override date before it is compared with DateLast.
            If Not tmpPayDate_obj = Nothing Then
                Dim tmp_pay_date As Date = tmpPayDate_obj
                tmpPayDate_obj = Format(tmp_pay_date.Date, "dd/MM/yyyy")
            End If

            DateLast = Format(DateLast, "dd/MM/yyyy")
            'ถ้ามีการจ่ายไม่ถูกตามงวด ให้เอาวันจ่ายไม่ตามงวดของเดิม
            If tmpPayDate_obj = Nothing OrElse tmpPayDate_obj > DateLast Then

                ' nDay counts the days from StartDate to the due date: 10 Jan to 25 Jan gives 15.
                ' PayDate is stored in the sortable "s" form, yyyy-MM-ddTHH:mm:ss.
                nDay = DateDiff(DateInterval.Day, CDate(StartDate.Date), CDate(DateLast.Date))
                dr.Item("PayDate") = DateLast.ToString("s")
                dr.Item("StatusPayPeriod") = False

                ' Without a pending override, tmpPayType_obj is False after any reset, so the row
                ' is marked unpaid.
                If tmpPayType_obj = False Then
                    dr.Item("StatusPayComplete") = False
                Else
                    dr.Item("StatusPayComplete") = True
                End If

            Else
                ' The override payment takes the place of this row's due date. tmpLoan takes the
                ' entered value as this row's principal.
                nDay = DateDiff(DateInterval.Day, CDate(StartDate.Date), CDate(tmpPayDate_obj).Date)
                'บวกเงินต้นเข้าไป
                tmpLoan = tmpPayValue_obj
                dr.Item("PayDate") = CDate(tmpPayDate_obj).Date.ToString("s")
                dr.Item("StatusPayPeriod") = tmpPayType_obj
                If tmpPayType_obj = False Then
                    dr.Item("StatusPayComplete") = False
                Else
                    dr.Item("StatusPayComplete") = True
                End If

                ' Cleared here so that the override applies to this one row only.
                tmpPayDate_obj = Nothing
                tmpPayType_obj = False
                tmpPayValue_obj = 0
                tmpRemark_obj = ""

            End If

            ' Interest is InterestDay times the days in the period. It is computed after
            ' calInterestDay has been given the balance owed before this row, and it is rounded by
            ' ckRound for the loan type chosen in cboLoan.
            calInterestDay(Loan)
            dr.Item("PayCharge") = ckRound(InterestDay * nDay, cboLoan.Value)

            dr.Item("nDay") = nDay
            dr.Item("Remark") = ""


            ' Caps the last row: with 3332 still owed and 3334 per period, PayLoan is 3332 and
            ' PayRemain is 0. With 10000 owed, the row pays 3334 and leaves 6666.
            If tmpLoan > Loan Then
                dr.Item("PayLoan") = Loan
                dr.Item("PayRemain") = 0
                dr.Item("PayAmount") = Loan + ckRound(InterestDay * nDay, cboLoan.Value)
            Else
                dr.Item("PayLoan") = tmpLoan
                dr.Item("PayRemain") = Loan - tmpLoan
                dr.Item("PayAmount") = tmpLoan + ckRound(InterestDay * nDay, cboLoan.Value)
            End If

            ' Every detail row links to the current PersonLoan row.
            PersonLoan_ID = ds.Tables("PersonLoan").Rows(pos_da.Position).Item("Personloan_id")

            dr.Item("PersonLoan_ID") = PersonLoan_ID
            dr.Item("LUP") = Now
            Loan = Loan - tmpLoan


            ds.Tables("LoanDetail").Rows.Add(dr)
            ' The next row counts its days from this due date. Setting ckFirstRow keeps the
            ' same-month rule for the remaining cut-off days. With days 15 and 30 and a start of
            ' 10 Jan, the rows fall on 15 Jan and 30 Jan.
            StartDate = CDate(dr.Item("PayDate"))
            ckFirstRow = True
            GridEX1.MoveNext()

        Next
    End Sub
    ''' <summary>
    ''' Derives the value the user did not enter. The period mode computes the amount per period;
    ''' the other mode computes the number of periods. Both round any fraction up.
    ''' </summary>
    Private Sub CalChkChange()
        ckCalError = False
        Try
            Dim nRow As Integer
            Dim DataLoanMoney As Double
            If OptPeriod.Checked = True Then
                GridEX_Laon.MoveFirst()
                ' When the first row is paid, the scan keeps the PayRemain and index of the last
                ' paid row in grid order, and only the unpaid periods share that remainder.
                If GridEX_Laon.GetValue("StatusPayComplete") = True Then
                    For index As Integer = 0 To GridEX_Laon.RowCount - 1
                        If GridEX_Laon.GetValue("StatusPayComplete") = True Then
                            DataLoanMoney = GridEX_Laon.GetValue("PayRemain")
                            nRow = index
                        End If
                        GridEX_Laon.MoveNext()
                    Next

                    ' With 7001 left after 3 paid rows of 10 (nRow 2), 7001 / 7 = 1000.14 gives
                    ' 1000, then 1001 after rounding up.
                    NudLoanMoney.Value = Int(DataLoanMoney / (Val(NudLoanPeriod.Value) - (nRow + 1)))
                    If (DataLoanMoney / (Val(NudLoanPeriod.Value) - (nRow + 1))) Mod 1 > 0 Then
                        NudLoanMoney.Value = NudLoanMoney.Value + 1
                    End If

                Else
                    ' Nothing paid yet: 10000 requested over 3 periods gives 3333.33, rounded up
                    ' to 3334.
                    NudLoanMoney.Value = Int(Val(NudLoanRequest.Value) / Val(NudLoanPeriod.Value))

                    If (Val(NudLoanRequest.Value) / Val(NudLoanPeriod.Value)) Mod 1 > 0 Then
                        NudLoanMoney.Value = NudLoanMoney.Value + 1
                    End If


                End If
                ' The box is disabled in this mode and never validates: its value goes to the row here.
                NudLoanMoney.DataBindings("Value").WriteValue()


            ElseIf OptNonPeriod.Checked = True Then

                GridEX_Laon.MoveFirst()
                If GridEX_Laon.GetValue("StatusPayComplete") = True Then
                    For index As Integer = 0 To GridEX_Laon.RowCount - 1
                        If GridEX_Laon.GetValue("StatusPayComplete") = True Then
                            DataLoanMoney = GridEX_Laon.GetValue("PayRemain")
                            nRow = index
                        End If
                        GridEX_Laon.MoveNext()
                    Next

                    ' The number of periods is ceil(remainder / amount) plus the paid rows: 7000
                    ' left at 3000 with nRow 2 gives 2.33 → 3, then 3 + 3 = 6.
                    NudLoanPeriod.Value = Int(Val(DataLoanMoney) / Val(NudLoanMoney.Value))
                    If (Val(DataLoanMoney) / Val(NudLoanMoney.Value)) Mod 1 > 0 Then
                        NudLoanPeriod.Value = NudLoanPeriod.Value + 1 + (nRow + 1)
                    Else
                        NudLoanPeriod.Value = Int(Val(DataLoanMoney) / Val(NudLoanMoney.Value)) + (nRow + 1)
                    End If

                Else
                    ' Nothing paid yet: 10000 at 3000 per period gives 3.33, rounded up to 4
                    ' periods.
                    NudLoanPeriod.Value = Int(Val(NudLoanRequest.Value) / Val(NudLoanMoney.Value))

                    If (Val(NudLoanRequest.Value) / Val(NudLoanMoney.Value)) Mod 1 > 0 Then
                        NudLoanPeriod.Value = NudLoanPeriod.Value + 1
                    End If


                End If
                ' The box is disabled in this mode and never validates: its value goes to the row here.
                NudLoanPeriod.DataBindings("Value").WriteValue()
            End If
        Catch ex As Exception
            ' Any exception, such as a result outside the range a box accepts, is reported and
            ' flags the calculation so that CalLoan stops.
            ckCalError = True
            MessageBox.Show(ex.Message, "เตือน")
        End Try

    End Sub
    ''' <summary>
    ''' Keeps the box for the value the user fixes enabled and disables the box that CalChkChange
    ''' fills in.
    ''' </summary>
    Private Sub chkChange()
        If OptPeriod.Checked = True Then
            NudLoanPeriod.Enabled = True
            NudLoanMoney.Enabled = False
        ElseIf OptNonPeriod.Checked = True Then
            NudLoanMoney.Enabled = True
            NudLoanPeriod.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Returns True after a warning when no cut-off day is defined; otherwise it returns the
    ''' default False.
    ''' </summary>
    Private Function chkValueCtrl() As Boolean
        If GridEX1.RowCount = 0 Then 'minimum row of period

            MessageBox.Show("  ", "เตือน")
            Return True
        Else

        End If

    End Function
    ''' <summary>
    ''' Loads the borrower's credit check for the chosen loan type into the guarantor limit, the
    ''' duplicate flag, the credit range and the remaining balance.
    ''' </summary>
    Private Sub calCredit()

        numGuarantor = 0 'จำนวนผู้ค้ำ

        Dim tmpCheck As chkLoanCredit
        tmpCheck = tmpCheck.ChkCredit(txtPersonID.Text, cboLoan.Value)

        numGuarantor = tmpCheck.L_Guarantor
        ckDuplicate = tmpCheck.L_Duplicate

        ' The label "guarantors may be set up to N persons" is shown only while the form status is
        ' not the normal one.
        If Not Me.StatusText.Text = MsgSta.ปกติ Then
            Me.Label10.Text = "กำหนดผู้ค้ำประกันได้ไม่เกิน " & numGuarantor & "  คน"
        Else
            Me.Label10.Text = ""
        End If
        NudLoanRange.Value = tmpCheck.L_Credit

        ' A negative balance is shown as 0.
        If tmpCheck.L_Balance < 0 Then
            NudLoanRemain.Value = 0

        Else
            NudLoanRemain.Value = tmpCheck.L_Balance
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds or resizes the schedule in three cases: no detail rows, more rows than periods, or
    ''' fewer rows than periods.
    ''' </summary>
    Private Sub CalLoan()
        CalChkChange()
        If ckCalError Then
            Return
        End If
        clsGrid()


        Dim tmpnRow As Integer
        If GridEX1.RowCount = 0 Then 'minimum row of period
            MessageBox.Show("กรุณาระบุวันตัดงวดเงินกู้", "ผลการทำงาน", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        Else
        End If
        ' Empty schedule. The first pass starts from the picker date with the full requested
        ' amount. Each later pass continues from the last row's PayDate and PayRemain, and the run
        ' stops early once PayRemain reaches 0.
        If GridEX_Laon.RowCount <= 0 Then
            For index As Integer = 0 To Val(NudLoanPeriod.Text) - 1
                GridEX_Laon.MoveLast()
                If index = 0 Then
                    CalDate(DateTimePicker1.Value.Date, NudLoanRequest.Text, True)
                ElseIf GridEX_Laon.GetValue("StatusPayComplete") Then
                    ds.Tables("PersonLoan").Rows(pos_da.Position).Item("StatusLoan_Pay") = 1
                    If GridEX_Laon.GetValue("PayRemain") = 0 Then
                        Return
                    End If
                    CalDate(GridEX_Laon.GetValue("PayDate"), GridEX_Laon.GetValue("PayRemain"), False)
                Else
                    If GridEX_Laon.GetValue("PayRemain") = 0 Then
                        Return
                    End If

                    CalDate(GridEX_Laon.GetValue("PayDate"), GridEX_Laon.GetValue("PayRemain"), False)

                End If
            Next


        ElseIf GridEX_Laon.RowCount > Val(NudLoanPeriod.Text) Then
            ' Too many rows. Unpaid rows are deleted from the end, one per excess period; a paid
            ' last row is kept.
            tmpnRow = GridEX_Laon.RowCount - Val(NudLoanPeriod.Text)
            For index As Integer = 0 To tmpnRow - 1
                GridEX_Laon.MoveLast()
                If GridEX_Laon.GetValue("StatusPayComplete") = False Then
                    ModulClass.DeleteRow(GridEX_Laon)
                End If
                GridEX_Laon.UpdateData()
            Next

        ElseIf Val(NudLoanPeriod.Text) > GridEX_Laon.RowCount Then
            ' Too few rows. The schedule is extended from the last row in the same way as when it
            ' is first built.
            tmpnRow = Val(NudLoanPeriod.Text) - GridEX_Laon.RowCount
            For index As Integer = 0 To tmpnRow - 1
                GridEX_Laon.MoveLast()

                If GridEX_Laon.GetValue("StatusPayComplete") Then
                    ds.Tables("PersonLoan").Rows(pos_da.Position).Item("StatusLoan_Pay") = 1
                    If GridEX_Laon.GetValue("PayRemain") = 0 Then
                        Return
                    End If

                    CalDate(GridEX_Laon.GetValue("PayDate"), GridEX_Laon.GetValue("PayRemain"), False)
                Else
                    If GridEX_Laon.GetValue("PayRemain") = 0 Then
                        Return
                    End If

                    CalDate(GridEX_Laon.GetValue("PayDate"), GridEX_Laon.GetValue("PayRemain"), False)
                End If
            Next
        End If


    End Sub
    ''' <summary>
    ''' Sets up the form, its data adapters and bindings, the binding managers for each table, and
    ''' the grid formats. The binding managers must exist before handlers and CalLoan use pos_da.
    ''' </summary>
    Private Sub frmWelfareLoanOut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0

        Me.ButtonBar1.Groups(0).ContainerControl.Controls.Add(GridEX_ShowPerson)
        Me.GridEX_ShowPerson.Dock = DockStyle.Fill
        Me.Dock = DockStyle.Fill

        Select Case "CustomerCode"


            Case "001"

                Button1.Visible = False
            Case "002"

                Button1.Visible = True
            Case Else
                Me.Button1.Visible = False
        End Select

        Me.StatusText.Text = "ปกติ"
        Me._CreateAdapter()
        Me.LoadNavigation()
        Me._SetGrdNavigation()
        Me.CkloadData()


        Me.SetDataBindings(Me.GroupBox_LoanHead, Me.grb_charge)
        ' Each table gets its own binding manager. CalDate and CalLoan use pos_da's position to
        ' pick the current PersonLoan row.
        pos_na = Me.BindingContext(ds, "navigation_person")
        pos_nal = Me.BindingContext(ds, "navigation_loan")
        pos_da = Me.BindingContext(ds, "PersonLoan")
        pos_dapd = Me.BindingContext(ds, "PeriodDate")
        pos_dald = Me.BindingContext(ds, "Loandetail")
        pos_dagt = Me.BindingContext(ds, "Guarantor")

        AddHandler pos_na.PositionChanged, AddressOf PosNa_PositionChanged
        AddHandler pos_nal.PositionChanged, AddressOf PosNaL_PositionChanged

        ' Enables the input boxes to match whichever mode option is checked at load.
        chkChange()

        Me.LoaddataSelect()
        Me._SetEnable(False)

        Me.GetMaster()
        cboLoan.SetDataBinding(ds, "Master_Loan")
        CType(GridEX_Guarantor.DropDowns(0), GridEX).SetDataBinding(ds, "PersonDetail")

        Me.ButtonBar1.Groups(0).ContainerControl.Controls.Add(GridEX_ShowPerson)
        Me.GridEX_ShowPerson.Dock = DockStyle.Fill


        Me.GridEX1.SetDataBinding(ds, "PeriodDate")

        Me.GridEX_Laon.SetDataBinding(ds, "Loandetail")
        Me.GridEX_LoanHistory.SetDataBinding(ds, "navigation_loan")
        Me.GridEX_Guarantor.SetDataBinding(ds, "Guarantor")

        ' Paid schedule rows and paid loans in the history grid show in blue text.
        Dim cdLoanHistory As New GridEXFormatCondition(Me.GridEX_Laon.RootTable.Columns("StatusPayComplete"), ConditionOperator.Equal, True)
        cdLoanHistory.FormatStyle.ForeColor = Color.Blue
        cdLoanHistory.FormatStyle.BackColor = Color.White
        Me.GridEX_Laon.RootTable.FormatConditions.Add(cdLoanHistory)

        Dim cdLoanHistory1 As New GridEXFormatCondition(Me.GridEX_LoanHistory.RootTable.Columns("StatusLoan_Pay"), ConditionOperator.Equal, True)
        cdLoanHistory1.FormatStyle.ForeColor = Color.Blue
        cdLoanHistory1.FormatStyle.BackColor = Color.White
        Me.GridEX_LoanHistory.RootTable.FormatConditions.Add(cdLoanHistory1)


        ' Sorts the cut-off grid ascending on its second column, which sets the order in which
        ' CalDate walks the cut-off rows.
        GridEX1.RootTable.SortKeys.Clear()
        GridEX1.RootTable.SortKeys.Add(New GridEXSortKey(GridEX1.RootTable.Columns(1), Janus.Windows.GridEX.SortOrder.Ascending))
        ' The English language setting relabels the listed controls through SetCtrl.
        If Lang = "E" Then
            SetCtrl(Me, Me.ButtonBar1, Me.ButtonBarContainerControl1, Me.GroupBox_LoanHead, Me.grb_charge, Me.GroupBox_LoanDetail, _
                Me.GridEX_Laon, Me.TabPage1, Me.GroupBox_Guarantor, Me.TabPage7, Me.GridEX_Guarantor, Me.TabPage2, Me.GroupBox_History, Me.GridEX_LoanHistory)

        End If

    End Sub

    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        CalLoan()


    End Sub

    ''' <summary>
    ''' Enter with a non-empty code loads the person. calCredit runs on every key release.
    ''' </summary>
    Private Sub txtPersonCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPersonCode.KeyUp
        If e.KeyCode = Keys.Enter Then
            If txtPersonCode.Text = "" Then
            Else
                FindPerson()
                txtPersonID.Focus()
                cboLoan.Focus()
            End If
        End If
        calCredit()

    End Sub

    Private Sub txtPersonCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonCode.LostFocus
        If txtPersonCode.Text = "" Then
        Else
            txtPersonID.Focus()
            cboLoan.Focus()
        End If
        calCredit()
    End Sub

    Private Sub OptPeriod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptPeriod.CheckedChanged
        chkChange()

    End Sub

    ''' <summary>
    ''' Enter recalculates; focus moves to the period box after any key is released, not only Enter.
    ''' </summary>
    Private Sub NudLoanMoney_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NudLoanMoney.KeyUp
        If e.KeyCode = Keys.Enter Then
            CalChkChange()
        End If
        NudLoanPeriod.Focus()
    End Sub

    Private Sub NudLoanPeriod_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NudLoanPeriod.KeyUp
        If e.KeyCode = Keys.Enter Then
            CalChkChange()
        End If
        NudLoanMoney.Focus()
    End Sub

    Private Sub NudLoanRequest_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NudLoanRequest.KeyUp
        ' Recalculation is skipped while both the period count and the amount per period are 0.
        If NudLoanPeriod.Value = 0 And NudLoanMoney.Value = 0 Then

        Else
            If e.KeyCode = Keys.Enter Then
                CalChkChange()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected loan type's Loan_Interest into the charge box and refreshes the credit
    ''' figures for that type.
    ''' </summary>
    Private Sub cboLoan_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLoan.CloseUp
        NudCharge.Value = cboLoan.DropDownList.GetValue("Loan_Interest")
        calCredit()

        NudCharge.Focus()
    End Sub

    Private Sub btnSearchPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchPerson.Click
        ChkForm = "Find"
        Dim _Search As New frmSearchPerson2
        _Search.ShowDialog()
        _Search.Dispose()
        ' An empty PersonCode after the dialog closes leaves the current person unchanged.
        If PersonCode <> "" Then
            txtPersonCode.Text = PersonCode
            FindPerson()
            calCredit()
        End If
    End Sub


    ''' <summary>
    ''' Any override left in the shared tmpPay fields after the dialog closes is used by CalLoan
    ''' through CalDate. The fields are then reset here so the override does not carry into a later
    ''' calculation.
    ''' </summary>
    Private Sub btnAddRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRecord.Click
        ChkForm = "Other"
        Dim _AddTemp As New frmAddLoan
        _AddTemp.ShowDialog()
        _AddTemp.Dispose()
        CalLoan()
        tmpPayDate_obj = Nothing
        tmpPayType_obj = False
        tmpPayValue_obj = 0
        tmpRemark_obj = ""
    End Sub

    Private Sub GridEX_LoanHistory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX_LoanHistory.DoubleClick
        Me.TabControl1.SelectedIndex = 0
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        ' The loan table dialog opens only when the form is not in add status.
        If StatusText.Text <> MsgSta.เพิ่ม Then

            ChkForm = "Other"
            Dim _FormTable As New frmShowTableLoan
            _FormTable.ShowDialog()
            _FormTable.Dispose()

        End If
    End Sub

    Private Sub txtPersonCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonCode.TextChanged

    End Sub

    ''' <summary>
    ''' Moves each unpaid schedule row one month later. AddMonths clamps to the month's end, so 31
    ''' Jan becomes 28 or 29 Feb.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        GridEX_Laon.MoveFirst()
        For index As Integer = 0 To GridEX_Laon.RowCount - 1

            If Not GridEX_Laon.GetValue("StatusPayComplete") = True Then


                GridEX_Laon.SetValue("PayDate", CDate(GridEX_Laon.GetValue("PayDate")).AddMonths(1))

            End If
            GridEX_Laon.MoveNext()
        Next


    End Sub

    Private Sub GridEX_Laon_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX_Laon.FormattingRow

    End Sub

    Private Sub NudLoanPeriod_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NudLoanPeriod.ValueChanged

    End Sub

    Private Sub cboLoan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLoan.Click

    End Sub

    Private Sub NudLoanMoney_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NudLoanMoney.ValueChanged

    End Sub

    ''' <summary>
    ''' Passes the current schedule row's date, id and paid flag to the status dialog through shared
    ''' fields, then calls Fill on the Loandetail adapter once the dialog closes.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        PayDetailDate = GridEX_Laon.GetValue("PayDate")
        PayID = GridEX_Laon.GetValue("PersonLoanDetail_ID")
        statuschange = GridEX_Laon.GetValue("StatusPayComplete")
        Dim mCheckInout As New frmUpdateStatus
        mCheckInout.ShowDialog()
        da("Loandetail").Fill()
    End Sub


    Private Sub GridEX_Guarantor_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX_Guarantor.FormattingRow


    End Sub

    Private Sub MenuItem_Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Clear.Click
        GridEX_ShowPerson.RootTable.Groups.Clear()
    End Sub

    Private Sub MenuItem_Position_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Position.Click
        SetGroup("PositionID")
    End Sub

    Private Sub MenuItem_Cmb1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Cmb1.Click
        SetGroup("Cmb1ID")
    End Sub

    Private Sub MenuItem_Cmb2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Cmb2.Click
        SetGroup("Cmb2ID")
    End Sub

    Private Sub MenuItem_Cmb3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Cmb3.Click
        SetGroup("Cmb3ID")
    End Sub

    Private Sub MenuItem_Cmb4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Cmb4.Click
        SetGroup("Cmb4ID")
    End Sub

    Private Sub MenuItem_Cmb5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Cmb5.Click
        SetGroup("Cmb5ID")
    End Sub

    Private Sub MenuItem_Cmb6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Cmb6.Click
        SetGroup("Cmb6ID")
    End Sub

    ''' <summary>
    ''' Adds a grouping level of the person list on the given column, shown by its text.
    ''' </summary>
    Private Sub SetGroup(ByVal column As String)
        Dim Tmp As New Janus.Windows.GridEX.GridEXGroup
        Tmp.Column = GridEX_ShowPerson.RootTable.Columns.Item(column)
        Tmp.GroupPrefix = ""
        GridEX_ShowPerson.RootTable.Groups.Add(Tmp)
        Tmp.GroupInterval = Janus.Windows.GridEX.GroupInterval.Text
    End Sub

    ''' <summary>
    ''' Names the organisation-level items after the company's level labels; a level without a
    ''' label is hidden.
    ''' </summary>
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        Dim items() As MenuItem = {MenuItem_Cmb1, MenuItem_Cmb2, MenuItem_Cmb3, MenuItem_Cmb4, MenuItem_Cmb5, MenuItem_Cmb6}
        ' The six items map to entries 0 to 5 of LabelE or LabelT, depending on the language
        ' setting.
        For i As Integer = 0 To 5
            If Lang = "E" Then
                items(i).Text = LabelE(i)
            Else
                items(i).Text = LabelT(i)
            End If
            items(i).Visible = (items(i).Text <> "")
        Next
    End Sub
End Class
