' Drives a car-loan welfare form. The load handler builds adapters, fills the DataSet, binds grids
' and combos to its tables by the names in TableEnumeration, and takes CurrencyManagers for six of
' those tables. The other handlers react to person lookup, loan entry and master-data edits.
' CalLoan is the core: it builds or trims the installment schedule in GridEX_Laon to the period
' count, seeding from DateTimePicker1 and the requested amount, then chaining each new row from
' the previous row's PayDate and PayRemain through CalDate. CalLoan reads pos_da, which only the
' load handler assigns, so it must not run before the form has loaded. Option Compare Text makes
' every string comparison in this file case-insensitive, such as the empty-text and status checks.
Option Compare Text

Partial Public Class frmWelfareCar
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonBar1 As Janus.Windows.ButtonBar.ButtonBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents NudLoanPeriod As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudLoanRequest As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudLoanMoney As System.Windows.Forms.NumericUpDown
    Friend WithEvents GridEX_Guarantor As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX_LoanHistory As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX_ShowPerson As Janus.Windows.GridEX.GridEX
    Friend WithEvents StatusText As System.Windows.Forms.StatusBarPanel
    Friend WithEvents grb_charge As System.Windows.Forms.GroupBox
    Friend WithEvents mccInsure As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccCarColor As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccCarType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents numCarTax As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboLoan As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Shared scratch values for a payment entry. btnAddRecord_Click resets them to Nothing, False,
    ''' 0 and an empty string once the add dialog closes and the schedule is recalculated. Because
    ''' they are Shared, every instance of this form sees the same values.
    ''' </summary>
    Friend Shared tmpPayDate_obj As Object
    Friend Shared tmpPayValue_obj As Object
    Friend Shared tmpPayType_obj As Object
    Friend Shared tmpRemark_obj As Object

    ''' <summary>
    ''' Holds the DataSet table names and key column names as constants, so bindings,
    ''' CurrencyManagers and adapter lookups all use the same strings. ID is the only instance
    ''' member.
    ''' </summary>
    Private Structure TableEnumeration
        Public ID As String
        Public Const NA As String = "navigation_person"
        Public Const NA_L As String = "navigation_loan"
        Public Const DA As String = "PersonLoan"
        Public Const DA_PD As String = "PeriodDate"
        Public Const DA_LD As String = "Loandetail"
        Public Const DA_GT As String = "Guarantor"
        Public Const DA_GTSAVE As String = "DA_GTShow"
        Public Const PN_DT As String = "PersonDetail"
        Public Const MT_L As String = "Master_Loan"
        Public Const MT_CT As String = "CarType"
        Public Const MT_CC As String = "CarColor"
        Public Const MT_CI As String = "CarInsure"
        Public Const PK As String = "Personloan_id"
        Public Const PK_Person As String = "PersonID"
    End Structure

    ''' <summary>
    ''' Rebuilds or adjusts the installment schedule held in the Loandetail table. It stops when
    ''' CalChkChange sets ckCalError. The target row count is Val(NudLoanPeriod.Text); Val of
    ''' non-numeric text is 0, which in the empty-schedule case gives Countloop -1 and no
    ''' iterations.
    ''' </summary>
    Private Sub CalLoan()
        CalChkChange()
        If ckCalError Then
            Return
        End If
        clsGrid()

        Dim i As Integer
        Dim Loan_remain As Integer
        Dim Countloop As Integer

        ' An empty PeriodDate grid ends the calculation with an information message, so no rows
        ' are built.
        If Me.GridEX1.RowCount = 0 Then
            MessageBox.Show("กรุณาระบุวันตัดงวดเงินกู้", "ผลการทำงาน", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Empty schedule: build it from scratch. For example, a period of 12 gives Countloop 11
        ' and up to 12 passes. Pass 0 seeds the first row from the picker date and the requested
        ' amount, and each later pass continues from the last row. The loop stops early once the
        ' last row's PayRemain is 0.
        If Me.GridEX_Laon.RowCount <= 0 Then
            Dim Loop1 As Integer
            Countloop = CType((Val(NudLoanPeriod.Text) - 1), Integer)
            For Loop1 = 0 To Countloop

                ' MoveLast puts the grid on the newest row, so the GetValue calls below read the
                ' installment CalDate just added.
                Me.GridEX_Laon.MoveLast()
                If Loop1 = 0 Then
                    CalDate(Me.DateTimePicker1.Value.Date, NudLoanRequest.Text, True)
                Else

                    ' When the latest installment is flagged as paid in full, the current
                    ' PersonLoan row, found through pos_da, is marked StatusLoan_Pay = 1.
                    If Me.GridEX_Laon.GetValue("StatusPayComplete") Then
                        ds.Tables(TableEnumeration.DA).Rows(Me.pos_da.Position)("StatusLoan_Pay") = 1
                    End If

                    If Me.GridEX_Laon.GetValue("PayRemain") = 0 Then
                        Exit For
                    End If
                    CalDate(Me.GridEX_Laon.GetValue("PayDate"), Me.GridEX_Laon.GetValue("PayRemain"), False)
                End If
            Next
        Else
            ' Schedule longer than the period: drop rows from the end. For example, 15 rows with a
            ' period of 12 gives Countloop 3, so up to three trailing rows are removed. A row
            ' whose StatusPayComplete is True is left in place.
            If Me.GridEX_Laon.RowCount > Val(NudLoanPeriod.Text) Then
                Countloop = CType((Me.GridEX_Laon.RowCount - Val(NudLoanPeriod.Text)), Integer)
                Dim Loop1 As Integer
                For Loop1 = 0 To Countloop - 1
                    Me.GridEX_Laon.MoveLast()
                    If Me.GridEX_Laon.GetValue("StatusPayComplete") = False Then
                        DeleteRow(GridEX_Laon)
                    End If
                    ' UpdateData pushes the grid's pending change to the bound table after each
                    ' pass, before the next MoveLast.
                    Me.GridEX_Laon.UpdateData()
                Next
            Else
                ' Schedule shorter than the period: append rows that continue from the last one.
                ' For example, 9 rows with a period of 12 gives Countloop 3, so up to three more
                ' installments, again stopping early when PayRemain reaches 0. When the counts are
                ' equal, nothing changes.
                If Val(NudLoanPeriod.Text) > Me.GridEX_Laon.RowCount Then
                    Countloop = CType((Val(NudLoanPeriod.Text) - Me.GridEX_Laon.RowCount), Integer)

                    Dim Loop1 As Integer
                    For Loop1 = 0 To Countloop - 1

                        Me.GridEX_Laon.MoveLast()
                        If Me.GridEX_Laon.GetValue("StatusPayComplete") Then
                            ds.Tables(TableEnumeration.DA).Rows(Me.pos_da.Position)("StatusLoan_Pay") = 1
                        End If

                        If Me.GridEX_Laon.GetValue("PayRemain") = 0 Then
                            Exit For
                        End If
                        CalDate(Me.GridEX_Laon.GetValue("PayDate"), Me.GridEX_Laon.GetValue("PayRemain"), False)
                    Next
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Data access and navigation are set up and the data loaded before any binding. Only the two
    ''' navigation CurrencyManagers get PositionChanged handlers. GetMaster runs before the combos
    ''' are bound to the master tables.
    ''' </summary>
    Private Sub frmWelfareBank_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0

        Me.StatusText.Text = Module1.MsgSta.ปกติ
        _CreateAdapter()
        LoadNavigation()
        _SetGrdNavigation()
        CkloadData()


        Me.SetDataBindings(Me.GroupBox_LoanHead, Me.grb_charge)

        pos_na = CType(Me.BindingContext(Me.ds, TableEnumeration.NA), CurrencyManager)
        pos_nal = CType(Me.BindingContext(Me.ds, TableEnumeration.NA_L), CurrencyManager)
        pos_da = CType(Me.BindingContext(Me.ds, TableEnumeration.DA), CurrencyManager)
        pos_dapd = CType(Me.BindingContext(Me.ds, TableEnumeration.DA_PD), CurrencyManager)
        pos_dald = CType(Me.BindingContext(Me.ds, TableEnumeration.DA_LD), CurrencyManager)
        pos_dagt = CType(Me.BindingContext(Me.ds, TableEnumeration.DA_GT), CurrencyManager)

        AddHandler pos_na.PositionChanged, New EventHandler(AddressOf PosNa_PositionChanged)
        AddHandler pos_nal.PositionChanged, New EventHandler(AddressOf PosNaL_PositionChanged)


        chkChange()
        LoaddataSelect()
        _SetEnable(False)
        GetMaster()


        Me.cboLoan.SetDataBinding(ds, TableEnumeration.MT_L)

        CType(GridEX_Guarantor.DropDowns.Item(0), Janus.Windows.GridEX.GridEX).SetDataBinding(ds, TableEnumeration.PN_DT)

        ' GridEX_ShowPerson is moved into the first ButtonBar group's container and docked to fill
        ' it.
        Me.ButtonBar1.Groups.Item(0).ContainerControl.Controls.Add(Me.GridEX_ShowPerson)
        Me.GridEX_ShowPerson.Dock = DockStyle.Fill

        Me.mccCarColor.SetDataBinding(ds, TableEnumeration.MT_CC)
        Me.mccCarType.SetDataBinding(ds, TableEnumeration.MT_CT)
        Me.mccInsure.SetDataBinding(ds, TableEnumeration.MT_CI)

        Me.GridEX1.SetDataBinding(ds, TableEnumeration.DA_PD)
        Me.GridEX_Laon.SetDataBinding(ds, TableEnumeration.DA_LD)
        Me.GridEX_LoanHistory.SetDataBinding(ds, TableEnumeration.NA_L)
        Me.GridEX_Guarantor.SetDataBinding(ds, TableEnumeration.DA_GT)

        ' Rows whose StatusPayComplete equals True show blue text on a white background in the
        ' schedule grid.
        Dim fc As Janus.Windows.GridEX.GridEXFormatCondition
        fc = New Janus.Windows.GridEX.GridEXFormatCondition(GridEX_Laon.RootTable.Columns("StatusPayComplete"), Janus.Windows.GridEX.ConditionOperator.Equal, True)
        fc.FormatStyle.ForeColor = Color.Blue
        fc.FormatStyle.BackColor = Color.White

        GridEX_Laon.RootTable.FormatConditions.Add(fc)

        ' GridEX1 is sorted ascending on its second column (index 1), replacing any existing sort
        ' keys.
        Me.GridEX1.RootTable.SortKeys.Clear()
        Me.GridEX1.RootTable.SortKeys.Add(New Janus.Windows.GridEX.GridEXSortKey(GridEX1.RootTable.Columns(1), Janus.Windows.GridEX.SortOrder.Ascending))

    End Sub


    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click

        CalLoan()

    End Sub


    ''' <summary>
    ''' Enter with a non-empty code looks the person up. calCredit runs on every key release,
    ''' whatever the key.
    ''' </summary>
    Private Sub txtPersonCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPersonCode.KeyUp

        If e.KeyCode = Keys.Enter Then
            If txtPersonCode.Text = "" Then
            Else
                FindPerson()
            End If
        End If
        calCredit()

    End Sub

    ''' <summary>
    ''' Leaving the box repeats the lookup, so a code confirmed with Enter is looked up again when
    ''' focus moves away.
    ''' </summary>
    Private Sub txtPersonCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonCode.LostFocus
        If txtPersonCode.Text = "" Then
        Else
            FindPerson()
        End If
        calCredit()
    End Sub

    Private Sub OptPeriod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptPeriod.CheckedChanged
        chkChange()
    End Sub

    Private Sub NudLoanMoney_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NudLoanMoney.KeyUp
        If e.KeyCode = Keys.Enter Then
            CalChkChange()
        End If
    End Sub

    Private Sub NudLoanPeriod_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NudLoanPeriod.KeyUp
        If e.KeyCode = Keys.Enter Then
            CalChkChange()
        End If
    End Sub

    ''' <summary>
    ''' Keys are ignored while both period and amount are zero; otherwise Enter recalculates like
    ''' the other two amount boxes.
    ''' </summary>
    Private Sub NudLoanRequest_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NudLoanRequest.KeyUp

        If (NudLoanPeriod.Value = 0) And (NudLoanMoney.Value = 0) Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            CalChkChange()
        End If

    End Sub

    ''' <summary>
    ''' ChkForm is set to "Find" before the search dialog opens. After it closes, a non-empty
    ''' PersonCode is copied into the box, looked up, and the credit recalculated.
    ''' </summary>
    Private Sub btnSearchPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchPerson.Click
        ChkForm = "Find"
        Dim frm As New frmSearchPerson
        frm.ShowDialog()
        frm.Dispose()
        If PersonCode <> "" Then
            txtPersonCode.Text = PersonCode
            FindPerson()
            calCredit()
        End If
    End Sub

    ''' <summary>
    ''' Opens the add-loan dialog with ChkForm "Car" and recalculates the schedule. It then clears
    ''' the shared tmp fields so the next addition starts from empty values.
    ''' </summary>
    Private Sub btnAddRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRecord.Click
        ChkForm = "Car"
        Dim frm As New frmAddLoan
        frm.ShowDialog()
        frm.Dispose()
        CalLoan()
        tmpPayDate_obj = Nothing
        tmpPayType_obj = False
        tmpPayValue_obj = 0
        tmpRemark_obj = ""
    End Sub

    Private Sub GridEX_LoanHistory_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridEX_LoanHistory.DoubleClick
        TabControl1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The loan table dialog opens only when the status panel is not showing Module1.MsgSta.เพิ่ม.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If Me.StatusText.Text = Module1.MsgSta.เพิ่ม Then
        Else
            ChkForm = "Car"
            Dim frm As New frmShowTableLoan
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Copies Loan_Interest and Loan_Tax from the chosen master loan row into the charge and tax
    ''' boxes. A NumericUpDown throws ArgumentOutOfRangeException for a value outside its Minimum
    ''' and Maximum.
    ''' </summary>
    Private Sub cboLoan_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLoan.CloseUp
        Me.NudCharge.Value = CType(Me.cboLoan.DropDownList.GetValue("Loan_Interest"), Decimal)
        Me.numCarTax.Value = CType(Me.cboLoan.DropDownList.GetValue("Loan_Tax"), Decimal)
    End Sub


    ''' <summary>
    ''' After the car-type dialog closes, the CarType adapter entry is filled again so mccCarType
    ''' reflects any edits.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim frm As New frmCarType
        frm.ShowDialog()
        frm.Dispose()
        Me.da.Item(TableEnumeration.MT_CT).Fill()

    End Sub

    ''' <summary>
    ''' Same pattern for insurance: the CarInsure table is refilled for mccInsure.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim frm As New frmCarInsure
        frm.ShowDialog()
        frm.Dispose()
        Me.da.Item(TableEnumeration.MT_CI).Fill()

    End Sub

    ''' <summary>
    ''' Same pattern for colours: the CarColor table is refilled for mccCarColor.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New frmCarColor
        frm.ShowDialog()
        frm.Dispose()
        Me.da.Item(TableEnumeration.MT_CC).Fill()

    End Sub

    Private Sub ButtonItem3_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem3.Activate

    End Sub

    Private Sub GridEX_LoanHistory_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX_LoanHistory.FormattingRow

    End Sub
End Class
