' Sets up named data adapters over one shared DataSet, binds tagged controls to the PersonLoan
' table, and loads a chain of data from the chosen person down to that person's loans.
' _CreateAdapter must run before any Fill. GetMaster fills the lookup tables and LoadNavigation
' fills the person list. CkloadData reads the current person row and fills navigation_loan for
' that person. It then calls CkloadData_Loan, which reads the current loan row and refills
' PersonLoan, Loandetail, PeriodDate and Guarantor with that loan's ID. Setting chkPos_noEvent to
' True stops this reload chain from running.
Option Compare Text
Imports Tiger.Mydata
Imports Tiger.Common
Imports Tiger.Common.Forms
Imports Janus.Windows.GridEX
Imports System.Data.SqlClient
Partial Public Class frmWelfareLoanOut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Position trackers over bound tables. CheckValue uses pos_da's Position as the row index into
    ''' PersonLoan.
    ''' </summary>
    Private WithEvents pos_na As CurrencyManager
    Private WithEvents pos_nal As CurrencyManager
    Private WithEvents pos_dapd As CurrencyManager
    Private WithEvents pos_dald As CurrencyManager
    Private WithEvents pos_da As CurrencyManager
    Private WithEvents pos_dagt As CurrencyManager

    ''' <summary>
    ''' Every adapter fills a table in ds. Each table name passed to da.CreateAdapter is later used
    ''' as the key in da("name").
    ''' </summary>
    Private ds As New DataSet
    Private WithEvents da As New Mydata(ds)
    Dim sql As String
    ''' <summary>
    ''' These fields are hidden by locals of the same name in CkloadData and CkloadData_Loan, so
    ''' those methods never write the fields.
    ''' </summary>
    Dim PersonID As String
    Dim PersonLoan_ID As String
#Region "Data"

    ''' <summary>
    ''' Visits only the direct children of each container passed in, not nested controls. A child
    ''' with a non-empty Tag is bound to column PersonLoan.&lt;Tag&gt; through the property that
    ''' suits its type. For example, a TextBox tagged Remark binds Text to PersonLoan.Remark. Tagged
    ''' controls of any other type are skipped.
    ''' </summary>
    Private Sub SetDataBindings(ByVal ParamArray obja() As Object)
        Dim i As Integer, ctl As Object, Val As Object
        For Each ctl In obja
            For i = 0 To ctl.Controls.Count - 1
                Val = ctl.Controls(i)
                If Val.tag <> String.Empty Then
                    If TypeOf (Val) Is TextBox Then
                        Val.DataBindings.Add("text", ds, "PersonLoan" & "." & Val.tag)
                    ElseIf TypeOf (Val) Is Janus.Windows.GridEX.EditControls.MultiColumnCombo Then
                        Try
                            Val.DataBindings.Add("value", ds, "PersonLoan" & "." & Val.tag)
                        Catch ex As Exception
                            Val.DataBindings.Add("value", ds, "PersonLoan" & "." & Val.tag)
                        End Try
                    ElseIf TypeOf (Val) Is Janus.Windows.CalendarCombo.CalendarCombo Then
                        Val.DataBindings.Add("bindablevalue", ds, "PersonLoan" & "." & Val.tag)
                    ElseIf TypeOf (Val) Is NumericUpDown Then
                        ' Passing formattingEnabled True lets the binding convert between the
                        ' column's type and the control's Decimal Value.
                        Val.DataBindings.Add("Value", ds, "PersonLoan" & "." & Val.tag, True)
                    ElseIf TypeOf (Val) Is DateTimePicker Then
                        Val.DataBindings.Add("Value", ds, "PersonLoan" & "." & Val.tag)
                    End If
                End If
            Next
        Next

    End Sub

    Private Sub _CreateAdapter()
        If App.CustomerCode = "001" Then
            ' WFType is appended directly after "in", so it must already be a parenthesised list
            ' of codes.
            sql = "select * from wfm_Loan where Loan_Status not in(0) and Loan_Code in " & WFType
        Else
            sql = "select * from wfm_Loan"
        End If
        da.CreateAdapter(sql, "Master_Loan")

        ' PersonDesc is the code, two spaces, the first name, two spaces, then the last name.
        ' WhereUser, WhereCompany and WherePersonStatus0 are appended directly after "where", so
        ' together they must form a complete condition.
        sql = "SELECT  PersonID, PersonCode, PersonCardID, PersonCode + '  ' + FnameT + '  ' + LnameT AS PersonDesc, FnameT, LnameT, FnameE, LnameE, PositionID,  Cmb1ID, Cmb2ID, Cmb3ID, Cmb4ID, Cmb5ID, cmb6ID, SexID, JGID  FROM     PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus0 & " order by PersonCode"
        da.CreateAdapter(sql, "PersonDetail")

        ' The positional ? placeholder is filled by the "@p1" parameter added on the next line.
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

        If App.CustomerCode = "001" Then
            ' Lists only persons who hold at least one loan whose master status is not 0 and whose
            ' code is in WFType. GROUP BY collapses a person with several such loans into one row.
            sql = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID " & _
            " ,( PNT_Person.PersonCode + '  ' + PNT_Person.FNameT + '  ' +  PNT_Person.LNameT) As PersonDesc " & _
            " , PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.FnameE, PNT_Person.LnameE " & _
            " , PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID , PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID ,PNT_Person.JGID " & _
            " FROM  PNT_Person " & _
            " WHERE  PNT_Person.PersonID IN (SELECT   WFP_PersonLoan.Person_ID FROM         WFP_PersonLoan  LEFT OUTER JOIN  WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code" & _
            " WHERE  WFM_Loan.Loan_Status NOT IN (0) and WFP_PersonLoan.Loan_Code in " & WFType & ") and " & WhereUser & WhereCompany & WherePersonStatus1 & _
            " GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID,PNT_Person.JGID" & _
            " Order by PNT_Person.PersonCode"
        Else
            ' In this branch the user, company and status filters sit inside the subquery, and
            ' loan codes are not restricted.
            sql = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID " & _
            " ,( PNT_Person.PersonCode + '  ' + PNT_Person.FNameT + '  ' +  PNT_Person.LNameT) As PersonDesc " & _
            " , PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.FnameE, PNT_Person.LnameE " & _
            " , PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID , PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID ,PNT_Person.JGID " & _
            " FROM  PNT_Person " & _
            " WHERE  PNT_Person.PersonID IN (SELECT   WFP_PersonLoan.Person_ID FROM         WFP_PersonLoan  LEFT OUTER JOIN  WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code" & _
            " WHERE  WFM_Loan.Loan_Status NOT IN (0) and " & WhereUser & WhereCompany & WherePersonStatus0 & " ) GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID,PNT_Person.JGID" & _
            " Order by PNT_Person.PersonCode"
        End If
        da.CreateAdapter(sql, "navigation_person")


        If App.CustomerCode = "001" Then
            ' For customer "001", loans with codes Loan001 and Loan002 are left out of the
            ' navigation list.
            sql = "SELECT     WFP_PersonLoan.PersonLoan_ID, WFP_PersonLoan.Person_ID, WFP_PersonLoan.CustomerNo, WFP_PersonLoan.DocumentNo, " & _
                  " WFP_PersonLoan.LoanApprove_Date, WFP_PersonLoan.LoanReceive_Date, WFP_PersonLoan.LoanPay_Period, " & _
                  " WFP_PersonLoan.LoanPay_Money, WFP_PersonLoan.StatusLoan_Pay, WFP_PersonLoan.Charge, WFP_PersonLoan.Remark,  " & _
                  " WFP_PersonLoan.StatusDelete, WFP_PersonLoan.CompanyID, WFP_PersonLoan.Loan_Request,   " & _
                  " WFM_Loan.Loan_Description " & _
                  " FROM    WFP_PersonLoan LEFT OUTER JOIN  " & _
                  " WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code where WFP_PersonLoan.person_id = ? and WFP_PersonLoan.Loan_Code not in ('Loan001','Loan002')"
        Else
            sql = "SELECT     WFP_PersonLoan.PersonLoan_ID, WFP_PersonLoan.Person_ID, WFP_PersonLoan.CustomerNo, WFP_PersonLoan.DocumentNo, " & _
                       " WFP_PersonLoan.LoanApprove_Date, WFP_PersonLoan.LoanReceive_Date, WFP_PersonLoan.LoanPay_Period, " & _
                       " WFP_PersonLoan.LoanPay_Money, WFP_PersonLoan.StatusLoan_Pay, WFP_PersonLoan.Charge, WFP_PersonLoan.Remark,  " & _
                       " WFP_PersonLoan.StatusDelete, WFP_PersonLoan.CompanyID, WFP_PersonLoan.Loan_Request,   " & _
                       " WFM_Loan.Loan_Description " & _
                       " FROM    WFP_PersonLoan LEFT OUTER JOIN  " & _
                       " WFM_Loan ON WFP_PersonLoan.Loan_Code = WFM_Loan.Loan_Code where WFP_PersonLoan.person_id = ? "
        End If
        da.CreateAdapter(sql, "navigation_loan")
        ' CkloadData sets this parameter to the current person's ID before each Fill.
        da("navigation_loan").IParameters.Add("@p1", DbType.Decimal, Nothing)
    End Sub
#End Region

#Region "Users"

    ''' <summary>
    ''' Makes Enter act as Tab in every control except txtRemark, where Enter keeps its normal
    ''' behaviour.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim ctrName As String = Me.ActiveControl.Name
        If ctrName = "txtRemark" Then
        Else
            If CStr(e.KeyChar) = Chr(13) Then
                SendKeys.Send(Chr(9))
                ' Marking the key handled stops the Enter character from also reaching the
                ' control.
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the three group boxes and the grid's add, edit and delete permissions together, so
    ''' the grid and the editors are never out of step.
    ''' </summary>
    Private Sub _SetEnable(ByVal Value As Boolean)
        GroupBox_LoanHead.Enabled = Value
        GroupBox_Guarantor.Enabled = Value
        GroupBox_LoanDetail.Enabled = Value
        Dim flags As Janus.Windows.GridEX.InheritableBoolean
        If Value Then
            flags = InheritableBoolean.True
        Else
            flags = InheritableBoolean.False
        End If
        Me.GridEX1.AllowAddNew = flags
        Me.GridEX1.AllowEdit = flags
        Me.GridEX1.AllowDelete = flags
    End Sub
#End Region

#Region "Module Operation"

    ''' <summary>
    ''' Needs the adapters created by _CreateAdapter.
    ''' </summary>
    Private Sub GetMaster()

        da("Master_Loan").Fill()
        da("PersonDetail").Fill()


    End Sub

    ''' <summary>
    ''' The toolbar is refreshed only after the person list has been filled.
    ''' </summary>
    Private Sub LoadNavigation()
        da("navigation_person").Fill()
        _ToolbarADE()
    End Sub

    ''' <summary>
    ''' While True, CkloadData returns at once and leaves the loaded loan data unchanged.
    ''' </summary>
    Dim chkPos_noEvent As Boolean
    Private Sub CkloadData()
        If chkPos_noEvent Then Exit Sub
        Dim PersonID As String = String.Empty
        Try
            ' When there are no person rows, or reading the column fails, the ID falls back to 0,
            ' stored as the string "0".
            If ds.Tables("navigation_person").Rows.Count > 0 Then
                PersonID = DS_GetColumn(Me, ds, "personid", "navigation_person")
            Else
                PersonID = 0
            End If
        Catch ex As Exception
            PersonID = 0
        End Try
        ' The string ID is passed into the Decimal parameter.
        da("navigation_loan").IParameters("@p1").Value = PersonID
        da("navigation_loan").Fill()
        CkloadData_Loan()
        ' The header fields change only when a person row exists. Otherwise they keep the previous
        ' person's values.
        If ds.Tables("navigation_person").Rows.Count <> 0 Then
            txtPersonCode.Text = DS_GetColumn(Me, ds, "personcode", "navigation_person")
            Label7.Text = DS_GetColumn(Me, ds, "PersonDesc", "navigation_person")
        End If
    End Sub

    Private Sub CkloadData_Loan()
        Dim PersonLoan_ID As String = String.Empty
        Try
            ' Uses the same fallback as for the person: no loan rows, or a read error, gives "0".
            If ds.Tables("navigation_loan").Rows.Count > 0 Then
                PersonLoan_ID = DS_GetColumn(Me, ds, "Personloan_id", "navigation_loan")
            Else
                PersonLoan_ID = 0
            End If
        Catch ex As Exception
            PersonLoan_ID = 0
        End Try

        ' Constraints are turned off so the four related tables can be cleared and refilled one at
        ' a time. They are turned back on after the last Fill, which checks the rows then loaded.
        ds.EnforceConstraints = False
        ' Any error from clearing is ignored, so the refill still goes ahead.
        Try
            ds.Tables("PeriodDate").Clear()
            ds.Tables("Loandetail").Clear()
            ds.Tables("PersonLoan").Clear()
            ds.Tables("Guarantor").Clear()
        Catch ex As Exception

        End Try


        ' All four detail adapters are filled with the same loan ID.
        da("PersonLoan").IParameters("@p1").Value = PersonLoan_ID
        da("PersonLoan").Fill()

        da("Loandetail").IParameters("@p1").Value = PersonLoan_ID
        da("Loandetail").Fill()

        da("PeriodDate").IParameters("@p1").Value = PersonLoan_ID
        da("PeriodDate").Fill()

        da("Guarantor").IParameters("@p1").Value = PersonLoan_ID
        da("Guarantor").Fill()
        ds.EnforceConstraints = True
        ' ckID keeps the ID of the loan whose details are now loaded.
        ckID = PersonLoan_ID
    End Sub

#End Region

#Region "Operation"
    Private Function CheckValue() As Boolean
        Dim DS_row As DataRow
        Dim msg As String = String.Empty
        ' pos_da must be bound, and its Position must index an existing PersonLoan row, or this
        ' line throws. The function returns False whatever that row holds.
        DS_row = ds.Tables("PersonLoan").Rows(Me.pos_da.Position)
        Return False
    End Function

#End Region

End Class
