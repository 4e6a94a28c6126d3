' Keeps welfare loans per person: a person list drives a list of that person's loans, and the
' current loan's header, instalment schedule, period dates and guarantors are loaded into four
' DataSet tables keyed by Personloan_id. Position changes on the person and loan lists reload
' these tables through CkloadData and CkloadData_Loan, except while chkPos_noEvent is set during
' toolbar actions. CalChkChange and CalLoan derive the instalment or the period count and then
' grow or trim the schedule. Data_SaveEdit stamps the rows and writes all four tables in one
' transaction, and the row-updated handler carries database-issued keys into the saved rows. Load
' must create the adapters and fill the tables before bindings, column defaults and relations are
' set on them.
Option Compare Text
Imports Tiger.Mydata
Imports Tiger.Common
Imports Janus.Windows.GridEX
Partial Public Class frmWelfareLoan
    Inherits System.Windows.Forms.Form

    Dim Loan_Request As Double
    Dim Charge As Double
    Dim LoanPay_Money As Double
    Dim Loan_Code As String
    Dim LoanPay_Period As Integer
    Dim LoanApprove_Date As Date
    Dim LoanReceive_Date As Date
    ''' <summary>
    ''' Currency managers for the tables of the same suffix, assigned in Load: na is
    ''' navigation_person, nal is navigation_loan, da is PersonLoan, dapd is PeriodDate, dald is
    ''' Loandetail and dagt is Guarantor.
    ''' </summary>
    Dim WithEvents pos_na As CurrencyManager
    Dim WithEvents pos_nal As CurrencyManager
    Dim WithEvents pos_dapd As CurrencyManager
    Dim WithEvents pos_dald As CurrencyManager
    Dim WithEvents pos_da As CurrencyManager
    Dim WithEvents pos_dagt As CurrencyManager
    ''' <summary>
    ''' One DataSet holds every table the form uses; da fills and saves each table through the
    ''' adapter registered under the table's name.
    ''' </summary>
    Dim ds As New DataSet
    Dim WithEvents da As New Mydata(ds)
    Dim sql As String
    Dim PersonID As String
    Dim PersonLoan_ID As String
    Private Shared _tmpPayDate_obj As Date
    ''' <summary>
    ''' While True, CkloadData returns at once, so toolbar actions can move the lists, refetch grids
    ''' or delete rows without each move reloading the loan tables; every setter clears it again
    ''' before its own reload.
    ''' </summary>
    Dim chkPos_noEvent As Boolean
    ''' <summary>
    ''' Filled by calCredit from the credit check and compared in the AddingRecord handler against
    ''' the current guarantor row count.
    ''' </summary>
    Private numGuarantor As Integer 'จำนวนผู้ค้ำประกัน
    Private ckDupGua As Boolean 'เช็คถ้าเท่ากับจำนวนที่กำหนดไว้ไม่เพิ่ม
    Dim ckDuplicate As Boolean  'การค้ำซ้ำ
    ' The error of the last CalChkChange, shown when CalLoan needs its result.
    Dim calError As String = ""

    Friend WithEvents GroupBox_LoanHead As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Guarantor As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX

    ''' <summary>
    ''' Shared, so one value serves every instance of the form; btnAddRecord_Click resets it to
    ''' Nothing, which for a Date is Date.MinValue, after the add dialog closes.
    ''' </summary>
    Public Shared Property tmpPayDate_obj() As Date
        Get
            Return _tmpPayDate_obj
        End Get
        Set(ByVal value As Date)
            _tmpPayDate_obj = value
        End Set
    End Property

    ''' <summary>
    ''' Binds each control of the given containers whose Tag is not empty to the PersonLoan column
    ''' named by that Tag, choosing the bound property by control type; a tagged control of any
    ''' other type is left unbound.
    ''' </summary>
    Private Sub SetDataBindings(ByVal ParamArray obja() As Object)
        For Each container As Object In obja
            For ii As Integer = 0 To container.Controls.Count - 1
                Dim ctl As Object = container.Controls(ii)
                If ctl.tag <> String.Empty Then
                    If TypeOf ctl Is TextBox Then
                        ctl.DataBindings.Add("text", ds, "PersonLoan" & "." & ctl.tag)
                    ElseIf TypeOf ctl Is Janus.Windows.GridEX.EditControls.MultiColumnCombo Then
                        Try
                            ctl.DataBindings.Add("value", ds, "PersonLoan" & "." & ctl.tag)
                        Catch ex As Exception
                            ctl.DataBindings.Add("value", ds, "PersonLoan" & "." & ctl.tag)
                        End Try
                    ElseIf TypeOf ctl Is Janus.Windows.CalendarCombo.CalendarCombo Then
                        ctl.DataBindings.Add("bindablevalue", ds, "PersonLoan" & "." & ctl.tag)
                    ElseIf TypeOf ctl Is NumericUpDown Then
                        ' The last argument turns on formatting, so the Decimal box converts to
                        ' and from the column's type instead of needing an exact type match.
                        ctl.DataBindings.Add("Value", ds, "PersonLoan" & "." & ctl.tag, True)
                    ElseIf TypeOf ctl Is DateTimePicker Then
                        ctl.DataBindings.Add("Value", ds, "PersonLoan" & "." & ctl.tag)
                    ElseIf TypeOf ctl Is CheckBox Then
                        ctl.DataBindings.Add("Checked", ds, "PersonLoan" & "." & ctl.tag)
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub _CreateAdapter()
        ' Under customer code 001 the loan types are limited to the codes in WFType and to types
        ' whose Loan_Status is not 0.
        If CustomerCode = "001" Then
            sql = "select * from wfm_Loan where Loan_Status not in(0) and Loan_Code in" & WFType
        Else
            sql = "select * from wfm_Loan"
        End If
        da.CreateAdapter(sql, "Master_Loan")

        ' People offered in the guarantor drop-down, with PersonDesc built as code and first and
        ' last Thai names separated by two spaces.
        sql = _
                   "SELECT  PersonID, PersonCode, PersonCardID, PersonCode + '  ' + FnameT + '  ' + LnameT AS PersonDesc, " & _
                   "FnameT, LnameT, FnameE, LnameE, PositionID,  Cmb1ID, Cmb2ID, Cmb3ID, Cmb4ID, Cmb5ID, cmb6ID, SexID, JGID " & _
                   " FROM     PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus1 & " order by PersonCode"
        da.CreateAdapter(sql, "PersonDetail")

        ' The loan header and its three child tables are each read by a single personloan_id, so
        ' together they hold exactly one loan at a time.
        sql = "select * from wfp_PersonLoan where personloan_id = ?"
        da.CreateAdapter(sql, "PersonLoan")
        da("PersonLoan").IParameters.Add("@p1", DbType.Decimal, Nothing)

        sql = "Select * From WFP_PeriodDate where personloan_id = ? order by PeriodDate "
        da.CreateAdapter(sql, "PeriodDate")
        da("PeriodDate").IParameters.Add("@p1", DbType.Decimal, Nothing)

        sql = "Select * From WFP_Guarantor where personloan_id = ?"
        da.CreateAdapter(sql, "Guarantor")
        da("Guarantor").IParameters.Add("@p1", DbType.Decimal, Nothing)

        sql = "select * from wfp_Personloandetail where personloan_id = ?"
        da.CreateAdapter(sql, "Loandetail")
        da("Loandetail").IParameters.Add("@p1", DbType.Decimal, Nothing)

        ' The person list shows only people who have a loan of a type whose status is not 0. Lang
        ' E builds PersonDesc from the English names and any other language from the Thai ones,
        ' and customer 001 also limits the loan codes to WFType.
        If Lang = "E" Then
            If CustomerCode = "001" Then
                sql = _
                    "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID " & _
                    " ,( PNT_Person.PersonCode + '  ' + PNT_Person.FNameE + '  ' +  PNT_Person.LNameE) As PersonDesc " & _
                    " , PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.FnameE, PNT_Person.LnameE " & _
                    " , PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID " & _
                    ", PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID ,PNT_Person.JGID " & _
                    " FROM  PNT_Person  WHERE  PNT_Person.PersonID IN (SELECT   WFP_PersonLoan.Person_ID FROM         WFP_PersonLoan  " & _
                    "LEFT OUTER JOIN  WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code WHERE  WFM_Loan.Loan_Status NOT IN (0)" & _
                    " and WFP_PersonLoan.Loan_Code in " & WFType & _
                    ") and " & WhereUser & WhereCompany & WherePersonStatus1 & _
                    " GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT" & _
                    ", PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID" & _
                    ", PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID,PNT_Person.JGID" & _
                    " Order by PNT_Person.PersonCode"
            Else
                sql = _
                    "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID " & _
                    " ,( PNT_Person.PersonCode + '  ' + PNT_Person.FNameE + '  ' +  PNT_Person.LNameE) As PersonDesc " & _
                    " , PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.FnameE, PNT_Person.LnameE " & _
                    " , PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID " & _
                    ", PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID ,PNT_Person.JGID " & _
                    " FROM  PNT_Person  WHERE  PNT_Person.PersonID IN (SELECT   WFP_PersonLoan.Person_ID FROM         WFP_PersonLoan  " & _
                    "LEFT OUTER JOIN  WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code WHERE  WFM_Loan.Loan_Status NOT IN (0) and " & _
                    WhereUser & WhereCompany & WherePersonStatus1 & _
                    " ) GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT" & _
                    ", PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID" & _
                    ", PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID,PNT_Person.JGID" & _
                    " Order by PNT_Person.PersonCode"
            End If
        Else
            If CustomerCode = "001" Then
                sql = _
                    "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID " & _
                    " ,( PNT_Person.PersonCode + '  ' + PNT_Person.FNameT + '  ' +  PNT_Person.LNameT) As PersonDesc " & _
                    " , PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.FnameE, PNT_Person.LnameE " & _
                    " , PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID " & _
                    ", PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID ,PNT_Person.JGID " & _
                    " FROM  PNT_Person  WHERE  PNT_Person.PersonID IN (SELECT   WFP_PersonLoan.Person_ID FROM         WFP_PersonLoan  " & _
                    "LEFT OUTER JOIN  WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code WHERE  WFM_Loan.Loan_Status NOT IN (0)" & _
                    " and WFP_PersonLoan.Loan_Code in " & WFType & _
                    ") and " & WhereUser & WhereCompany & WherePersonStatus1 & _
                    " GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT" & _
                    ", PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID" & _
                    ", PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID,PNT_Person.JGID" & _
                    " Order by PNT_Person.PersonCode"
            Else
                sql = _
                    "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID " & _
                    " ,( PNT_Person.PersonCode + '  ' + PNT_Person.FNameT + '  ' +  PNT_Person.LNameT) As PersonDesc " & _
                    " , PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.FnameE, PNT_Person.LnameE " & _
                    " , PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID " & _
                    ", PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID ,PNT_Person.JGID " & _
                    " FROM  PNT_Person  WHERE  PNT_Person.PersonID IN (SELECT   WFP_PersonLoan.Person_ID FROM         WFP_PersonLoan  " & _
                    "LEFT OUTER JOIN  WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code WHERE  WFM_Loan.Loan_Status NOT IN (0) and " & _
                    WhereUser & WhereCompany & WherePersonStatus1 & _
                    " ) GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT" & _
                    ", PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID" & _
                    ", PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID,PNT_Person.JGID" & _
                    " Order by PNT_Person.PersonCode"
            End If
        End If
        da.CreateAdapter(sql, "navigation_person")


        ' A person's loans with the type description joined in; customer 001 leaves out the loan
        ' codes Loan001 and Loan002.
        If CustomerCode = "001" Then
            sql = "SELECT     WFP_PersonLoan.PersonLoan_ID, WFP_PersonLoan.Person_ID, WFP_PersonLoan.CustomerNo, WFP_PersonLoan.DocumentNo, " & _
                    " WFP_PersonLoan.LoanApprove_Date, WFP_PersonLoan.LoanReceive_Date, WFP_PersonLoan.LoanPay_Period, " & _
                    " WFP_PersonLoan.LoanPay_Money, WFP_PersonLoan.StatusLoan_Pay, WFP_PersonLoan.Charge, WFP_PersonLoan.Remark,  " & _
                    " WFP_PersonLoan.StatusDelete, WFP_PersonLoan.CompanyID, WFP_PersonLoan.Loan_Request,   " & _
                    " WFM_Loan.Loan_Description  FROM    WFP_PersonLoan LEFT OUTER JOIN  " & _
                    " WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code where WFP_PersonLoan.person_id = ? " & _
                    "and WFP_PersonLoan.Loan_Code not in ('Loan001','Loan002')"
        Else
            sql = "SELECT     WFP_PersonLoan.PersonLoan_ID, WFP_PersonLoan.Person_ID, WFP_PersonLoan.CustomerNo, WFP_PersonLoan.DocumentNo, " & _
                    " WFP_PersonLoan.LoanApprove_Date, WFP_PersonLoan.LoanReceive_Date, WFP_PersonLoan.LoanPay_Period, " & _
                    " WFP_PersonLoan.LoanPay_Money, WFP_PersonLoan.StatusLoan_Pay, WFP_PersonLoan.Charge, WFP_PersonLoan.Remark,  " & _
                    " WFP_PersonLoan.StatusDelete, WFP_PersonLoan.CompanyID, WFP_PersonLoan.Loan_Request,   " & _
                    " WFM_Loan.Loan_Description  FROM    WFP_PersonLoan LEFT OUTER JOIN  " & _
                    " WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code where WFP_PersonLoan.person_id = ? "
        End If
        da.CreateAdapter(sql, "navigation_loan")
        da("navigation_loan").IParameters.Add("@p1", DbType.Decimal, Nothing)
    End Sub

    Private Sub frmWelfareLoan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        FMain.Text = (ModuleNameCompany)
    End Sub

    ''' <summary>
    ''' Enter behaves like Tab and moves to the next control, except in txtRemark, where the key is
    ''' left to the box.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim nameControl As String = ActiveControl.Name
        Select Case nameControl
            Case "txtRemark"
            Case Else
                If CStr(e.KeyChar) = Microsoft.VisualBasic.ChrW(Keys.Return) Then
                    SendKeys.Send(vbTab)
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Enables or disables the three edit group boxes and the add, edit and delete rights of the
    ''' period-date grid together.
    ''' </summary>
    Private Sub _SetEnable(ByVal Value As Boolean)
        Dim EnableValue As Janus.Windows.GridEX.InheritableBoolean
        GroupBox_LoanHead.Enabled = Value
        GroupBox_Guarantor.Enabled = Value
        GroupBox_LoanDetail.Enabled = Value

        If Value Then EnableValue = Janus.Windows.GridEX.InheritableBoolean.True _
          Else EnableValue = Janus.Windows.GridEX.InheritableBoolean.False
        GridEX1.AllowAddNew = EnableValue
        GridEX1.AllowEdit = EnableValue
        GridEX1.AllowDelete = EnableValue
    End Sub

    Private Sub GetMaster()
        da("Master_Loan").Fill()
        da("PersonDetail").Fill()
    End Sub

    ''' <summary>
    ''' Refills the person list and then sets the toolbar from whether any person is present.
    ''' </summary>
    Private Sub LoadNavigation()
        da("navigation_person").Fill()
        _ToolbarADE()
    End Sub

    ''' <summary>
    ''' Loads the loans of the current person and then the current loan's tables. With no person, or
    ''' when reading the id fails, id 0 is used, which is meant to match no rows and leave the
    ''' tables empty.
    ''' </summary>
    Private Sub CkloadData()
        If chkPos_noEvent Then Exit Sub
        Dim PersonID As String = String.Empty
        Try
            If ds.Tables("navigation_person").Rows.Count > 0 Then
                PersonID = DS_GetColumn(Me, ds, "personid", "navigation_person")
            Else
                PersonID = 0
            End If
        Catch ex As Exception
            PersonID = 0
        End Try
        ' The person list's position decides which person's loans are loaded.
        da("navigation_loan").IParameters("@p1").Value = PersonID
        da("navigation_loan").Fill()
        CkloadData_Loan()
        If ds.Tables("navigation_person").Rows.Count <> 0 Then
            txtPersonCode.Text = DS_GetColumn(Me, ds, "personcode", "navigation_person")
            Label7.Text = DS_GetColumn(Me, ds, "PersonDesc", "navigation_person")
        End If
    End Sub

    ''' <summary>
    ''' Loads the current loan of navigation_loan into PersonLoan and its three child tables, or
    ''' empties them all when there is no loan (id 0).
    ''' </summary>
    Private Sub CkloadData_Loan()
        Dim PersonLoan_ID As String = String.Empty
        Try
            If ds.Tables("navigation_loan").Rows.Count > 0 Then
                PersonLoan_ID = DS_GetColumn(Me, ds, "Personloan_id", "navigation_loan")
            Else
                PersonLoan_ID = 0
            End If
        Catch ex As Exception
            PersonLoan_ID = 0
        End Try

        ' Constraints are off while tables are cleared and refilled, so the relations set in
        ' LoaddataSelect cannot reject a child row met before its parent or left without one.
        ' Turning them back on checks the whole set at once and throws if any rule is broken.
        ds.EnforceConstraints = False
        Try
            ds.Tables("PeriodDate").Clear()
            ds.Tables("Loandetail").Clear()
            ds.Tables("PersonLoan").Clear()
            ds.Tables("Guarantor").Clear()
        Catch ex As Exception

        End Try


        ' The header is filled before its child tables, and each adapter gets the same loan id.
        da("PersonLoan").IParameters("@p1").Value = PersonLoan_ID
        da("PersonLoan").Fill()

        da("Loandetail").IParameters("@p1").Value = PersonLoan_ID
        da("Loandetail").Fill()

        da("PeriodDate").IParameters("@p1").Value = PersonLoan_ID
        da("PeriodDate").Fill()

        da("Guarantor").IParameters("@p1").Value = PersonLoan_ID
        da("Guarantor").Fill()
        ds.EnforceConstraints = True
        ' ckID takes the loaded loan's id; the toolbar's search case also reads it after the
        ' search dialog closes.
        ckID = PersonLoan_ID
    End Sub

    Private Function CheckValue() As Boolean
        Dim DS_row As DataRow
        Dim msg As String = String.Empty
        DS_row = ds.Tables("PersonLoan").Rows(Me.pos_da.Position)
        Return False
    End Function

    ''' <summary>
    ''' Returns True on failure, as the comment below says. It commits the pending edits of the four
    ''' bound lists, completes the header and stamps the changed rows, then writes the header and
    ''' its three child tables in one transaction.
    ''' </summary>
    Private Function Data_SaveEdit() As Boolean
        ' เมื่อเรียกใช้ method นี้แล้ว return true แปลว่า มี error
        Dim tran As IDbTransaction = Nothing
        ' Pushes edits still held by the bound controls into their rows, so RowState and
        ' GetChanges below see them.
        pos_da.EndCurrentEdit()
        pos_dapd.EndCurrentEdit()
        pos_dald.EndCurrentEdit()
        pos_dagt.EndCurrentEdit()
        Dim cn As IDbConnection = da.IConnection
        Dim newLoanID As String
        ' Position -1 means there is no loan row; the stamping is skipped, but the updates below
        ' still run for whatever changes the tables hold.
        If pos_da.Position <> -1 Then
            If ds.Tables("PersonLoan").Rows(pos_da.Position).RowState <> DataRowState.Unchanged Then
                With ds.Tables("PersonLoan")
                    ' The charge and receive date are copied from their controls into the header
                    ' row, and the receive date keeps only its date part.
                    .Rows(pos_da.Position)("Charge") = NudCharge.Value
                    .Rows(pos_da.Position)("LoanReceive_Date") = DateTimePicker1.Value.Date

                    .Rows(pos_da.Position)("CompanyID") = CompanyID
                    .Rows(pos_da.Position)("Person_ID") = txtPersonID.Text
                    Dim index As Integer
                    ' MidTerm takes the pay date of the middle instalment, rounding up. With 5
                    ' rows, 5/2 = 2.5 and 2.5 Mod 1 = 0.5, so index is 3 and MoveTo(2) reaches the
                    ' third row. With 4 rows index is 2 and MoveTo(1) reaches the second row.
                    If (GridEX_Laon.RowCount / 2) Mod 1 > 0 Then
                        index = Int(GridEX_Laon.RowCount / 2) + 1
                    Else
                        index = Int(GridEX_Laon.RowCount / 2)
                    End If

                    GridEX_Laon.MoveTo(index - 1)
                    .Rows(pos_da.Position)("MidTerm") = GridEX_Laon.GetValue("PayDate")
                    ' EndTerm is the pay date of the last instalment.
                    GridEX_Laon.MoveLast()
                    .Rows(pos_da.Position)("EndTerm") = GridEX_Laon.GetValue("PayDate")

                    .Rows(pos_da.Position)("LUP") = Now
                    .Rows(pos_da.Position)("UserName") = UserName


                End With
            End If
            ' The loan counts as paid off (StatusLoan_Pay 1) exactly when its last instalment is
            ' marked paid; otherwise it is set to 0.
            GridEX_Laon.MoveLast()
            If GridEX_Laon.GetValue("StatusPayComplete") = True Then
                ds.Tables("PersonLoan").Rows(pos_da.Position)("StatusLoan_Pay") = 1
            Else
                ds.Tables("PersonLoan").Rows(pos_da.Position)("StatusLoan_Pay") = 0
            End If
            ' Only added or modified rows get a new time stamp and user name; unchanged and
            ' deleted rows are left alone, and detail rows also get PayTax 0.
            If Not ds.Tables("Loandetail").GetChanges Is Nothing Then
                With ds.Tables("Loandetail")
                    Dim dr As DataRow
                    For Each dr In ds.Tables("Loandetail").Select("", "", DataViewRowState.CurrentRows)
                        If dr.RowState = DataRowState.Modified Or dr.RowState = DataRowState.Added Then
                            dr("LUP") = Now
                            dr("UserName") = UserName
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


            If CheckValue() Then

                Return True
            End If
        End If
        ' The header is written first. The row-updated handler then gives a newly inserted header
        ' its database key, and because the relations cascade key changes the child rows carry
        ' that key before their own tables are written.
        Try
            cn.Open()

            tran = cn.BeginTransaction
            Dim otran As New OrmTransection(cn, tran)

            da("PersonLoan").Update(otran)
            Try
                da("PeriodDate").Update(otran)
                da("Loandetail").Update(otran)
                da("Guarantor").Update(otran)
            Catch dbex As DBConcurrencyException
                ' A concurrency failure is passed on unchanged to the outer handler, which rolls
                ' the whole transaction back.
                Throw

            Catch ex As Exception
                Throw ex
            End Try

            tran.Commit()
        Catch ex As Exception
            ' On any failure nothing is kept in the database; the DataSet keeps its pending
            ' changes, and the caller learns of the failure from the True result.
            If tran IsNot Nothing Then tran.Rollback()
            MsgBox("บันทึกไม่สำเร็จ" & Chr(13) & ex.Message, MsgBoxStyle.Exclamation)
            Return True
        Finally
            ' The transaction and connection are released whether the save worked or not.
            If tran IsNot Nothing Then tran.Dispose()
            tran = Nothing

            cn.Close()
            cn = Nothing

        End Try

        Try
            ' Accepting changes only after the commit marks the rows as saved, so they are not
            ' written a second time by the next save.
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

    ''' <summary>
    ''' Commits pending control edits on the four loan lists and returns True if any of the four
    ''' tables holds an unsaved change; a failure to commit an edit is ignored.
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

    ''' <summary>
    ''' The toolbar goes to its normal state when the person list has rows and to its no-data state
    ''' when it is empty.
    ''' </summary>
    Private Sub _ToolbarADE()
        If Me.BindingContext(ds, "navigation_person").Count > 0 Then
            ToolsBarADECh(ToolBar1, mDBTypeCh.NORMAL)
        Else
            ToolsBarADECh(ToolBar1, mDBTypeCh.NODATA)
        End If
    End Sub

    ''' <summary>
    ''' Starts a new loan: clears the entry fields and the loan tables, then adds one PersonLoan row
    ''' whose key comes from GetMaxID and is replaced by the database key when the row is saved.
    ''' </summary>
    Private Sub _Click_Add()
        txtPersonCode.Text = ""

        Label7.Text = ""
        TabControl1.SelectedIndex = 0
        ToolsBarADECh(ToolBar1, mDBTypeCh.Add)

        ' Constraints are suspended so the tables can be cleared in any order despite the
        ' relations between them.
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
        ' The new loan defaults to the first loan type, and its charge to that type's
        ' Loan_Interest.
        If ds.Tables("Master_Loan").Rows.Count <> 0 Then
            cboLoan.Value = ds.Tables("Master_Loan").Rows(0)("Loan_Code")
            NudCharge.Value = ds.Tables("Master_Loan").Rows(0)("Loan_Interest")
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the button's Tag: 1 add, 2 edit, 3 delete, 4 save, 5 cancel, 6 to 9 first,
    ''' previous, next and last person, 10 person search and 13 close.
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
                ' Person code and its search stay locked while editing, so the loan cannot move to
                ' another person.
                If StatusText.Text = MsgSta.แก้ไข Then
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

                        ' Deleting the header also marks its child rows deleted through the
                        ' cascading relations, so one save removes the whole loan.
                        ds.Tables("PersonLoan").Rows(pos_da.Position).Delete()

                        If Not Data_SaveEdit() Then
                            ' After a successful delete the loan leaves the history list, and the
                            ' person leaves the person list once no loans remain. The
                            ' AcceptChanges calls keep these removals from counting as pending
                            ' changes.
                            pos_nal.RemoveAt(pos_nal.Position)
                            If pos_nal.Count = 0 Then pos_na.RemoveAt(pos_na.Position)

                            ds.Tables("navigation_loan").AcceptChanges()
                            ds.Tables("navigation_person").AcceptChanges()

                        Else
                            ' On a failed save every loan table is rolled back, which brings back
                            ' the deleted header and its children.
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
                ' Moving focus through NudCharge and then txtPersonID makes the control being
                ' edited give up focus and push its value before the grids commit.
                NudCharge.Focus()
                txtPersonID.Focus()
                ' A grid whose pending row cannot be committed stops the save.
                If Not GridEX_Laon.UpdateData Then Exit Sub
                If Not GridEX_Guarantor.UpdateData Then Exit Sub
                Me.Validate()
                chkPos_noEvent = True
                If Not Data_SaveEdit() Then
                    ' After a successful save in add mode a new blank loan is started at once.
                    If StatusText.Text = MsgSta.เพิ่ม Then _Click_Add()


                End If
                chkPos_noEvent = False
            ' Cancel drops the guarantor-limit flag, restores the grids and the person list, makes
            ' the form read-only, returns to the first person and reloads its data.
            Case 5
                ckDupGua = False
                chkPos_noEvent = True
                GridEX_Laon.Refetch()
                GridEX1.Refetch()
                GridEX_Guarantor.Refetch()
                LoadNavigation()
                _SetEnable(False)
                Try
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
                ' Moving to another person is refused while any loan table holds unsaved changes,
                ' so the user must save or cancel first.
                If ckEditData_FormTextBox() Then
                    chkPos_noEvent = False
                    Exit Sub
                End If

                Try

                    Select Case e.Item.Tag
                        Case 6
                            GridEX_ShowPerson.MoveFirst()
                        Case 7
                            ' When the current grid row is a group header, previous and next go to
                            ' the first row instead.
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
                ModulClass.ChkForm = "Car"
                ModulClass.SearchForm = "Car"
                Dim frm As New frmSearchPerson2
                frm.ShowDialog()
                frm.Dispose()
                ' A non-empty ckID after the dialog is looked up as a PersonID in the person list;
                ' the result of Find is not used.
                If Not ckID = "" Then
                    Dim _ID = CType(ckID, Decimal)
                    If GridEX_ShowPerson.Find(GridEX_ShowPerson.RootTable.Columns("PersonID"), ConditionOperator.Equal, _ID, -1, 1) Then
                    End If
                End If
            Case 13
                Me.Close()
        End Select
    End Sub

    Private Sub _SetGrdNavigation()
        With GridEX_ShowPerson
            .SetDataBinding(ds, "navigation_person")
            .MoveFirst()
        End With
    End Sub

    Private Sub _GetPerson()
    End Sub

    ''' <summary>
    ''' Runs after the loan tables have been filled once, since their columns come from the fill. It
    ''' sets the values that new rows take and links the three child tables to PersonLoan by
    ''' Personloan_id.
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
        ' Passing True creates foreign-key constraints. Under ADO.NET's default rules a changed or
        ' deleted header key cascades to the child rows, which the save and the delete case rely
        ' on.
        ds.Relations.Add("da_dapd", ds.Tables("PersonLoan").Columns("Personloan_id"), ds.Tables("PeriodDate").Columns("Personloan_id"), True)
        ds.Relations.Add("da_dald", ds.Tables("PersonLoan").Columns("Personloan_id"), ds.Tables("Loandetail").Columns("Personloan_id"), True)
        ds.Relations.Add("da_dagt", ds.Tables("PersonLoan").Columns("Personloan_id"), ds.Tables("Guarantor").Columns("Personloan_id"), True)

        TabControl1.SelectedIndex = 0


    End Sub

    ''' <summary>
    ''' Handles new rows in both the period-date and guarantor grids. It refreshes the credit
    ''' figures, sets ckDupGua when one more guarantor row would go past the allowed count, and
    ''' gives a new row the current loan's key.
    ''' </summary>
    Private Sub GridEX1_AddingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX1.AddingRecord, GridEX_Guarantor.AddingRecord

        calCredit()
        ' With a limit of 2 and two current guarantor rows, 2 + 1 = 3 exceeds it, so the message
        ' shows; deleted rows are not counted because only current rows are selected.
        If ds.Tables("Guarantor").Select("", "", DataViewRowState.CurrentRows).Length + 1 > numGuarantor Then
            MessageBox.Show("จำนวนผู้ค้ำประกันเกินกว่าที่กำหนดไว้")
            ckDupGua = True

        Else
            ckDupGua = False
        End If

        If sender.GetRow.RowType = Janus.Windows.GridEX.RowType.NewRecord Then
            ' PersonLoan holds the single loaded loan, so row 0 is the header whose key the child
            ' row needs.
            sender.SetValue("PersonLoan_ID", ds.Tables("PersonLoan").Rows(0)("Personloan_id"))
        End If

    End Sub

    Private Sub da_DataLoad_m_OnRowUpdated(ByVal sender As Object, ByVal e As OrmEventArgs) Handles da.m_OnRowUpdated
        ' The table name arrives as sender.
        If sender = "PersonLoan" AndAlso e.m_StatementType = StatementType.Insert Then
            Dim dr As DataRow()
            ' The header is found by the key it had before the insert, for example a temporary 57,
            ' and is given the issued key, say 60. The relations then carry 60 into its child rows
            ' before their tables are written.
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
    ''' Wired to the person list in Load. When the list has rows it reloads that person's loans;
    ''' pending edits are committed first unless a toolbar action has set chkPos_noEvent.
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
    ''' Wired to the loan list in Load; reloads the selected loan's tables.
    ''' </summary>
    Private Sub PosNaL_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If pos_nal.Count > 0 Then
            If Not chkPos_noEvent Then
                ckEditData_FormTextBox()
            End If

            CkloadData_Loan()

        End If
    End Sub

    ''' <summary>
    ''' Reloads the current loan when the period-date list has rows, committing pending edits first
    ''' unless chkPos_noEvent is set.
    ''' </summary>
    Private Sub PosDAPD_PositionChanged(ByVal sender As Object, ByVal e As EventArgs)
        If pos_dapd.Count > 0 Then

            If Not chkPos_noEvent Then
                ckEditData_FormTextBox()
            End If

            CkloadData_Loan()

        End If
    End Sub

    ''' <summary>
    ''' Derives the field the chosen mode leaves to the program and rounds up to a whole unit; any
    ''' failure, such as a value outside a box's range, ends up in calError instead of being thrown.
    ''' </summary>
    Private Sub CalChkChange()
        calError = ""
        Try
            Dim nRow As Integer
            Dim DataLoanMoney As Double
            If OptPeriod.Checked = True Then
                ' When the first instalment is paid, every row is scanned and DataLoanMoney and
                ' nRow end up as the remaining amount and the index of the last paid row, so only
                ' the unpaid part is spread.
                GridEX_Laon.MoveFirst()
                If GridEX_Laon.GetValue("StatusPayComplete") = True Then
                    For index As Integer = 0 To GridEX_Laon.RowCount - 1
                        If GridEX_Laon.GetValue("StatusPayComplete") = True Then
                            DataLoanMoney = GridEX_Laon.GetValue("PayRemain")
                            nRow = index
                        End If
                        GridEX_Laon.MoveNext()
                    Next

                    ' With 12 periods and rows 0 to 2 paid (nRow 2) and 9000 remaining, 9000 / (12
                    ' - 3) = 1000. With nothing paid, a request of 10000 over 3 periods gives
                    ' 3333.33, and its fractional part raises it to 3334.
                    NudLoanMoney.Value = Int(DataLoanMoney / (Val(NudLoanPeriod.Value) - (nRow + 1)))
                    If (DataLoanMoney / (Val(NudLoanPeriod.Value) - (nRow + 1))) Mod 1 > 0 Then
                        NudLoanMoney.Value = NudLoanMoney.Value + 1
                    End If

                Else
                    NudLoanMoney.Value = Int(Val(NudLoanRequest.Value) / Val(NudLoanPeriod.Value))

                    If (Val(NudLoanRequest.Value) / Val(NudLoanPeriod.Value)) Mod 1 > 0 Then
                        NudLoanMoney.Value = NudLoanMoney.Value + 1
                    End If


                End If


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

                    ' Periods are the remaining amount over the instalment, rounded up, plus the
                    ' paid rows. With 9000 left, an instalment of 2000 and nRow 2: 9000 / 2000 =
                    ' 4.5 gives 4, then 4 + 1 + 3 = 8.
                    NudLoanPeriod.Value = Int(Val(DataLoanMoney) / Val(NudLoanMoney.Value))
                    If (Val(DataLoanMoney) / Val(NudLoanMoney.Value)) Mod 1 > 0 Then
                        NudLoanPeriod.Value = NudLoanPeriod.Value + 1 + (nRow + 1)
                    Else
                        NudLoanPeriod.Value = Int(Val(DataLoanMoney) / Val(NudLoanMoney.Value)) + (nRow + 1)
                    End If

                Else
                    ' With nothing paid, a request of 10000 at 3000 each gives 3.33, which rounds
                    ' up to 4 periods.
                    NudLoanPeriod.Value = Int(Val(NudLoanRequest.Value) / Val(NudLoanMoney.Value))

                    If (Val(NudLoanRequest.Value) / Val(NudLoanMoney.Value)) Mod 1 > 0 Then
                        NudLoanPeriod.Value = NudLoanPeriod.Value + 1
                    End If


                End If
            End If
        Catch ex As Exception
            calError = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' "By period" lets the user type the period count and computes the instalment; "by amount"
    ''' does the reverse. The box that is computed is disabled.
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

    Private Function chkValueCtrl() As Boolean
        If GridEX1.RowCount = 0 Then 'minimum row of period

            MessageBox.Show("  ", "เตือน")
            Return True
        Else

        End If

    End Function

    ''' <summary>
    ''' Looks up the person's credit for the chosen loan type and keeps the guarantor limit and
    ''' duplicate flag for the AddingRecord handler. It shows the limit only outside normal status,
    ''' and a negative balance is shown as 0.
    ''' </summary>
    Private Sub calCredit()

        numGuarantor = 0 'จำนวนผู้ค้ำ

        Dim tmpCheck As chkLoanCredit
        tmpCheck = tmpCheck.ChkCredit(txtPersonID.Text, cboLoan.Value)

        numGuarantor = tmpCheck.L_Guarantor
        ckDuplicate = tmpCheck.L_Duplicate

        If Not Me.StatusText.Text = MsgSta.ปกติ Then
            Me.Label10.Text = "กำหนดผู้ค้ำประกันได้ไม่เกิน " & numGuarantor & "  คน"
        Else
            Me.Label10.Text = ""
        End If
        NudLoanRange.Value = tmpCheck.L_Credit

        If tmpCheck.L_Balance < 0 Then
            NudLoanRemain.Value = 0

        Else
            NudLoanRemain.Value = tmpCheck.L_Balance
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the instalment or period count, writes both to the header row and then builds or
    ''' trims the schedule so it has NudLoanPeriod rows; it stops early when a period-date row is
    ''' missing.
    ''' </summary>
    Private Sub CalLoan()
        CalChkChange()
        If calError <> "" Then
            MessageBox.Show(calError, "เตือน")
            Return
        End If
        ' The box CalChkChange fills (the instalment "by period", the periods "by amount") is disabled and
        ' never validates: its value goes to the row here (CalChkChange also runs while a loan is loaded
        ' into the boxes, where a write breaks the load).
        NudLoanMoney.DataBindings("Value").WriteValue()
        NudLoanPeriod.DataBindings("Value").WriteValue()
        clsGrid()


        Dim tmpnRow As Integer
        If GridEX1.RowCount = 0 Then 'minimum row of period
            MessageBox.Show("กรุณาระบุวันตัดงวดเงินกู้", "ผลการทำงาน", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        Else
        End If
        ' An empty schedule is built row by row. The first call starts from the receive date and
        ' the full request, and each later call starts from the pay date and remaining amount of
        ' the row that is last at that moment; a remaining amount of 0 ends the build.
        If GridEX_Laon.RowCount <= 0 Then
            For index As Integer = 0 To Val(NudLoanPeriod.Text) - 1
                GridEX_Laon.MoveLast()
                If index = 0 Then
                    CalDate(DateTimePicker1.Value.Date, NudLoanRequest.Text, True)
                ElseIf GridEX_Laon.GetValue("StatusPayComplete") Then
                    ' A paid last row marks the whole loan as paid in the header.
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
            tmpnRow = GridEX_Laon.RowCount - Val(NudLoanPeriod.Text)
            For index As Integer = 0 To tmpnRow - 1
                GridEX_Laon.MoveLast()
                If GridEX_Laon.GetValue("StatusPayComplete") = False Then
                    ModulClass.DeleteRow(GridEX_Laon)
                End If
                GridEX_Laon.UpdateData()
            Next

        ElseIf Val(NudLoanPeriod.Text) > GridEX_Laon.RowCount Then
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
    ''' Order matters here: adapters, then the person list, then the first person's loan tables,
    ''' whose fill creates the columns that the bindings, currency managers and relations below
    ''' depend on.
    ''' </summary>
    Private Sub frmWelfareLoan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        pos_na = Me.BindingContext(ds, "navigation_person")
        pos_nal = Me.BindingContext(ds, "navigation_loan")
        pos_da = Me.BindingContext(ds, "PersonLoan")
        pos_dapd = Me.BindingContext(ds, "PeriodDate")
        pos_dald = Me.BindingContext(ds, "Loandetail")
        pos_dagt = Me.BindingContext(ds, "Guarantor")

        ' The handlers are added after the first load, so the initial fill does not trigger a
        ' reload.
        AddHandler pos_na.PositionChanged, AddressOf PosNa_PositionChanged
        AddHandler pos_nal.PositionChanged, AddressOf PosNaL_PositionChanged

        chkChange()

        Me.LoaddataSelect()
        Me._SetEnable(False)

        Me.GetMaster()
        cboLoan.SetDataBinding(ds, "Master_Loan")
        CType(GridEX_Guarantor.DropDowns(0), GridEX).SetDataBinding(ds, "PersonDetail")

        Me.ButtonBar1.Groups(0).ContainerControl.Controls.Add(GridEX_ShowPerson)
        Me.GridEX_ShowPerson.Dock = DockStyle.Fill


        ' The grids are bound only after the tables are filled and linked.
        Me.GridEX1.SetDataBinding(ds, "PeriodDate")

        Me.GridEX_Laon.SetDataBinding(ds, "Loandetail")
        Me.GridEX_LoanHistory.SetDataBinding(ds, "navigation_loan")
        Me.GridEX_Guarantor.SetDataBinding(ds, "Guarantor")

        ' Paid instalments and paid-off loans are shown in blue on white.
        Dim cdLoanHistory As New GridEXFormatCondition(Me.GridEX_Laon.RootTable.Columns("StatusPayComplete"), ConditionOperator.Equal, True)
        cdLoanHistory.FormatStyle.ForeColor = Color.Blue
        cdLoanHistory.FormatStyle.BackColor = Color.White
        Me.GridEX_Laon.RootTable.FormatConditions.Add(cdLoanHistory)

        Dim cdLoanHistory1 As New GridEXFormatCondition(Me.GridEX_LoanHistory.RootTable.Columns("StatusLoan_Pay"), ConditionOperator.Equal, True)
        cdLoanHistory1.FormatStyle.ForeColor = Color.Blue
        cdLoanHistory1.FormatStyle.BackColor = Color.White
        Me.GridEX_LoanHistory.RootTable.FormatConditions.Add(cdLoanHistory1)


        ' Period dates are shown in ascending order of the grid's second column.
        GridEX1.RootTable.SortKeys.Clear()
        GridEX1.RootTable.SortKeys.Add(New GridEXSortKey(GridEX1.RootTable.Columns(1), Janus.Windows.GridEX.SortOrder.Ascending))
        If Lang = "E" Then
            SetCtrl(Me, Me.ButtonBar1, Me.ButtonBarContainerControl1, Me.GroupBox_LoanHead, Me.grb_charge, Me.GroupBox_LoanDetail, _
                Me.GridEX_Laon, Me.TabPage1, Me.GroupBox_Guarantor, Me.TabPage7, Me.GridEX_Guarantor, Me.TabPage2, Me.GroupBox_History, Me.GridEX_LoanHistory)

        End If

    End Sub

    ''' <summary>
    ''' Runs the full calculation: derived field, write-back and schedule rebuild.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        CalLoan()


    End Sub

    ''' <summary>
    ''' Enter looks up the typed code and moves on to the loan type. The credit figures are
    ''' refreshed on every key release, Enter or not.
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

    ''' <summary>
    ''' Leaving a non-empty code moves focus on to the loan type; the credit figures are refreshed
    ''' either way.
    ''' </summary>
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
    ''' Enter recalculates. Any key release then moves focus to the period box.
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

    ''' <summary>
    ''' With both the period count and the instalment at 0 there is nothing to divide by, so Enter
    ''' does not recalculate.
    ''' </summary>
    Private Sub NudLoanRequest_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NudLoanRequest.KeyUp
        If NudLoanPeriod.Value = 0 And NudLoanMoney.Value = 0 Then

        Else
            If e.KeyCode = Keys.Enter Then
                CalChkChange()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Choosing a loan type copies its Loan_Interest into the charge and refreshes the credit
    ''' limits for that type.
    ''' </summary>
    Private Sub cboLoan_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLoan.CloseUp
        NudCharge.Value = cboLoan.DropDownList.GetValue("Loan_Interest")
        calCredit()

        NudCharge.Focus()
    End Sub

    ''' <summary>
    ''' The search dialog leaves its choice in PersonCode; an empty value means nothing was chosen.
    ''' </summary>
    Private Sub btnSearchPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchPerson.Click
        ChkForm = "Find"
        Dim _Search As New frmSearchPerson2
        _Search.ShowDialog()
        _Search.Dispose()
        If PersonCode <> "" Then
            txtPersonCode.Text = PersonCode
            FindPerson()
            calCredit()
        End If
    End Sub

    ''' <summary>
    ''' The add dialog works through the shared tmp values, which are cleared after the schedule is
    ''' recalculated so the next dialog starts blank.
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

        ' The schedule table is not shown while a new loan is being added.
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
    ''' Pushes every unpaid instalment one month later and leaves paid rows as they are. AddMonths
    ''' keeps the day where it can and otherwise falls back to the month's last day, so 31 January
    ''' becomes the last day of February.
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

    Private Sub GridEX_Laon_UpdatingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX_Laon.UpdatingRecord
        ' Paid instalments cannot change. Refetch restores the row's stored values after the cancel.
        If GridEX_Laon.GetValue("StatusPayComplete") = True Then
            MsgBox("ไม่สามารถแก้ไขได้ เนื่องจาก มีการชำระเงินแล้ว")
            e.Cancel = True
            GridEX_Laon.Refetch()
        End If
    End Sub

    Private Sub GridEX_Laon_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX_Laon.FormattingRow

    End Sub

    ''' <summary>
    ''' Every change to the period count also recalculates the derived field.
    ''' </summary>
    Private Sub NudLoanPeriod_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NudLoanPeriod.ValueChanged
        ' The second period box, which the schedule counts, follows (under Mono its shared binding does not).
        NudPM.Value = NudLoanPeriod.Value
        CalChkChange()
    End Sub

    Private Sub cboLoan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLoan.Click

    End Sub

    Private Sub NudLoanMoney_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NudLoanMoney.ValueChanged

    End Sub

    ''' <summary>
    ''' Hands the selected instalment's date, id and paid flag to the status dialog through shared
    ''' values, then refills Loandetail. The adapter still holds the current loan's id from the last
    ''' load, so the same loan is read again.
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
        ' The column must exist in the person list's root table.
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
        ' Index 0 to 5 of LabelE and LabelT names the items for Cmb1 to Cmb6 in order, and an item
        ' whose label is empty is hidden.
        Dim items() As MenuItem = {MenuItem_Cmb1, MenuItem_Cmb2, MenuItem_Cmb3, MenuItem_Cmb4, MenuItem_Cmb5, MenuItem_Cmb6}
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
