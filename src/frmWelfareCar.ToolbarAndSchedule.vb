' Drives the car-loan form. The toolbar handler adds, edits, deletes, saves, cancels, steps
' through and searches loans held in the shared dataset ds. In ds, PersonLoan rows own Loandetail,
' PeriodDate and Guarantor child rows through relations set up once in LoaddataSelect. The shared
' flag chkPos_noEvent is raised around delete, save, cancel and step actions so the
' position-change handlers skip their pending-edit check, and it is lowered before CkloadData
' refreshes the view. CalChkChange derives the instalment or the period count, and CalDate then
' builds the repayment schedule in LoanDetail with daily interest and tax.
Option Compare Text
Imports Tiger.Mydata
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX


Partial Public Class frmWelfareCar
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Daily interest amount, written by calInterestDay and read by CalDate right after each call.
    ''' </summary>
    Dim InterestDay As Double
    ''' <summary>
    ''' Loan key of the first LoanDetail row, captured by clsGrid before it deletes rows.
    ''' </summary>
    Dim LoanID As String
    ''' <summary>
    ''' Builds the select text that FindPerson passes to da.GetDataset.
    ''' </summary>
    Dim SelectQuery_Cls As New Cls_SelectQuery
    ''' <summary>
    ''' Daily tax amount, written by calTaxDay and read by CalDate right after each call.
    ''' </summary>
    Dim TaxDay As Double

    ''' <summary>
    ''' Returns True when any of PersonLoan, Loandetail, PeriodDate or Guarantor holds unsaved
    ''' changes, and the step buttons use this to stay on the current loan. EndCurrentEdit first
    ''' pushes any half-typed box value into its row, so GetChanges also sees edits not yet
    ''' committed. An exception raised while committing is swallowed, and the check still runs.
    ''' </summary>
    Private Function ckEditData_FormTextBox() As Boolean
        'ตรวจการแก้ไขใน PERSON
        Try
            BindingContext(ds, "PersonLoan").EndCurrentEdit()
            BindingContext(ds, "Loandetail").EndCurrentEdit()
            BindingContext(ds, "PeriodDate").EndCurrentEdit()
            BindingContext(ds, "Guarantor").EndCurrentEdit()
        Catch ex As Exception

        End Try
        Dim _check As Boolean = False


        If ds.Tables("PersonLoan").GetChanges() IsNot Nothing Then
            _check = True
        ElseIf ds.Tables("Loandetail").GetChanges() IsNot Nothing Then
            _check = True
        ElseIf ds.Tables("PeriodDate").GetChanges() IsNot Nothing Then
            _check = True
        ElseIf ds.Tables("Guarantor").GetChanges() IsNot Nothing Then
            _check = True
        End If

        If _check = True Then
        End If

        Return _check
    End Function

    ''' <summary>
    ''' Sets the toolbar to its normal state when the person navigation list has rows and to its
    ''' no-data state when it is empty. It is called after a delete, which can empty the list.
    ''' </summary>
    Private Sub _ToolbarADE()


        If BindingContext(ds, "navigation_person").Count > 0 Then
            ModuleToolBar.ToolsBarADECh(ToolBar1, mDBTypeCh.NORMAL)
        Else
            ModuleToolBar.ToolsBarADECh(ToolBar1, mDBTypeCh.NODATA)
        End If
    End Sub
    Private Sub _Click_Add()
        Me.txtPersonCode.Text = ""
        Label7.Text = ""
        TabControl1.SelectedIndex = 0

        ModuleToolBar.ToolsBarADECh(ToolBar1, mDBTypeCh.Add)
        ' Constraints are switched off because clearing PersonLoan while related child rows remain
        ' would be refused. All five tables are emptied before enforcement resumes, so nothing is
        ' left to fail the recheck.
        ds.EnforceConstraints = False

        ds.Tables("PersonLoan").Clear()
        ds.Tables("Loandetail").Clear()
        ds.Tables("PeriodDate").Clear()
        ds.Tables("navigation_loan").Clear()
        ds.Tables("Guarantor").Clear()


        ds.EnforceConstraints = True


        Dim dr As DataRow
        dr = ds.Tables("PersonLoan").NewRow
        ' GetMaxID gives a provisional key, and after the insert da_DataLoad_m_OnRowUpdated swaps
        ' in the key issued by the database.
        dr("Personloan_id") = ModulClass.GetMaxID
        ds.Tables("PersonLoan").Rows.Add(dr)
        ' The new loan starts with no edit pending: Mono's currency manager still edits the loan shown at
        ' open, and while it edits, each box that commits its value reloads every box from the row (the
        ' person found and the amounts typed were lost).
        pos_da.CancelCurrentEdit()


        ' Defaults come from the first row of each lookup table, and an empty table leaves its box
        ' as it was.
        If ds.Tables("Master_Loan").Rows.Count <> 0 Then
            NudCharge.Value = ds.Tables("Master_Loan").Rows(0)("Loan_Interest")
            numCarTax.Value = ds.Tables("Master_Loan").Rows(0)("Loan_Tax")
            cboLoan.Value = ds.Tables("Master_Loan").Rows(0)("Loan_Code")
        End If

        If ds.Tables("CarColor").Rows.Count <> 0 Then
            mccCarColor.Value = ds.Tables("CarColor").Rows(0)("CarColorCode")
        End If

        If ds.Tables("CarInsure").Rows.Count <> 0 Then
            mccInsure.Value = ds.Tables("CarInsure").Rows(0)("CarInsureCode")
        End If

        If ds.Tables("CarType").Rows.Count <> 0 Then
            mccCarType.Value = ds.Tables("CarType").Rows(0)("CarTypeCode")
        End If

    End Sub
    ''' <summary>
    ''' Dispatches on the toolbar item's Tag: 1 add, 2 edit, 3 delete, 4 save, 5 cancel, 6 to 9
    ''' first, previous, next and last, 10 search, and 13 close. Any other tag does nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As TD.SandBar.ToolBarItemEventArgs) Handles ToolBar1.ButtonClick

        Select Case e.Item.Tag

            Case 1 'เพิ่มข้อมูล
                _Click_Add()
                _SetEnable(True)
                StatusText.Text = MsgSta.เพิ่ม

            Case 2 'แก้ไข
                ModuleToolBar.ToolsBarADECh(ToolBar1, mDBTypeCh.Edit)
                _SetEnable(True)
                StatusText.Text = MsgSta.แก้ไข
                If StatusText.Text = MsgSta.แก้ไข Then
                    ' While editing, the person code box and its search button are locked so an
                    ' existing loan cannot be moved to another person. Cancel unlocks them again.
                    Me.txtPersonCode.Enabled = False
                    Me.btnSearchPerson.Enabled = False
                End If

            Case 3 'ลบข้อมูล
                ' Raised so the position-change handlers do not run their pending-edit check while
                ' rows are removed below.
                chkPos_noEvent = True
                If ds.Tables("PersonLoan").Rows.Count > 0 Then
                    ' The second button, No, is the default, so pressing Enter keeps the loan.
                    If System.Windows.Forms.MessageBox.Show("คุณต้องการที่จะลบข้อมูลใช่หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        chkPos_noEvent = False
                        Exit Sub
                    Else
                        ' The relations were created with constraints, whose default delete rule
                        ' cascades, so deleting the loan also marks its Loandetail, PeriodDate and
                        ' Guarantor rows deleted.
                        ds.Tables("PersonLoan").Rows(pos_da.Position).Delete()
                        ' A False result is handled as a completed save. The loan leaves the loan
                        ' list, the person leaves the person list once no loans remain, and
                        ' AcceptChanges drops the removed navigation rows. A True result rolls all
                        ' four tables back, which restores the cascaded child rows too.
                        If Data_SaveEdit() = False Then
                            pos_nal.RemoveAt(pos_nal.Position)
                            If pos_nal.Count = 0 Then
                                pos_na.RemoveAt(pos_na.Position)
                            End If
                            ds.Tables("navigation_loan").AcceptChanges()

                            ds.Tables("navigation_person").AcceptChanges()
                        Else
                            ds.Tables("PersonLoan").RejectChanges()

                            ds.Tables("Loandetail").RejectChanges()
                            ds.Tables("PeriodDate").RejectChanges()
                            ds.Tables("Guarantor").RejectChanges()
                        End If
                    End If
                End If
                _ToolbarADE()
                chkPos_noEvent = False
                CkloadData()


            Case 4 'บันทึก
                ' Moving focus through two boxes makes the box being edited lose focus and commit
                ' its value before the grids and Validate flush the rest.
                NudCharge.Focus()
                txtPersonID.Focus()
                ' A grid that cannot commit its pending row stops the save, and the form stays in
                ' its current mode.
                If GridEX_Laon.UpdateData() = False Then
                    Exit Sub
                End If
                If GridEX_Guarantor.UpdateData() = False Then
                    Exit Sub
                End If


                Me.Validate()
                chkPos_noEvent = True


                ' On a False result, an add in progress is followed by a fresh blank loan so the
                ' next one can be typed at once.
                If Data_SaveEdit() = False Then

                    'กลับหน้าใหม่
                    If StatusText.Text = MsgSta.เพิ่ม Then
                        _Click_Add()
                    End If
                Else

                End If
                chkPos_noEvent = False


            Case 5 'ยกเลิก
                chkPos_noEvent = True
                ' Refetch discards pending grid edits before the navigation lists are reloaded.
                GridEX_Laon.Refetch()
                GridEX1.Refetch()
                GridEX_Guarantor.Refetch()

                Call LoadNavigation()

                _SetEnable(False)

                Try
                    ' Failures from MoveFirst, such as on an empty list, are ignored so the reset
                    ' still completes.
                    GridEX_ShowPerson.MoveFirst()
                Catch ex As Exception

                Finally
                End Try

                chkPos_noEvent = False
                CkloadData()

                StatusText.Text = MsgSta.ปกติ

                If StatusText.Text = MsgSta.ปกติ Then
                    txtPersonCode.Enabled = True
                    btnSearchPerson.Enabled = True
                End If

            Case 6, 7, 8, 9 ' 6Fist 7Previous  8Next 9Last

                chkPos_noEvent = True
                GridEX_Laon.Refetch()
                GridEX1.Refetch()
                GridEX_Guarantor.Refetch()
                ' With unsaved changes the move is refused: the flag is lowered and the current
                ' loan stays shown.
                If ckEditData_FormTextBox() = True Then
                    chkPos_noEvent = False
                    Exit Sub
                End If

                Try
                    Select Case e.Item.Tag


                        Case 6 'first

                            GridEX_ShowPerson.MoveFirst()

                        Case 7 'Previous

                            ' From a group header row, the previous and next buttons jump to the
                            ' first row instead of stepping.
                            If GridEX_ShowPerson.GetRow.RowType = RowType.GroupHeader Then
                                GridEX_ShowPerson.MoveFirst()
                            Else
                                GridEX_ShowPerson.MovePrevious()
                            End If

                        Case 8 'NEXT

                            If GridEX_ShowPerson.GetRow.RowType = RowType.GroupHeader Then
                                GridEX_ShowPerson.MoveFirst()
                            Else
                                GridEX_ShowPerson.MoveNext()
                            End If


                        Case 9 'Last
                            GridEX_ShowPerson.MoveLast()

                    End Select
                Catch ex As Exception

                End Try

                chkPos_noEvent = False
                CkloadData()

            Case 10 'ค้นหา
                ModulClass.ChkForm = "Car"
                ModulClass.SearchForm = "Car"
                Dim frm As New frmSearchPerson2
                frm.ShowDialog()
                frm.Dispose()

                ' ckID is read after the dialog closes. When it is not empty, it is converted to
                ' Decimal and looked up in the person grid's PersonID column.
                If ckID <> "" Then
                    Dim ck As Decimal = ckID


                    If GridEX_ShowPerson.Find(GridEX_ShowPerson.RootTable.Columns("PersonID"), ConditionOperator.Equal, ck) Then

                    End If
                End If

            Case 13 ' ออก
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Binds the person grid to navigation_person and selects its first row.
    ''' </summary>
    Private Sub _SetGrdNavigation()
        GridEX_ShowPerson.SetDataBinding(ds, "navigation_person")
        GridEX_ShowPerson.MoveFirst()
    End Sub

    Private Sub _GetPerson()

    End Sub

    ''' <summary>
    ''' Prepares the loan tables: each child row must carry a Personloan_id, new rows get company,
    ''' user and zero-money defaults, and three relations tie PersonLoan to its children. A second
    ''' call would fail, because relation names must be unique in the dataset.
    ''' </summary>
    Private Sub LoaddataSelect()
        _GetPerson()

        'ตั้งค่า Default ของ PersonLoan
        With ds.Tables("PersonLoan")
            .Columns("Personloan_id").AllowDBNull = False
            .Columns("CompanyID").DefaultValue = ModulClass.CompanyID
            .Columns("UserName").DefaultValue = ModulClass.UserName
            .Columns("LoanPay_Period").DefaultValue = 0
            .Columns("LoanPay_Money").DefaultValue = 0

            .Columns("charge").DefaultValue = 0
            .Columns("Loan_Request").DefaultValue = 0
            .Columns("StatusLoan_Pay").DefaultValue = 0
            .Columns("Loan_Tax").DefaultValue = 0
            .Columns("DownValue").DefaultValue = 0


            ' Today's date is fixed when this runs, so a form left open past midnight still stamps
            ' new loans with the earlier date.
            .Columns("LoanApprove_Date").DefaultValue = Today.Date()
            .Columns("LoanReceive_Date").DefaultValue = Today.Date()
        End With

        With ds.Tables("Loandetail")
            .Columns("Personloan_id").AllowDBNull = False
            .Columns("StatusPayComplete").DefaultValue = False
            .Columns("UserName").DefaultValue = ModulClass.UserName
        End With

        With ds.Tables("PeriodDate")
            .Columns("Personloan_id").AllowDBNull = False
     
            .Columns("UserName").DefaultValue = ModulClass.UserName
        End With

        With ds.Tables("Guarantor")
            .Columns("Personloan_id").AllowDBNull = False
        
            .Columns("UserName").DefaultValue = ModulClass.UserName
        End With



        ' Because these relations enforce constraints, each child row needs a PersonLoan row with
        ' the same Personloan_id, and a key change on the loan cascades into its children.
        ds.Relations.Add("da_dapd", ds.Tables("PersonLoan").Columns("Personloan_id"), ds.Tables("PeriodDate").Columns("Personloan_id"), True)
        ds.Relations.Add("da_dald", ds.Tables("PersonLoan").Columns("Personloan_id"), ds.Tables("Loandetail").Columns("Personloan_id"), True)

        ds.Relations.Add("da_dagt", ds.Tables("PersonLoan").Columns("Personloan_id"), ds.Tables("Guarantor").Columns("Personloan_id"), True)
        TabControl1.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Handles both the period grid and the guarantor grid. sender is late-bound, so GetRow and
    ''' SetValue are resolved at run time on whichever grid raised the event.
    ''' </summary>
    Private Sub GridEX1_AddingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX1.AddingRecord, GridEX_Guarantor.AddingRecord

        If sender.GetRow.RowType = RowType.NewRecord Then
            ' A new period or guarantor row is linked to the first PersonLoan row.
            sender.SetValue("PersonLoan_ID", ds.Tables("PersonLoan").Rows(0)("Personloan_id"))
        End If
    End Sub

    ''' <summary>
    ''' Runs after the data adapter writes each row, with sender carrying the table name as a
    ''' string. Under Option Compare Text, that name is compared case-insensitively.
    ''' </summary>
    Private Sub da_DataLoad_m_OnRowUpdated(ByVal sender As Object, ByVal e As Tiger.Mydata.OrmEventArgs) Handles da.m_OnRowUpdated


        If sender = "PersonLoan" AndAlso e.m_StatementType = StatementType.Insert Then
            ' The row is found by its provisional key, which is built into a filter expression.
            ' Writing the new key then cascades through the relations to child rows still holding
            ' the provisional one.
            Dim dr() As DataRow = ds.Tables("PersonLoan").Select("Personloan_id = " & e.m_Row("Personloan_id"))

            If dr.Length > 0 Then
                dr(0)("Personloan_id") = e.m_NewID
            End If

        ElseIf e.m_StatementType = StatementType.Insert Then
            ' A child row takes its database-issued key too, so a later save in this sitting that
            ' changes or deletes it finds it.
            Select Case sender
                Case "Loandetail" : e.m_Row("PersonLoanDetail_ID") = e.m_NewID
                Case "PeriodDate" : e.m_Row("PeriodDateID") = e.m_NewID
                Case "Guarantor" : e.m_Row("ID") = e.m_NewID
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Does nothing on an empty list. With the flag lowered, it first commits pending box edits
    ''' through ckEditData_FormTextBox, ignoring the result, and then reloads the shown data.
    ''' </summary>
    Private Sub PosNa_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If pos_na.Count > 0 Then

            If chkPos_noEvent = False Then
                ckEditData_FormTextBox()
            End If

            CkloadData()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for the loan list, but it reloads only the loan part through CkloadData_Loan.
    ''' </summary>
    Private Sub PosNaL_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If pos_nal.Count > 0 Then
            If chkPos_noEvent = False Then
                ckEditData_FormTextBox()
            End If

            CkloadData_Loan()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern when the period list moves, again reloading through CkloadData_Loan.
    ''' </summary>
    Private Sub PosDAPD_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If pos_dapd.Count > 0 Then
            If chkPos_noEvent = False Then
                ckEditData_FormTextBox()
            End If

            CkloadData_Loan()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the typed person code. On a match it shows the first match's description and fills
    ''' PersonID and the ID box; otherwise it warns and selects the code for retyping.
    ''' </summary>
    Private Sub FindPerson()
        Try
            ' Clearing fails when the table does not exist yet, and that error is ignored.
            ds.Tables("FindPerson").Clear()
        Catch ex As Exception

        End Try

        ' Single quotes in the code are doubled so the text stays one SQL string literal.
        da.GetDataset(ds, "FindPerson", SelectQuery_Cls.Load_Person(" and PersonCode='" & txtPersonCode.Text.Replace("'", "''") & "' "))
        Try
            If ds.Tables("FindPerson").Rows.Count > 0 Then

                Label7.Text = ds.Tables("FindPerson").Rows(0)("PersonDesc1")
                PersonID = ds.Tables("FindPerson").Rows(0)("PersonID")
                txtPersonID.Text = PersonID
            Else
                StatusBar1.Panels(0).Text = "ไม่พบรหัสพนักงานนี้"
                MsgBox("ไม่พบรหัสพนักงานนี้ กรุณาตรวจสอบอีกครั้ง", MsgBoxStyle.Critical, "เตือน")
                txtPersonCode.Focus()
                txtPersonCode.SelectAll()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the daily interest in InterestDay as the principal times the yearly percent in
    ''' NudCharge, divided by 365. For example, 10000 at 7.3 gives 2.0 per day.
    ''' </summary>
    Public Function calInterestDay(ByVal Loan As Double)
        InterestDay = Loan * (NudCharge.Value / 100) / 365
    End Function
    ''' <summary>
    ''' Works the same way for tax with the percent in numCarTax. For example, 3060 at 3.65 gives
    ''' 0.306 per day.
    ''' </summary>
    Public Function calTaxDay(ByVal Loan As Double)
        TaxDay = Loan * (numCarTax.Value / 100) / 365
    End Function

    ''' <summary>
    ''' Deletes the loan grid rows whose StatusPayComplete is False and keeps the rows marked paid.
    ''' </summary>
    Private Sub clsGrid()

        GridEX_Laon.MoveFirst()
        If ds.Tables("LoanDetail").Rows.Count <> 0 Then
            Try
                LoanID = ds.Tables("LoanDetail").Rows(0)("PersonLoan_ID")
            Catch ex As Exception

            End Try
        End If

        ' The loop count is fixed from the row count at the start, and only a kept row advances
        ' the cursor with MoveNext.
        For i = 0 To GridEX_Laon.RowCount - 1

            If GridEX_Laon.GetValue("StatusPayComplete") = False Then
                ModulClass.DeleteRow(GridEX_Laon)
                GridEX_Laon.UpdateData()
            Else
                GridEX_Laon.MoveNext()
            End If
        Next
        GridEX_Laon.UpdateData()
    End Sub
    ''' <summary>
    ''' Appends instalment rows to LoanDetail, walking the period grid, until the loan grid holds as
    ''' many rows as NudLoanPeriod. Loan is the principal still owed, StartDate is the day interest
    ''' runs from, and NudLoanMoney is the regular instalment.
    ''' </summary>
    Private Sub CalDate(ByVal StartDate As DateTime, ByVal Loan As Double, ByVal ckFirstRow As Boolean)
        Dim TotalLoan As Double = NudLoanMoney.Value
        Dim tmpPayDate As Date
        Dim i As Integer
        GridEX1.MoveFirst()

        'วันที่ชำระงวดแรก
        For i = 0 To GridEX1.RowCount - 1

            ' The stop test comes before each row, so a schedule that is already full gets no new
            ' rows.
            If GridEX_Laon.RowCount = Val(NudLoanPeriod.Text) Then
                Exit Sub
            Else


                dr = ds.Tables("LoanDetail").NewRow


                Dim rPay As Integer
                ' Example: starting on 10 January with pay day 25 gives 25 January. That row
                ' becomes the new start, and since 25 is not later than 25, the next row falls on
                ' 25 February. A pay day missing from its month, such as 31 in April, falls back
                ' to the month's last day.
                If ckFirstRow = True Then
                    ' On the first instalment, and after each row added here, a pay day later than
                    ' the start day falls in the same month; otherwise it falls in the next month.
                    If GridEX1.GetValue("PeriodDate") > StartDate.Day Then
                        Try
                            tmpPayDate = New Date(StartDate.Year, StartDate.Month, GridEX1.GetValue("PeriodDate"))
                        Catch ex As Exception
                            rPay = DateTime.DaysInMonth(StartDate.Year, StartDate.Month)
                            tmpPayDate = New Date(StartDate.Year, StartDate.Month, rPay)
                        End Try
                    Else

                        Try

                            ' December rolls over to January of the next year.
                            If StartDate.Month = 12 Then
                                tmpPayDate = New Date(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                            Else
                                tmpPayDate = New Date(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))
                            End If

                        Catch ex As Exception

                            rPay = DateTime.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                            tmpPayDate = New Date(StartDate.Year, StartDate.Month + 1, rPay)
                        End Try
                    End If
                Else
                    Try
                        If StartDate.Month = 12 Then
                            tmpPayDate = New Date(StartDate.Year + 1, 1, GridEX1.GetValue("PeriodDate"))
                        Else
                            tmpPayDate = New Date(StartDate.Year, StartDate.Month + 1, GridEX1.GetValue("PeriodDate"))

                        End If
                    Catch ex As Exception
                        rPay = DateTime.DaysInMonth(StartDate.Year, StartDate.Month + 1)
                        tmpPayDate = New Date(StartDate.Year, StartDate.Month + 1, rPay)
                    End Try
                End If


                Dim days As Integer = 0

                ' When a preset pay date exists and is not later than the computed date, it wins,
                ' and its amount is this row's instalment. It is used for this one row only.
                If tmpPayDate_obj = Nothing Or CType(tmpPayDate_obj, Date).Date > tmpPayDate.Date Then

                    ' days counts from the previous date to this one and sets both the interest
                    ' and the tax for the row.
                    days = DateDiff(DateInterval.Day, StartDate.Date, tmpPayDate.Date)
                    dr("PayDate") = tmpPayDate.ToString("s")
                    dr("StatusPayPeriod") = False
                    If tmpPayType_obj = False Then
                        dr("StatusPayComplete") = False
                    Else
                        dr("StatusPayComplete") = True
                    End If

                Else

                    days = DateDiff(DateInterval.Day, StartDate.Date, CType(tmpPayDate_obj, Date).Date)
                    TotalLoan = tmpPayValue_obj
                    dr("PayDate") = CType(tmpPayDate_obj, Date).Date.ToString("s")
                    dr("StatusPayPeriod") = tmpPayType_obj
                    If tmpPayType_obj = False Then
                        dr("StatusPayComplete") = False
                    Else
                        dr("StatusPayComplete") = True
                    End If
                    ' Clearing the preset sends later rows back to the computed dates.
                    tmpPayDate_obj = Nothing
                    tmpPayType_obj = False

                End If
                ' Interest uses the principal still owed before this row. For example, 10000 owed
                ' at 7.3 percent over 30 days gives a PayCharge of 60.
                Call calInterestDay(Loan)
                dr("PayCharge") = InterestDay * days
                dr("nDay") = days
                ' When the instalment exceeds what is owed, the row pays only the remainder and
                ' PayRemain is zero; otherwise the row pays the instalment.
                If TotalLoan > Loan Then

                    Call calTaxDay(Loan + (InterestDay * days))
                    dr("PayTax") = TaxDay * days
                    dr("PayLoan") = Loan
                    dr("PayRemain") = 0
                    dr("PayAmount") = Loan + (InterestDay * days) + (TaxDay * days)

                Else
                    ' Tax is charged daily on principal plus interest. Continuing the example with
                    ' a 3000 instalment at 3.65 percent, tax of 0.306 a day gives PayTax 9.18,
                    ' PayLoan 3000, PayRemain 7000 and PayAmount 3069.18.
                    Call calTaxDay(TotalLoan + (InterestDay * days))
                    dr("PayTax") = TaxDay * days
                    dr("PayLoan") = TotalLoan
                    dr("PayRemain") = Loan - TotalLoan

                    dr("PayAmount") = TotalLoan + (InterestDay * days) + (TaxDay * days)

                End If
                Dim _LoanId As String = ds.Tables("PersonLoan").Rows(0)("Personloan_id")
                dr("PersonLoan_ID") = _LoanId

                ' The owed principal and the start date carry over to the next row. ckFirstRow is
                ' set so same-month pay days are allowed again.
                Loan = Loan - TotalLoan
                ds.Tables("LoanDetail").Rows.Add(dr)
                StartDate = CDate(dr("PayDate"))
                ckFirstRow = True
                GridEX1.MoveNext()

            End If
        Next

    End Sub
    ''' <summary>
    ''' In period mode it derives the instalment from the request and the period count; in amount
    ''' mode it derives the period count from the request and the instalment. Both round up: 10000
    ''' over 3 periods is 3333.33, so 3334, and 10000 at 3000 a month is 3.33, so 4 periods.
    ''' </summary>
    Private Sub CalChkChange()
        ckCalError = False
        Try
            If OptPeriod.Checked Then

                'หายอดผ่อนต่อเดือน
                NudLoanMoney.Value = Int(Val(NudLoanRequest.Value) / Val(NudLoanPeriod.Value))

                ' Mod 1 keeps the fractional part, so any remainder adds one.
                If (Val(NudLoanRequest.Value) / Val(NudLoanPeriod.Value)) Mod 1 > 0 Then
                    NudLoanMoney.Value = NudLoanMoney.Value + 1
                End If
                ' The box is disabled in this mode and never validates: its value goes to the row here.
                NudLoanMoney.DataBindings("Value").WriteValue()
            ElseIf OptNonPeriod.Checked Then
                'หาจำนวนงวด
                NudLoanPeriod.Value = Int((Val(NudLoanRequest.Value) / Val(NudLoanMoney.Value)))
                If (Val(NudLoanRequest.Value) / Val(NudLoanMoney.Value)) Mod 1 > 0 Then
                    NudLoanPeriod.Value = NudLoanPeriod.Value + 1
                End If
                ' The box is disabled in this mode and never validates: its value goes to the row here.
                NudLoanPeriod.DataBindings("Value").WriteValue()

            End If
        Catch ex As Exception
            ' ckCalError reports that the figures were not derived. A zero divisor ends here,
            ' because its infinite quotient cannot be stored in the box.
            ckCalError = True
            MessageBox.Show(ex.Message, "เตือน")
        End Try
    End Sub
    ''' <summary>
    ''' Enables the box the user types in for the chosen mode and disables the one CalChkChange
    ''' derives.
    ''' </summary>
    Private Sub chkChange()
        If OptPeriod.Checked Then
            NudLoanPeriod.Enabled = True
            NudLoanMoney.Enabled = False
        ElseIf OptNonPeriod.Checked Then
            NudLoanMoney.Enabled = True
            NudLoanPeriod.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Returns True after a warning when the loan type grid has no rows.
    ''' </summary>
    Private Function chkValueCtrl() As Boolean

        If GridEX1.RowCount = 0 Then
            MessageBox.Show("กรุณาระบุประเภทกู้", "เตือน")
            Return True
        End If

        ' Nothing converts to False for a Boolean return, so every other case returns False.
        Return Nothing
    End Function
    Private Sub calCredit()
        Dim loanCredit As ModulClass.chkLoanCredit

    End Sub
 
End Class
