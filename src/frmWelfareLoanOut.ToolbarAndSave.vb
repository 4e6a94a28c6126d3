' Manages a loan-out form that edits one personal loan in the DataSet ds, together with its
' payment schedule (Loandetail), period dates and guarantors. Toolbar clicks are dispatched by
' button tag. Add clears the four loan tables and starts a new PersonLoan row. Save commits bound
' edits, stamps the rows and writes all four tables in one transaction through Data_SaveEdit.
' Navigation moves through the person grid only when nothing is pending. LoaddataSelect must run
' once before use: it sets column defaults and the relations that carry the database-issued loan
' key from PersonLoan into its child rows. chkPos_noEvent is raised around moves the code makes
' itself, so the position handlers skip their pending-edit check.
Option Compare Text
Imports Tiger.Mydata
Imports System.ComponentModel
Imports Janus.Windows.GridEX
Imports SOrm
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmWelfareLoanOut
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusBar1 As NETXP.Controls.Bars.StatusBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label10 As System.Windows.Forms.Label

    Dim dr As DataRow
    ''' <summary>
    ''' Set by calInterestDay to the interest for one day on a given principal.
    ''' </summary>
    Private InterestDay As Double
    ''' <summary>
    ''' Builds the person query that FindPerson runs.
    ''' </summary>
    Dim SelectQuery_Cls As New Cls_SelectQuery
    Private LoanID As String
    Private numGuarantor As Integer 'จำนวนผู้ค้ำประกัน
    Private ckDupGua As Boolean 'เช็คถ้าเท่ากับจำนวนที่กำหนดไว้ไม่เพิ่ม
#Region "สั่งบันทึกข้อมูล"
    ''' <summary>
    ''' Pushes the bound controls into the rows, fills the derived and audit columns, and validates
    ''' through CheckValue. It then writes PersonLoan first and its three child tables after it, all
    ''' in one transaction. On any failure nothing is accepted, so the rows keep their pending state
    ''' and the user can correct and save again.
    ''' </summary>
    Private Function Data_SaveEdit() As Boolean
        ' เมื่อเรียกใช้ method นี้แล้ว return true แปลว่า มี error
        Dim tran As IDbTransaction = Nothing
        ' Ending the current edits first makes sure values still sitting in the controls are in
        ' the rows before they are read and saved.
        pos_da.EndCurrentEdit()
        pos_dapd.EndCurrentEdit()
        pos_dald.EndCurrentEdit()
        pos_dagt.EndCurrentEdit()
        Dim cn As IDbConnection = da.IConnection
        Dim newLoanID As String
        ' With no current loan row, the stamping and CheckValue are skipped and only the update
        ' below runs.
        If pos_da.Position <> -1 Then
            If ds.Tables("PersonLoan").Rows(pos_da.Position).RowState <> DataRowState.Unchanged Then
                With ds.Tables("PersonLoan")
                    .Rows(pos_da.Position)("Charge") = NudCharge.Value
                    .Rows(pos_da.Position)("LoanReceive_Date") = DateTimePicker1.Value.Date

                    .Rows(pos_da.Position)("CompanyID") = CompanyID
                    .Rows(pos_da.Position)("Person_ID") = txtPersonID.Text
                    Dim index As Integer
                    ' Gives the 1-based middle schedule row, rounding up. For 7 rows, 3.5 Mod 1 =
                    ' 0.5, so index = 3 + 1 = 4 and MoveTo(3) reaches the fourth row. For 6 rows,
                    ' index = 3 and MoveTo(2) reaches the third row.
                    If (GridEX_Laon.RowCount / 2) Mod 1 > 0 Then
                        index = Int(GridEX_Laon.RowCount / 2) + 1
                    Else
                        index = Int(GridEX_Laon.RowCount / 2)
                    End If

                    GridEX_Laon.MoveTo(index - 1)
                    .Rows(pos_da.Position)("MidTerm") = GridEX_Laon.GetValue("PayDate")
                    ' The last schedule row's PayDate is the loan's end date.
                    GridEX_Laon.MoveLast()
                    .Rows(pos_da.Position)("EndTerm") = GridEX_Laon.GetValue("PayDate")

                    .Rows(pos_da.Position)("LUP") = Now
                    .Rows(pos_da.Position)("UserName") = UserName


                End With
            End If
            ' The loan's paid flag follows the last schedule row: 1 if it is marked
            ' StatusPayComplete, otherwise 0. It is set even when the loan row had no other
            ' change.
            GridEX_Laon.MoveLast()
            If GridEX_Laon.GetValue("StatusPayComplete") = True Then
                ds.Tables("PersonLoan").Rows(pos_da.Position)("StatusLoan_Pay") = 1
            Else
                ds.Tables("PersonLoan").Rows(pos_da.Position)("StatusLoan_Pay") = 0
            End If
            If Not ds.Tables("Loandetail").GetChanges Is Nothing Then
                With ds.Tables("Loandetail")
                    Dim dr As DataRow
                    ' CurrentRows leaves out deleted rows, whose fields cannot be written, so only
                    ' added and modified rows are stamped.
                    For Each dr In ds.Tables("Loandetail").Select("", "", DataViewRowState.CurrentRows)
                        If dr.RowState = DataRowState.Modified Or dr.RowState = DataRowState.Added Then
                            dr("LUP") = Now
                            dr("UserName") = UserName
                            ' Each added or modified schedule row is saved with PayTax forced to
                            ' 0.
                            dr("PayTax") = 0
                        End If
                    Next
                End With
            End If

            If Not ds.Tables("PeriodDate").GetChanges Is Nothing Then
                With ds.Tables("PeriodDate")
                    For Each dr In ds.Tables("PeriodDate").Select("", "", DataViewRowState.CurrentRows)
                        If dr.RowState = DataRowState.Modified Or dr.RowState = DataRowState.Added Then
                            dr("LUP") = Now
                            dr("UserName") = UserName
                        End If
                    Next
                End With
            End If

            If Not ds.Tables("Guarantor").GetChanges Is Nothing Then
                With ds.Tables("Guarantor")
                    For Each dr In ds.Tables("Guarantor").Select("", "", DataViewRowState.CurrentRows)

                        If dr.RowState = DataRowState.Modified Or dr.RowState = DataRowState.Added Then
                            dr("LUP") = Now
                            dr("UserName") = UserName
                        End If

                    Next
                End With
            End If


            ' True from CheckValue stops the save before any database work and is passed on as an
            ' error result.
            If CheckValue() Then

                Return True
            End If
        End If
        Try
            cn.Open()

            tran = cn.BeginTransaction
            Dim otran As New OrmTransection(cn, tran)

            ' The parent goes first, so that an inserted loan receives its new key in
            ' da_DataLoad_m_OnRowUpdated. That change then cascades through the relations to the
            ' child rows before they are inserted.
            da("PersonLoan").Update(otran)
            Try
                da("PeriodDate").Update(otran)
                da("Loandetail").Update(otran)
                da("Guarantor").Update(otran)
            Catch dbex As DBConcurrencyException
                Throw

            Catch ex As Exception
                Throw ex
            End Try

            tran.Commit()
        Catch ex As Exception
            ' Rollback undoes every table written so far, so a failure in a child table also drops
            ' the loan row.
            If tran IsNot Nothing Then tran.Rollback()
            MsgBox("บันทึกไม่สำเร็จ" & Chr(13) & ex.Message, MsgBoxStyle.Exclamation)
            Return True
        Finally
            If tran IsNot Nothing Then tran.Dispose()
            tran = Nothing

            cn.Close()
            cn = Nothing

        End Try

        Try
            ' Accepting only after a commit keeps the DataSet in step with the database.
            ds.Tables("PersonLoan").AcceptChanges()
            ds.Tables("PeriodDate").AcceptChanges()
            ds.Tables("Loandetail").AcceptChanges()
            ds.Tables("Guarantor").AcceptChanges()
            MsgBox("บันทึกสำเร็จ")
        Catch ex As Exception
            MsgBox(ex.StackTrace)
            Throw ex
        End Try

        Try
            newLoanID = CType(ds.Tables("PersonLoan").Rows(0)("Personloan_id"), String)

        Catch ex As Exception

        Finally

        End Try

        Return False


    End Function
#End Region
#Region "ฟังก์ชั่น ทดสอบข้อมูลได้เปลี่ยนแปลง"
    ''' <summary>
    ''' Commits pending edits on all four bindings, then reports True if any of the four loan tables
    ''' has unsaved changes. It checks the tables in order and stops at the first table with
    ''' changes. Exceptions from ending an edit are ignored, so the check still runs.
    ''' </summary>
    Private Function ckEditData_FormTextBox() As Boolean

        Try
            Me.BindingContext(ds, "PersonLoan").EndCurrentEdit()
            Me.BindingContext(ds, "Loandetail").EndCurrentEdit()
            Me.BindingContext(ds, "PeriodDate").EndCurrentEdit()
            Me.BindingContext(ds, "Guarantor").EndCurrentEdit()
        Catch ex As Exception

        End Try
        ckEditData_FormTextBox = False
        If Not ds.Tables("PersonLoan").GetChanges Is Nothing Then
            ckEditData_FormTextBox = True
        ElseIf Not ds.Tables("Loandetail").GetChanges Is Nothing Then
            ckEditData_FormTextBox = True
        ElseIf Not ds.Tables("PeriodDate").GetChanges Is Nothing Then
            ckEditData_FormTextBox = True
        ElseIf Not ds.Tables("Guarantor").GetChanges Is Nothing Then
            ckEditData_FormTextBox = True
        End If


        Return ckEditData_FormTextBox
    End Function
#End Region
#Region " ToolBar "
    ''' <summary>
    ''' The toolbar goes to NORMAL when there is at least one person to browse, otherwise to NODATA.
    ''' </summary>
    Private Sub _ToolbarADE()
        If Me.BindingContext(ds, "navigation_person").Count > 0 Then
            ToolsBarADECh(ToolBar1, mDBTypeCh.NORMAL)
        Else
            ToolsBarADECh(ToolBar1, mDBTypeCh.NODATA)
        End If
    End Sub
    ''' <summary>
    ''' Starts a blank loan: clears the loan tables, adds one PersonLoan row keyed by GetMaxID, and
    ''' preselects the first Master_Loan entry. The key is temporary; an insert replaces it with the
    ''' database key.
    ''' </summary>
    Private Sub _Click_Add()
        txtPersonCode.Text = ""

        Label7.Text = ""
        TabControl1.SelectedIndex = 0
        ToolsBarADECh(ToolBar1, mDBTypeCh.Add)

        ' Constraints are off while the parent and child tables are cleared, so the order of the
        ' Clear calls cannot break the relations. They are back on before the new row is added.
        ds.EnforceConstraints = False

        ds.Tables("PersonLoan").Clear()
        ds.Tables("Loandetail").Clear()
        ds.Tables("PeriodDate").Clear()
        ds.Tables("navigation_loan").Clear()
        ds.Tables("Guarantor").Clear()
        ds.EnforceConstraints = True
        Dim dr As DataRow
        dr = ds.Tables("PersonLoan").NewRow
        dr("Personloan_id") = GetMaxID
        ds.Tables("PersonLoan").Rows.Add(dr)
        ' The new loan starts with no edit pending: Mono's currency manager still edits the loan shown at
        ' open, and while it edits, each box that commits its value reloads every box from the row (the
        ' person found and the amounts typed were lost).
        pos_da.CancelCurrentEdit()
        ' Without a Master_Loan row, the loan code and charge keep their current values.
        If ds.Tables("Master_Loan").Rows.Count <> 0 Then
            cboLoan.Value = ds.Tables("Master_Loan").Rows(0)("Loan_Code")
            NudCharge.Value = ds.Tables("Master_Loan").Rows(0)("Loan_Interest")
        End If
    End Sub
    ''' <summary>
    ''' Tags: 1 add, 2 edit, 3 delete, 4 save, 5 reload, 6 to 9 first/previous/next/last, 10 search
    ''' person, 13 close. chkPos_noEvent is raised while the code moves positions, so the position
    ''' handlers do not run their edit check partway through.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As TD.SandBar.ToolBarItemEventArgs) Handles ToolBar1.ButtonClick
        ' ยืนยันเมื่อลบแล้ว จะให้ บันทึกเลยหรือไม่
        Select Case e.Item.Tag
            Case 1
                _Click_Add()
                _SetEnable(True)
                StatusText.Text = MsgSta.เพิ่ม
            Case 2
                ToolsBarADECh(ToolBar1, mDBTypeCh.Edit)
                _SetEnable(True)
                StatusText.Text = MsgSta.แก้ไข
                If StatusText.Text = MsgSta.แก้ไข Then
                    ' In edit mode the loan stays with its person, so the person code and the
                    ' search are locked.
                    txtPersonCode.Enabled = False
                    btnSearchPerson.Enabled = False
                End If

            Case 3
                chkPos_noEvent = True
                If ds.Tables("PersonLoan").Rows.Count > 0 Then
                    If MessageBox.Show("คุณต้องการที่จะลบข้อมูลใช่หรือไม่", "ยืนยัน", _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                 MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        chkPos_noEvent = False
                        Exit Sub
                    Else

                        ' Deleting the loan also deletes its child rows through the cascading
                        ' relations, and the save below runs at once.
                        ds.Tables("PersonLoan").Rows(pos_da.Position).Delete()

                        If Not Data_SaveEdit() Then
                            ' After a successful delete, the loan leaves the navigation list. If
                            ' that was the person's last loan, the person leaves as well.
                            ' Accepting these removals keeps them from counting as pending
                            ' changes.
                            pos_nal.RemoveAt(pos_nal.Position)
                            If pos_nal.Count = 0 Then pos_na.RemoveAt(pos_na.Position)

                            ds.Tables("navigation_loan").AcceptChanges()
                            ds.Tables("navigation_person").AcceptChanges()

                        Else
                            ' A failed delete restores the deleted loan and its children.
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
            Case 4
                ' Moving focus through two boxes makes the control being edited lose focus, so its
                ' value is validated and written before the save.
                NudCharge.Focus()
                txtPersonID.Focus()
                ' A grid row that cannot be committed stops the save.
                If Not GridEX_Laon.UpdateData Then Exit Sub
                If Not GridEX_Guarantor.UpdateData Then Exit Sub
                Me.Validate()
                chkPos_noEvent = True
                If Not Data_SaveEdit() Then
                    ' After a successful save in add mode, a fresh blank loan is started at once.
                    If StatusText.Text = MsgSta.เพิ่ม Then _Click_Add()


                End If
                chkPos_noEvent = False
            Case 5
                ' Reloading clears the guarantor-limit flag, refetches the grids and rebuilds the
                ' navigation lists, which drops any unsaved edits on screen.
                ckDupGua = False
                chkPos_noEvent = True
                GridEX_Laon.Refetch()
                GridEX1.Refetch()
                GridEX_Guarantor.Refetch()
                LoadNavigation()
                _SetEnable(False)
                Try
                    ' A move on an empty grid throws, and that exception is ignored.
                    GridEX_ShowPerson.MoveFirst()
                Catch ex As Exception

                End Try

                chkPos_noEvent = False
                CkloadData()
                StatusText.Text = MsgSta.ปกติ
                Label10.Text = ""
                If StatusText.Text = MsgSta.ปกติ Then
                    txtPersonCode.Enabled = True
                    btnSearchPerson.Enabled = True
                End If
            Case 6, 7, 8, 9
                chkPos_noEvent = True
                GridEX_Laon.Refetch()
                GridEX1.Refetch()
                GridEX_Guarantor.Refetch()
                ' With unsaved changes pending, navigation does nothing, so edits are not left
                ' behind on another record.
                If ckEditData_FormTextBox() Then
                    chkPos_noEvent = False
                    Exit Sub
                End If

                Try

                    Select Case e.Item.Tag
                        Case 6
                            GridEX_ShowPerson.MoveFirst()
                        Case 7
                            ' On a group header, previous and next fall back to the first row.
                            If GridEX_ShowPerson.GetRow.RowType = RowType.GroupHeader Then
                                GridEX_ShowPerson.MoveFirst()
                            Else
                                GridEX_ShowPerson.MovePrevious()
                            End If
                        Case 8
                            If GridEX_ShowPerson.GetRow.RowType = RowType.GroupHeader Then
                                GridEX_ShowPerson.MoveFirst()
                            Else
                                GridEX_ShowPerson.MoveNext()
                            End If
                        Case 9
                            GridEX_ShowPerson.MoveLast()
                    End Select
                Catch ex As Exception

                End Try

                chkPos_noEvent = False

                Call CkloadData()
            Case 10
                ModulClass.ChkForm = "Other"
                ModulClass.SearchForm = "Other"
                Dim frm As New frmSearchPerson2
                frm.ShowDialog()
                frm.Dispose()
                ' The chosen person's ID is converted to Decimal and looked up in the person
                ' grid's PersonID column. A match moves the grid there, which raises the position
                ' handlers.
                If Not ckID = "" Then
                    Dim _ID = CType(ckID, Decimal)
                    If GridEX_ShowPerson.Find(GridEX_ShowPerson.RootTable.Columns("PersonID"), ConditionOperator.Equal, _ID, -1, 1) Then
                    End If
                End If
            Case 13
                Me.Close()
        End Select
    End Sub
#End Region
#Region "ขั้นตอนการOpen"
    ''' <summary>
    ''' Binds the person grid to navigation_person and selects its first row.
    ''' </summary>
    Private Sub _SetGrdNavigation()
        With GridEX_ShowPerson
            .SetDataBinding(ds, "navigation_person")
            .MoveFirst()
        End With
    End Sub
    Private Sub _GetPerson()
    End Sub
    ''' <summary>
    ''' Must run only once, since adding a relation name that already exists in ds throws. The
    ''' defaults fill each new row, and the relations both enforce and cascade Personloan_id from
    ''' PersonLoan into each child table.
    ''' </summary>
    Private Sub LoaddataSelect()
        _GetPerson()

        'table  personloan
        With ds.Tables("PersonLoan")
            .Columns("Personloan_id").AllowDBNull = False
            .Columns("CompanyID").DefaultValue = CompanyID
            .Columns("UserName").DefaultValue = UserName
            .Columns("LoanPay_Period").DefaultValue = 0
            .Columns("LoanPay_Money").DefaultValue = 0
            .Columns("charge").DefaultValue = 0
            .Columns("Loan_Request").DefaultValue = 0
            .Columns("StatusLoan_Pay").DefaultValue = 0
            .Columns("Loan_Tax").DefaultValue = 0
            .Columns("LoanApprove_Date").DefaultValue = Today.Date
            .Columns("LoanReceive_Date").DefaultValue = Today.Date
            .Columns("DownValue").DefaultValue = 0
            .Columns("FixLoan").DefaultValue = 0
        End With
        'table LoanDetail
        With ds.Tables("Loandetail")
            .Columns("Personloan_id").AllowDBNull = False
            .Columns("StatusPayComplete").DefaultValue = False
            .Columns("UserName").DefaultValue = UserName
        End With
        'table PeriodDate
        With ds.Tables("PeriodDate")
            .Columns("Personloan_id").AllowDBNull = False
            .Columns("UserName").DefaultValue = UserName
        End With
        'Table Guarantor
        With ds.Tables("Guarantor")
            .Columns("Personloan_id").AllowDBNull = False
            .Columns("UserName").DefaultValue = UserName
        End With
        ' The last argument creates foreign-key constraints, whose default update and delete rules
        ' cascade. Because of this, a new parent key or a deleted loan reaches the child rows.
        ds.Relations.Add("da_dapd", ds.Tables("PersonLoan").Columns("Personloan_id"), ds.Tables("PeriodDate").Columns("Personloan_id"), True)
        ds.Relations.Add("da_dald", ds.Tables("PersonLoan").Columns("Personloan_id"), ds.Tables("Loandetail").Columns("Personloan_id"), True)
        ds.Relations.Add("da_dagt", ds.Tables("PersonLoan").Columns("Personloan_id"), ds.Tables("Guarantor").Columns("Personloan_id"), True)

        TabControl1.SelectedIndex = 0


    End Sub
#End Region


    ''' <summary>
    ''' Shared by the schedule grid and the guarantor grid. The count includes the row being added:
    ''' with numGuarantor = 2 and two guarantors present, 3 &gt; 2 raises the message and sets
    ''' ckDupGua.
    ''' </summary>
    Private Sub GridEX1_AddingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX1.AddingRecord, GridEX_Guarantor.AddingRecord

        calCredit()
        If ds.Tables("Guarantor").Select("", "", DataViewRowState.CurrentRows).Length + 1 > numGuarantor Then
            MessageBox.Show("จำนวนผู้ค้ำประกันเกินกว่าที่กำหนดไว้")
            ckDupGua = True

        Else
            ckDupGua = False
        End If

        ' A new grid record is tied to the loan in the first PersonLoan row.
        If sender.GetRow.RowType = Janus.Windows.GridEX.RowType.NewRecord Then
            sender.SetValue("PersonLoan_ID", ds.Tables("PersonLoan").Rows(0)("Personloan_id"))
        End If

    End Sub


    ''' <summary>
    ''' Runs after each row the data layer writes. For an inserted loan, the temporary Personloan_id
    ''' in ds is found by value and replaced with e.m_NewID, and the relations cascade the new value
    ''' to the child rows.
    ''' </summary>
    Private Sub da_DataLoad_m_OnRowUpdated(ByVal sender As Object, ByVal e As OrmEventArgs) Handles da.m_OnRowUpdated
        ' The table name arrives as sender.
        If sender = "PersonLoan" AndAlso e.m_StatementType = StatementType.Insert Then
            Dim dr As DataRow()
            dr = ds.Tables("PersonLoan").Select("Personloan_id = " & e.m_Row("Personloan_id"))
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
    ''' Called for the edits that ckEditData_FormTextBox commits; its result is not used here. The
    ''' person's data is reloaded whenever the list is not empty.
    ''' </summary>
    Private Sub PosNa_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If pos_na.Count > 0 Then
            If Not chkPos_noEvent Then
                ckEditData_FormTextBox()


            End If
            CkloadData()
        End If
    End Sub
    ''' <summary>
    ''' Like the person handler, but it reloads only the selected loan.
    ''' </summary>
    Private Sub PosNaL_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If pos_nal.Count > 0 Then
            If Not chkPos_noEvent Then
                ckEditData_FormTextBox()
            End If

            CkloadData_Loan()

        End If
    End Sub
    Private Sub PosDAPD_PositionChanged(ByVal sender As Object, ByVal e As EventArgs)
        If pos_dapd.Count > 0 Then

            If Not chkPos_noEvent Then
                ckEditData_FormTextBox()
            End If

            CkloadData_Loan()

        End If
    End Sub
#Region "FindPerson"
    ''' <summary>
    ''' Looks up the person whose code is in txtPersonCode. Quotes are doubled for the SQL literal,
    ''' so O'Neil is sent as O''Neil. A match fills the name label, PersonID and txtPersonID; no
    ''' match warns and reselects the code box.
    ''' </summary>
    Private Sub FindPerson()
        Try
            ' The table may not exist before the first lookup, so a failing Clear is ignored.
            ds.Tables("FindPerson").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, "FindPerson", SelectQuery_Cls.Load_Person("  and PersonCode='" & Replace(txtPersonCode.Text, "'", "''") & "' "))
        Try
            If ds.Tables("FindPerson").Rows.Count > 0 Then
                Label7.Text = CType(ds.Tables("FindPerson").Rows(0)("PersonDesc1"), String)
                PersonID = CType(ds.Tables("FindPerson").Rows(0)("PersonID"), String)
                txtPersonID.Text = PersonID
            Else
                StatusBar1.Panels(0).Text = "ไม่พบรหัสพนักงานนี้"
                MsgBox("ไม่พบรหัสพนักงานนี้ กรุณาตรวจสอบอีกครั้ง", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "เตือน")
                txtPersonCode.Focus()
                txtPersonCode.SelectAll()
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "funtionInterest/Date"

    ''' <summary>
    ''' Daily interest at NudCharge percent a year over 365 days. A loan of 36500 at 10 gives 36500
    ''' × 0.10 / 365 = 10. The result goes into InterestDay, not into the return value.
    ''' </summary>
    Function calInterestDay(ByVal Loan As Double)
        InterestDay = (Loan * (CType(NudCharge.Text, Double) / 100)) / 365

    End Function
#End Region

    ''' <summary>
    ''' Removes every unpaid schedule row and keeps the paid ones. It moves forward only past a kept
    ''' row, because deleting a row brings the next one to the same position. The loop count is
    ''' fixed at the starting row count.
    ''' </summary>
    Private Sub clsGrid()
        GridEX_Laon.MoveFirst()
        If Not ds.Tables("LoanDetail").Rows.Count = 0 Then
            Try
                ' Remembers the loan the schedule belongs to before its rows are removed.
                LoanID = CType(ds.Tables("LoanDetail").Rows(0)("PersonLoan_ID"), String)
            Catch ex As Exception

            End Try

        End If
        For i As Integer = 0 To GridEX_Laon.RowCount - 1
            If GridEX_Laon.GetValue("StatusPayComplete") = False Then
                DeleteRow(Me.GridEX_Laon)
                GridEX_Laon.UpdateData()
            Else
                GridEX_Laon.MoveNext()
            End If
        Next
        GridEX_Laon.UpdateData()
    End Sub


End Class
