Option Compare Text
Imports Tiger.Mydata
Partial Public Class frmWelfareLoan
    Inherits System.Windows.Forms.Form

    Dim Loan_Request As Double
    Dim Charge As Double
    Dim LoanPay_Money As Double
    Dim Loan_Code As String
    Dim LoanPay_Period As Integer
    Dim LoanApprove_Date As Date
    Dim LoanReceive_Date As Date
    Dim WithEvents pos_na As CurrencyManager
    Dim WithEvents pos_nal As CurrencyManager
    Dim WithEvents pos_dapd As CurrencyManager
    Dim WithEvents pos_dald As CurrencyManager
    Dim WithEvents pos_da As CurrencyManager
    Dim WithEvents pos_dagt As CurrencyManager
    Dim ds As DataSet
    Dim WithEvents da As Mydata
    Dim sql As String
    Dim PersonID As String
    Dim PersonLoan_ID As String
    Private Shared _tmpPayDate_obj As Date

    Friend WithEvents GroupBox_LoanHead As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Guarantor As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX

    ''' <summary>
    ''' Shared, so every instance of this form reads and writes the same date.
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
    ''' Binds each tagged direct child of every passed container to the PersonLoan column named by
    ''' its Tag. Nested controls are not reached, and untyped controls are skipped. Adding a second
    ''' binding to the same property throws, so run this once per control set.
    ''' </summary>
    Private Sub SetDataBindings(ByVal ParamArray obja() As Object)
        For Each container As Object In obja
            For ii As Integer = 0 To container.Controls.Count - 1
                Dim ctl As Object = container.Controls(ii)
                ' Under VB string comparison a Nothing Tag equals String.Empty, so controls
                ' without a Tag are skipped too.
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
                        ctl.DataBindings.Add("text", ds, "PersonLoan" & "." & ctl.tag)
                    ElseIf TypeOf ctl Is DateTimePicker Then
                        ctl.DataBindings.Add("text", ds, "PersonLoan" & "." & ctl.tag)
                    ElseIf TypeOf ctl Is CheckBox Then
                        ctl.DataBindings.Add("Checked", ds, "PersonLoan" & "." & ctl.tag)
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Registers every named adapter used by this form. It must run before GetMaster or
    ''' LoadNavigation, which fill adapters by these names.
    ''' </summary>
    Private Sub _CreateAdapter()
        ' Customer "001" sees only loan types with a Loan_Status other than 0 whose code is in
        ' WFType. WFType is appended as raw SQL text, so it must hold a complete parenthesised
        ' list.
        If CustomerCode = "001" Then
            sql = "select * from wfm_Loan where Loan_Status not in(0) and Loan_Code in" & WFType
        Else
            sql = "select * from wfm_Loan"
        End If
        da.CreateAdapter(sql, "Master_Loan")

        ' PersonDesc joins code and names with two spaces, e.g. "E001  A  B". The three Where
        ' fragments follow "where" directly, so together they must form one complete condition.
        sql = _
                   "SELECT  PersonID, PersonCode, PersonCardID, PersonCode + '  ' + FnameT + '  ' + LnameT AS PersonDesc, " & _
                   "FnameT, LnameT, FnameE, LnameE, PositionID,  Cmb1ID, Cmb2ID, Cmb3ID, Cmb4ID, Cmb5ID, cmb6ID, SexID, JGID " & _
                   " FROM     PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus1 & " order by PersonCode"
        da.CreateAdapter(sql, "PersonDetail")

        sql = "select * from wfp_PersonLoan where personloan_id = ?"
        da.CreateAdapter(sql, "PersonLoan")
        ' The "?" placeholder is filled from this single decimal parameter, which starts as
        ' Nothing and needs a PersonLoan_ID value before a fill. The same applies to the three
        ' adapters below.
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

        ' Lists only people holding a loan whose type has a Loan_Status other than 0. Lang "E"
        ' builds PersonDesc from FNameE/LNameE, and any other value uses FNameT/LNameT.
        If Lang = "E" Then
            If CustomerCode = "001" Then
                ' GROUP BY repeats every selected column, so each person appears once even with
                ' several loans.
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
        ' All four branches register under the same name, so callers need not know which query was
        ' chosen.
        da.CreateAdapter(sql, "navigation_person")


        ' For customer "001", loans with code Loan001 or Loan002 are left out of a person's loan
        ' list.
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
        ' The parameter is the person's ID, matched against WFP_PersonLoan.person_id.
        da("navigation_loan").IParameters.Add("@p1", DbType.Decimal, Nothing)
    End Sub

    ''' <summary>
    ''' Puts the main window caption back to ModuleNameCompany when this screen closes.
    ''' </summary>
    Private Sub frmWelfareLoan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        FMain.Text = (ModuleNameCompany)
    End Sub

    ''' <summary>
    ''' Enter acts like Tab to move focus forward, except in txtRemark, where Enter is left to the
    ''' text box.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim nameControl As String = ActiveControl.Name
        ' Option Compare Text makes this name match case-insensitive.
        Select Case nameControl
            Case "txtRemark"
            Case Else
                ' Keys.Return is 13, the carriage-return character that Enter produces in
                ' KeyPress.
                If CStr(e.KeyChar) = Microsoft.VisualBasic.ChrW(Keys.Return) Then
                    SendKeys.Send(vbTab)
                    ' Marking the key handled stops the Enter character from also reaching the
                    ' control.
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Switches editing on or off for all three group boxes and the grid together, so they never
    ''' disagree.
    ''' </summary>
    Private Sub _SetEnable(ByVal Value As Boolean)
        Dim EnableValue As Janus.Windows.GridEX.InheritableBoolean
        GroupBox_LoanHead.Enabled = Value
        GroupBox_Guarantor.Enabled = Value
        GroupBox_LoanDetail.Enabled = Value

        ' GridEX permissions take InheritableBoolean rather than Boolean, so the flag is mapped to
        ' True or False explicitly.
        If Value Then EnableValue = Janus.Windows.GridEX.InheritableBoolean.True _
          Else EnableValue = Janus.Windows.GridEX.InheritableBoolean.False
        GridEX1.AllowAddNew = EnableValue
        GridEX1.AllowEdit = EnableValue
        GridEX1.AllowDelete = EnableValue
    End Sub

    ''' <summary>
    ''' Loads the loan-type and person lookups. Their adapters exist only after _CreateAdapter.
    ''' </summary>
    Private Sub GetMaster()
        da("Master_Loan").Fill()
        da("PersonDetail").Fill()
    End Sub

    ''' <summary>
    ''' The person list is filled before _ToolbarADE runs.
    ''' </summary>
    Private Sub LoadNavigation()
        da("navigation_person").Fill()
        _ToolbarADE()
    End Sub

End Class
