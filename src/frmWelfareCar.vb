' Maintains car welfare loans for employees. Named adapters pull lookup tables, the people holding
' these loans, and, for the chosen person, the loan, its detail rows, period dates and guarantors
' into one shared DataSet. _CreateAdapter must run before any Fill, because every Fill uses an
' adapter that it registers by name. CkloadData loads the current person's loans and then calls
' CkloadData_Loan, which reloads the four loan tables for the current loan id. Data_SaveEdit
' copies unbound control values into the current loan row, stamps changed rows, and writes all
' four tables in one transaction. Option Compare Text makes the string tests below
' case-insensitive.
Option Compare Text

Partial Public Class frmWelfareCar
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Filter fragment that is spliced unquoted into both PNT_Person queries, so it must be valid
    ''' SQL that can follow WHERE and AND.
    ''' </summary>
    Dim Wh As String = WhereUser & WhereCompany & WherePersonStatus1

    Friend WithEvents NudCharge As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents GridEX_Laon As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_LoanDetail As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_LoanHead As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Guarantor As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPersonID As System.Windows.Forms.TextBox

    ''' <summary>
    ''' pos_da tracks the current PersonLoan row, and Data_SaveEdit reads and writes that row by its
    ''' Position. Data_SaveEdit ends pending edits on all four of these managers before it reads any
    ''' row.
    ''' </summary>
    Private WithEvents pos_na, pos_nal, pos_dapd, pos_dald, pos_da, pos_dagt As CurrencyManager
    Private ds As New DataSet
    Private WithEvents da As New Tiger.Mydata.Mydata(ds)
    Private dr As DataRow
    Private sql As String
    Private PersonID As String
    Private PersonLoan_ID As String
    ''' <summary>
    ''' When True, CkloadData returns at once. Setting it while positions change avoids reloading
    ''' the loan tables for each intermediate row.
    ''' </summary>
    Private chkPos_noEvent As Boolean
    Private ckCalError As Boolean

    ''' <summary>
    ''' Binds only the direct children of each container passed in, so controls inside nested
    ''' containers are skipped. A child is bound only when its Tag is non-empty, and the Tag names
    ''' the PersonLoan column. The bound property depends on the control type, and the NumericUpDown
    ''' binding turns on formatting so the database value converts to Decimal.
    ''' </summary>
    Private Sub SetDataBindings(ByVal ParamArray obja() As Object)
        For Each c As Object In obja
            For i As Integer = 0 To c.Controls.Count - 1
                Dim ctrl As Object = c.Controls(i)
                If ctrl.tag <> String.Empty Then
                    If TypeOf ctrl Is TextBox Then
                        ctrl.DataBindings.Add("text", ds, "PersonLoan" & "." & ctrl.tag)

                    ElseIf TypeOf ctrl Is Janus.Windows.GridEX.EditControls.MultiColumnCombo Then
                        Try
                            ctrl.DataBindings.Add("value", ds, "PersonLoan" & "." & ctrl.tag)
                        Catch ex As Exception
                            ctrl.DataBindings.Add("value", ds, "PersonLoan" & "." & ctrl.tag)

                        End Try
                    ElseIf TypeOf ctrl Is Janus.Windows.CalendarCombo.CalendarCombo Then
                        ctrl.DataBindings.Add("bindablevalue", ds, "PersonLoan" & "." & ctrl.tag)

                    ElseIf TypeOf ctrl Is NumericUpDown Then
                        ctrl.DataBindings.Add("Value", ds, "PersonLoan" & "." & ctrl.tag, True)
                    ElseIf TypeOf ctrl Is DateTimePicker Then
                        ctrl.DataBindings.Add("Value", ds, "PersonLoan" & "." & ctrl.tag)
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Only registers adapters and their queries here. Nothing is fetched until the matching Fill
    ''' calls in GetMaster, LoadNavigation, CkloadData and CkloadData_Loan.
    ''' </summary>
    Private Sub _CreateAdapter()
        sql = "select * from wfm_Loan where Loan_Code in('Loan002','Loan003')"
        da.CreateAdapter(sql, "Master_Loan")

        sql = "select * from wfm_carType"
        da.CreateAdapter(sql, "CarType")

        sql = "select * from wfm_CarColor"
        da.CreateAdapter(sql, "CarColor")

        sql = "select * from wfm_CarInsure"
        da.CreateAdapter(sql, "CarInsure")

        sql = "SELECT  PersonID, PersonCode, PersonCardID, PersonCode + '  ' + FnameT + '  ' + LnameT AS PersonDesc, FnameT, LnameT, FnameE, LnameE, PositionID, " & _
                " Cmb1ID, Cmb2ID, Cmb3ID, Cmb4ID, Cmb5ID, cmb6ID, SexID, JGID " & _
                " FROM     PNT_Person where " & Wh & " order by PersonCode"
        da.CreateAdapter(sql, "PersonDetail")


        ' The "?" placeholders are positional. Each adapter gets one Decimal parameter "@p1" left
        ' empty, and CkloadData_Loan sets it to the loan id before every Fill.
        sql = "select * from wfp_PersonLoan where personloan_id = ?"
        da.CreateAdapter(sql, "PersonLoan")
        da("PersonLoan").IParameters.Add("@p1", DbType.Decimal, Nothing)


        sql = "Select * From WFP_PeriodDate where personloan_id = ?"
        da.CreateAdapter(sql, "PeriodDate")
        da("PeriodDate").IParameters.Add("@p1", DbType.Decimal, Nothing)


        sql = "Select * From WFP_Guarantor where personloan_id = ?"
        da.CreateAdapter(sql, "Guarantor")
        da("Guarantor").IParameters.Add("@p1", DbType.Decimal, Nothing)

        sql = "select * from wfp_Personloandetail where personloan_id = ?"
        da.CreateAdapter(sql, "Loandetail")
        da("Loandetail").IParameters.Add("@p1", DbType.Decimal, Nothing)


        ''''Navigation''''
        sql = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID  " & _
                ",( PNT_Person.PersonCode + '  ' + PNT_Person.FNameT + '  ' +  PNT_Person.LNameT) As PersonDesc  , PNT_Person.FnameT, PNT_Person.LnameT," & _
                "PNT_Person.FnameE, PNT_Person.LnameE  , PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID , PNT_Person.Cmb4ID, " & _
                "PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID ,PNT_Person.JGID  FROM  PNT_Person  WHERE PersonID IN (SELECT  WFP_PersonLoan.Person_ID FROM " & _
                " WFP_PersonLoan LEFT OUTER JOIN WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code Where WFM_Loan.Loan_Code IN ('Loan002','Loan003') )  and " & Wh & _
               "  GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, " & _
               "PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID,PNT_Person.JGID " & _
               "Order by PNT_Person.PersonCode"

        ' Lists only people who hold at least one Loan002 or Loan003 loan and who also pass the Wh
        ' filter. The list is sorted by PersonCode, and CkloadData reads the current person from
        ' it.
        da.CreateAdapter(sql, "navigation_person")

        sql = "SELECT     WFP_PersonLoan.PersonLoan_ID, WFP_PersonLoan.Person_ID, WFP_PersonLoan.CustomerNo, WFP_PersonLoan.DocumentNo, " & _
                " WFP_PersonLoan.LoanApprove_Date, WFP_PersonLoan.LoanReceive_Date, WFP_PersonLoan.LoanPay_Period, " & _
                " WFP_PersonLoan.LoanPay_Money, WFP_PersonLoan.StatusLoan_Pay, WFP_PersonLoan.Charge, WFP_PersonLoan.Remark,  " & _
                " WFP_PersonLoan.StatusDelete, WFP_PersonLoan.CompanyID, WFP_PersonLoan.Loan_Request,   " & _
                " WFM_Loan.Loan_Description  FROM    WFP_PersonLoan LEFT OUTER JOIN  " & _
                " WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code where WFP_PersonLoan.person_id = ? and WFP_PersonLoan.Loan_Code in ('Loan002','Loan003')"

        ' Gets its person id from CkloadData. CkloadData_Loan then reads Personloan_id from the
        ' current row of this table.
        da.CreateAdapter(sql, "navigation_loan")
        da("navigation_loan").IParameters.Add("@p1", DbType.Decimal, Nothing)
    End Sub

    ''' <summary>
    ''' Makes Enter act like Tab and move focus to the next control. The one exception is txtRemark,
    ''' where the key press is left unhandled so the text box gets Enter itself.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim nameControl As String = Me.ActiveControl.Name
        If nameControl = "txtRemark" Then

        Else
            If e.KeyChar = vbCr Then
                SendKeys.Send(vbTab)
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Locks or unlocks the three group boxes and the add, edit and delete rights on GridEX1
    ''' together, using the GridEX tri-state value that matches the Boolean.
    ''' </summary>
    Private Sub _SetEnable(ByVal Value As Boolean)
        GroupBox_LoanHead.Enabled = Value
        GroupBox_Guarantor.Enabled = Value
        GroupBox_LoanDetail.Enabled = Value


        Dim c As Janus.Windows.GridEX.InheritableBoolean

        If Value = True Then
            c = Janus.Windows.GridEX.InheritableBoolean.True
        Else
            c = Janus.Windows.GridEX.InheritableBoolean.False
        End If
        GridEX1.AllowAddNew = c
        GridEX1.AllowEdit = c
        GridEX1.AllowDelete = c

    End Sub

    Private Sub GetMaster()
        da("Master_Loan").Fill()
        da("PersonDetail").Fill()
        da("CarColor").Fill()
        da("CarInsure").Fill()
        da("CarType").Fill()
    End Sub

    ''' <summary>
    ''' Must run after _CreateAdapter. _ToolbarADE is called only after the person list is filled.
    ''' </summary>
    Private Sub LoadNavigation()
        da("navigation_person").Fill()

        _ToolbarADE()
    End Sub

    ''' <summary>
    ''' If the person list is empty, or reading the current personid throws, the id falls back to 0.
    ''' The loan list is then filled for id 0, and the loan tables are loaded from it.
    ''' </summary>
    Private Sub CkloadData()
        If chkPos_noEvent Then Exit Sub
        Dim Value As String = String.Empty

        Try
            If ds.Tables("navigation_person").Rows.Count > 0 Then
                Value = Tiger.Common.Forms.DS_GetColumn(Me, ds, "personid", "navigation_person")
            Else
                Value = 0
            End If
        Catch ex As Exception
            Value = 0
        End Try

        da("navigation_loan").IParameters("@p1").Value = Value
        da("navigation_loan").Fill()
        CkloadData_Loan()


        ' Shows the code and description only when there is a person. With an empty list, the
        ' previous text stays on screen.
        If ds.Tables("navigation_person").Rows.Count <> 0 Then
            txtPersonCode.Text = Tiger.Common.Forms.DS_GetColumn(Me, ds, "personcode", "navigation_person")
            Label7.Text = Tiger.Common.Forms.DS_GetColumn(Me, ds, "PersonDesc", "navigation_person")
        End If
    End Sub

    ''' <summary>
    ''' Uses the current loan's id. If there is no loan row, or the read fails, it uses 0 instead.
    ''' </summary>
    Private Sub CkloadData_Loan()
        Dim Value As String = String.Empty
        Try
            If ds.Tables("navigation_loan").Rows.Count > 0 Then
                Value = Tiger.Common.Forms.DS_GetColumn(Me, ds, "Personloan_id", "navigation_loan")
            Else
                Value = 0
            End If
        Catch ex As Exception
            Value = 0
        End Try

        ' Constraints stay off while the four tables are cleared and refilled, so a table loaded
        ' out of relational order does not throw partway through. Turning them back on at the end
        ' raises an exception if the loaded rows break a constraint.
        ds.EnforceConstraints = False

        Try
            ' Clear errors are swallowed so the refill below still runs.
            ds.Tables("PeriodDate").Clear()
            ds.Tables("Loandetail").Clear()
            ds.Tables("PersonLoan").Clear()
            ds.Tables("Guarantor").Clear()
        Catch ex As Exception

        End Try


        da("PersonLoan").IParameters("@p1").Value = Value
        da("PersonLoan").Fill()

        da("Loandetail").IParameters("@p1").Value = Value
        da("Loandetail").Fill()

        da("PeriodDate").IParameters("@p1").Value = Value
        da("PeriodDate").Fill()

        da("Guarantor").IParameters("@p1").Value = Value
        da("Guarantor").Fill()


        ds.EnforceConstraints = True
        ckID = Value
    End Sub

    Private Function CheckValue() As Boolean
        Dim Msg As String = String.Empty
        Dim dr As DataRow
        ' Fails with an index error if pos_da.Position is -1. No check is made before the return,
        ' so Data_SaveEdit always goes on to save.
        dr = ds.Tables("PersonLoan").Rows(pos_da.Position)


        Return False
    End Function
    ''' <summary>
    ''' Returns True when the save did not complete, either through CheckValue or through a write
    ''' error, and returns False after a successful commit. If there is no current loan row, the
    ''' copying and stamping are skipped, but the table updates still run.
    ''' </summary>
    Private Function Data_SaveEdit() As Boolean
        pos_da.EndCurrentEdit()
        pos_dapd.EndCurrentEdit()
        pos_dald.EndCurrentEdit()
        pos_dagt.EndCurrentEdit()
        Dim cnn As IDbConnection = da.IConnection
        If pos_da.Position = -1 Then

        Else
            ' Copies the values from the unbound controls into the row and stamps it, but only
            ' when bound edits have already changed the row.
            If ds.Tables("PersonLoan").Rows(pos_da.Position).RowState <> DataRowState.Unchanged Then
                With ds.Tables("PersonLoan")
                    .Rows(pos_da.Position).Item("Charge") = NudCharge.Value

                    .Rows(pos_da.Position).Item("LoanReceive_Date") = DateTimePicker1.Value.Date

                    .Rows(pos_da.Position).Item("CompanyID") = ModulClass.CompanyID
                    .Rows(pos_da.Position).Item("Person_ID") = txtPersonID.Text


                    Dim vari As Integer
                    ' In VB, / binds tighter than Mod, so this test is True when RowCount is odd.
                    ' With 7 rows, 3.5 Mod 1 = 0.5 and vari is 4. With 8 rows, vari is also 4.
                    ' MoveTo(vari - 1) selects the fourth row, the middle of the schedule, for
                    ' MidTerm.
                    If GridEX_Laon.RowCount / 2 Mod 1 > 0 Then

                        vari = Int(GridEX_Laon.RowCount / 2) + 1
                    Else
                        vari = Int(GridEX_Laon.RowCount / 2)

                    End If

                    GridEX_Laon.MoveTo(vari - 1)
                    .Rows(pos_da.Position).Item("MidTerm") = GridEX_Laon.GetValue("PayDate")

                    GridEX_Laon.MoveLast()
                    .Rows(pos_da.Position).Item("EndTerm") = GridEX_Laon.GetValue("PayDate")

                    .Rows(pos_da.Position).Item("LUP") = Now()
                    .Rows(pos_da.Position).Item("UserName") = UserName
                End With
            End If

            ' This runs whether or not the row changed. A True StatusPayComplete on the last grid
            ' row marks the whole loan as paid (1), and any other value sets 0.
            GridEX_Laon.MoveLast()
            If GridEX_Laon.GetValue("StatusPayComplete") = True Then
                ds.Tables("PersonLoan").Rows(pos_da.Position).Item("StatusLoan_Pay") = 1
            Else
                ds.Tables("PersonLoan").Rows(pos_da.Position).Item("StatusLoan_Pay") = 0
            End If


            If ds.Tables("Loandetail").GetChanges Is Nothing = False Then
                With ds.Tables("Loandetail")
                    ' CurrentRows leaves out deleted rows, so only added and modified rows get the
                    ' stamp.
                    Dim xDataRow() As DataRow = ds.Tables("Loandetail").Select("", "", DataViewRowState.CurrentRows)
                    For H As Integer = 0 To xDataRow.Length - 1
                        Dim detailRow As DataRow = xDataRow(H)
                        If (detailRow.RowState = DataRowState.Modified Or detailRow.RowState = DataRowState.Added) Then
                            detailRow.Item("LUP") = Now()
                            detailRow.Item("UserName") = UserName
                        End If
                    Next
                End With
            End If
            '''''''''PeriodDate'''''''''
            If ds.Tables("PeriodDate").GetChanges Is Nothing = False Then
                With ds.Tables("PeriodDate")
                    Dim xDataRow() As DataRow = ds.Tables("PeriodDate").Select("", "", DataViewRowState.CurrentRows)
                    For H As Integer = 0 To xDataRow.Length - 1
                        dr = xDataRow(H)
                        If (dr.RowState = DataRowState.Modified Or dr.RowState = DataRowState.Added) Then
                            dr.Item("LUP") = Now()
                            dr.Item("UserName") = UserName
                        End If
                    Next
                End With
            End If

            If ds.Tables("Guarantor").GetChanges Is Nothing = False Then
                With ds.Tables("Guarantor")
                    Dim xDataRow() As DataRow = ds.Tables("Guarantor").Select("", "", DataViewRowState.CurrentRows)
                    For H As Integer = 0 To xDataRow.Length - 1
                        dr = xDataRow(H)
                        If (dr.RowState = DataRowState.Modified Or dr.RowState = DataRowState.Added) Then
                            dr.Item("LUP") = Now()
                            dr.Item("UserName") = UserName
                        End If
                    Next
                End With
            End If

            ' Returning here skips the write, and nothing is rolled back because no transaction
            ' has started yet.
            If CheckValue() = True Then Return True
        End If

        Dim tran As IDbTransaction = Nothing
        Try
            cnn.Open()
            tran = cnn.BeginTransaction

            Dim streTran As New Tiger.Mydata.OrmTransection(cnn, tran)

            ' PersonLoan is written first, then the three child tables, all through the same
            ' transaction object.
            da("PersonLoan").Update(streTran)
            ' A DBConcurrencyException from these three updates, like any other exception,
            ' reaches the outer handler, which rolls back every table.
            Try
                da("PeriodDate").Update(streTran)
                da("Loandetail").Update(streTran)
                da("Guarantor").Update(streTran)
            Catch dbex As DBConcurrencyException
                Throw
            Catch ex As Exception
                Throw ex
            End Try
            tran.Commit()
        Catch ex As Exception
            ' The rollback undoes every table written so far. AcceptChanges is not reached, so the
            ' pending row changes stay in the DataSet and the user can save again.
            If tran IsNot Nothing Then tran.Rollback()
            MsgBox("บันทึกไม่สำเร็จ" & vbCr & ex.Message, MsgBoxStyle.Exclamation)
            Return True
        Finally
            If tran IsNot Nothing Then tran.Dispose()
            tran = Nothing

            ' The connection is closed on both success and failure.
            cnn.Close()
            cnn = Nothing
        End Try
        Try
            ' Runs only after a commit. It marks all rows Unchanged so the next save does not send
            ' the same inserts and updates again.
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
            Dim savedLoanId As String = ds.Tables("PersonLoan").Rows(0)("Personloan_id")
        Catch ex As Exception
        Finally
        End Try
        ' Success. The caller treats False as the save having completed.
        Return False
    End Function
End Class
