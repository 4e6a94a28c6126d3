' Saves an employee's guarantee record into WFP_GuaranteeEmp and controls how the person list in
' GridEX2 is grouped and drawn. InsertData builds an INSERT from the form's controls, picks one of
' eight statements depending on which of three date pickers are empty, and runs it through
' CmdExecute. UpdateData rewrites only the bank, payback, pay type and memo fields of the row
' selected in GridEX1, commits daLG and then reloads the person. Free text from the form passes
' through SqlEscape before it is quoted. The group menu handlers set the shared GroupBy field
' before calling SetGroup, which reads it. Option Compare Text makes the string tests here ignore
' case.
Option Compare Text

Imports Janus.Windows.GridEX

Partial Public Class frmGuarantee
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds and runs one INSERT for a new guarantee row. The employee lookup must succeed, or the
    ''' user must accept the prompt, before any SQL is built. Afterward it reads form-level error
    ''' state to report a duplicate.
    ''' </summary>
    Private Sub InsertData()
        Dim PayType As String
        Dim PayPeriod, tBank, Payback As Integer

        ' The two check boxes become the numbers 1 and 0, which go unquoted into the ToBank and
        ' PayBack columns.
        If chkToBank.Checked = True Then tBank = 1 Else tBank = 0
        If chkPayback.Checked = True Then Payback = 1 Else Payback = 0

        ' With an empty code, the method continues only when msgChkData returns True. Otherwise
        ' FindPersonCode runs first, and txtPersonID is checked afterward to see whether the
        ' lookup filled it.
        If txtPersonCode.Text = "" Then
            If Not App.msgBoxNew.msgChkData("รหัสพนักงาน") Then Exit Sub
        Else
            FindPersonCode(txtPersonCode.Text)
            If txtPersonID.Text = "" Then
                If Not App.msgBoxNew.msgSearchNotFound Then Exit Sub
            End If
        End If


        ' PayType is "M" when OptNonPeriod is checked and "P" otherwise. Every statement below
        ' inserts both NudPayPeriod and NudPayPeriodM, whichever option is chosen.
        If OptNonPeriod.Checked = True Then
            PayType = "M"
            PayPeriod = NudPayPeriodM.Value
        Else
            PayType = "P"
            PayPeriod = NudPayPeriod.Value
        End If

        ' The three date pickers clcBDate (BankDate), clcPBDate (PayBackDate) and clcCashDate
        ' (CashDate) choose among eight statements. An empty picker leaves its column out of both
        ' the column list and the values. For example, an empty bank date, a set payback date and
        ' an empty cash date lead to the statement that lists PayBackDate but neither BankDate nor
        ' CashDate. A change to a shared column must be made in all eight branches.
        If clcBDate.IsNullDate Then
            If clcPBDate.IsNullDate Then
                If clcCashDate.IsNullDate Then
                    ' Numeric text goes through Val, so an empty box inserts 0. Val stops at the
                    ' first character it cannot read, so "1,500" in txtGAmount inserts 1.
                    ' DeductDate comes from clcDDate in every branch, with no null test.
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                             "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,Accno, PayBack  , Cash ) values " & _
                             "(" & Val(txtPersonID.Text) & "  ," & _
                             " '" & SqlEscape(lblPersonData.Text) & "'  , " & _
                             "" & Val(txtGAmount.Text) & " ,  '" & PayType & "', " & _
                             "" & NudPayPeriod.Value & " , " & _
                             "" & NudPayPeriodM.Value & " , " & _
                             "" & NudPayAmount.Value & "  " & _
                             ",'" & ConvertDate(clcDDate.Value) & "'  , " & _
                             "'" & SqlEscape(txtMemo.Text) & "' ," & _
                             " " & tBank & "  , " & _
                             "'" & SqlEscape(MccBank.Value) & "'   , " & _
                             "'" & SqlEscape(txtBranchBank.Text) & "' ," & _
                             " '" & SqlEscape(txtAccno.Text) & "' ," & _
                             " " & Payback & "  , " & _
                             "" & Val(txtGCash.Text) & "  ) "

                Else
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                             "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,Accno, PayBack  , Cash ,CashDate ) values " & _
                             "(" & Val(txtPersonID.Text) & "  ," & _
                             " '" & SqlEscape(lblPersonData.Text) & "'  , " & _
                             "" & Val(txtGAmount.Text) & " ,  '" & PayType & "', " & _
                             "" & NudPayPeriod.Value & " , " & _
                             "" & NudPayPeriodM.Value & " , " & _
                             "" & NudPayAmount.Value & "  " & _
                             ",'" & ConvertDate(clcDDate.Value) & "'  , " & _
                             "'" & SqlEscape(txtMemo.Text) & "' ," & _
                             " " & tBank & "  , " & _
                             "'" & SqlEscape(MccBank.Value) & "'   , " & _
                             "'" & SqlEscape(txtBranchBank.Text) & "' ," & _
                             " '" & SqlEscape(txtAccno.Text) & "' ," & _
                             " " & Payback & "  , " & _
                             "" & Val(txtGCash.Text) & "  , '" & ConvertDate(clcCashDate.Value) & "' ) "


                End If
            Else
                ' The payback date is set but the bank date is empty. PayBackDate follows PayBack
                ' in the column list, and the values keep that same order.
                If clcCashDate.IsNullDate Then
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                             "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,Accno, PayBack, PayBackDate , Cash  ) values " & _
                             "(" & Val(txtPersonID.Text) & "  ," & _
                             " '" & SqlEscape(lblPersonData.Text) & "'  , " & _
                             "" & Val(txtGAmount.Text) & " ,  '" & PayType & "', " & _
                             "" & NudPayPeriod.Value & " , " & _
                             "" & NudPayPeriodM.Value & " , " & _
                             "" & NudPayAmount.Value & "  " & _
                             ",'" & ConvertDate(clcDDate.Value) & "'  , " & _
                             "'" & SqlEscape(txtMemo.Text) & "' ," & _
                             " " & tBank & "  , " & _
                             "'" & SqlEscape(MccBank.Value) & "'   , " & _
                             "'" & SqlEscape(txtBranchBank.Text) & "'  , " & _
                             "'" & SqlEscape(txtAccno.Text) & "' ," & _
                             " " & Payback & "    " & _
                             ",'" & ConvertDate(clcPBDate.Value) & "'  , " & _
                             "" & Val(txtGCash.Text) & "  ) "

                Else
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                             "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,Accno, PayBack, PayBackDate , Cash, CashDate   ) values " & _
                             "(" & Val(txtPersonID.Text) & "  ," & _
                             " '" & SqlEscape(lblPersonData.Text) & "'  , " & _
                             "" & Val(txtGAmount.Text) & " ,  '" & PayType & "', " & _
                             "" & NudPayPeriod.Value & " , " & _
                             "" & NudPayPeriodM.Value & " , " & _
                             "" & NudPayAmount.Value & "  " & _
                             ",'" & ConvertDate(clcDDate.Value) & "'  , " & _
                             "'" & SqlEscape(txtMemo.Text) & "' ," & _
                             " " & tBank & "  , " & _
                             "'" & SqlEscape(MccBank.Value) & "'   , " & _
                             "'" & SqlEscape(txtBranchBank.Text) & "'  , " & _
                             "'" & SqlEscape(txtAccno.Text) & "' ," & _
                             " " & Payback & "    " & _
                             ",'" & ConvertDate(clcPBDate.Value) & "'  , " & _
                             "" & Val(txtGCash.Text) & "  ,'" & ConvertDate(clcCashDate.Value) & "' ) "
                End If
            End If

        Else
            ' From here on, BankDate sits between BranchBank and Accno. Its value is placed in the
            ' same position in each statement below.
            If clcPBDate.IsNullDate Then
                If clcCashDate.IsNullDate Then
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                             "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,         BankDate, Accno, PayBack, Cash ) values " & _
                             "(" & Val(txtPersonID.Text) & "  ," & _
                             " '" & SqlEscape(lblPersonData.Text) & "'  , " & _
                             "" & Val(txtGAmount.Text) & " ,  '" & PayType & "', " & _
                             "" & NudPayPeriod.Value & " , " & _
                             "" & NudPayPeriodM.Value & " , " & _
                             "" & NudPayAmount.Value & "  " & _
                             ",'" & ConvertDate(clcDDate.Value) & "'  , " & _
                             "'" & SqlEscape(txtMemo.Text) & "' ," & _
                             " " & tBank & "  , " & _
                             "'" & SqlEscape(MccBank.Value) & "'   , " & _
                             "'" & SqlEscape(txtBranchBank.Text) & "' ," & _
                             "'" & ConvertDate(clcBDate.Value) & "'" & _
                             " , " & _
                             "'" & SqlEscape(txtAccno.Text) & "' ," & _
                             " " & Payback & "    , " & _
                             "" & Val(txtGCash.Text) & "   ) "

                Else
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                             "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,         BankDate, Accno, PayBack, Cash, CashDate  ) values " & _
                             "(" & Val(txtPersonID.Text) & "  ," & _
                             " '" & SqlEscape(lblPersonData.Text) & "'  , " & _
                             "" & Val(txtGAmount.Text) & " ,  '" & PayType & "', " & _
                             "" & NudPayPeriod.Value & " , " & _
                             "" & NudPayPeriodM.Value & " , " & _
                             "" & NudPayAmount.Value & "  " & _
                             ",'" & ConvertDate(clcDDate.Value) & "'  , " & _
                             "'" & SqlEscape(txtMemo.Text) & "' ," & _
                             " " & tBank & "  , " & _
                             "'" & SqlEscape(MccBank.Value) & "'   , " & _
                             "'" & SqlEscape(txtBranchBank.Text) & "' ," & _
                             "'" & ConvertDate(clcBDate.Value) & "'" & _
                             " , " & _
                             "'" & SqlEscape(txtAccno.Text) & "' ," & _
                             " " & Payback & "    , " & _
                             "" & Val(txtGCash.Text) & " , '" & ConvertDate(clcCashDate.Value) & "' ) "

                End If
            Else
                If clcCashDate.IsNullDate Then
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                             "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,         BankDate, Accno, PayBack, PayBackDate ,Cash ) values " & _
                             "(" & Val(txtPersonID.Text) & "  ," & _
                             " '" & SqlEscape(lblPersonData.Text) & "'  , " & _
                             "" & Val(txtGAmount.Text) & " ,  '" & PayType & "', " & _
                             "" & NudPayPeriod.Value & " , " & _
                             "" & NudPayPeriodM.Value & " , " & _
                             "" & NudPayAmount.Value & "  " & _
                             ",'" & ConvertDate(clcDDate.Value) & "'  , " & _
                             "'" & SqlEscape(txtMemo.Text) & "' ," & _
                             " " & tBank & "  , " & _
                             "'" & SqlEscape(MccBank.Value) & "'   , " & _
                             "'" & SqlEscape(txtBranchBank.Text) & "' ," & _
                             "'" & ConvertDate(clcBDate.Value) & "'" & _
                             " , " & _
                             "'" & SqlEscape(txtAccno.Text) & "' ," & _
                             " " & Payback & "    " & _
                             ",'" & ConvertDate(clcPBDate.Value) & "'  , " & _
                             "" & Val(txtGCash.Text) & "   ) "

                Else
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                             "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,         BankDate, Accno, PayBack, PayBackDate ,Cash,CashDate  ) values " & _
                             "(" & Val(txtPersonID.Text) & "  ," & _
                             " '" & SqlEscape(lblPersonData.Text) & "'  , " & _
                             "" & Val(txtGAmount.Text) & " ,  '" & PayType & "', " & _
                             "" & NudPayPeriod.Value & " , " & _
                             "" & NudPayPeriodM.Value & " , " & _
                             "" & NudPayAmount.Value & "  " & _
                             ",'" & ConvertDate(clcDDate.Value) & "'  , " & _
                             "'" & SqlEscape(txtMemo.Text) & "' ," & _
                             " " & tBank & "  , " & _
                             "'" & SqlEscape(MccBank.Value) & "'   , " & _
                             "'" & SqlEscape(txtBranchBank.Text) & "' ," & _
                             "'" & ConvertDate(clcBDate.Value) & "'" & _
                             " , " & _
                             "'" & SqlEscape(txtAccno.Text) & "' ," & _
                             " " & Payback & "    " & _
                             ",'" & ConvertDate(clcPBDate.Value) & "'  , " & _
                             "" & Val(txtGCash.Text) & " , '" & ConvertDate(clcCashDate.Value) & "'    ) "

                End If
            End If


        End If


        ' Runs the chosen statement. Nothing in this method commits a transaction, unlike
        ' UpdateData, which calls daLG.TransactionCommit after its own CmdExecute.
        CmdExecute(sqlStr)

        ' chkCommand, ChkIns and ErrNum are form-level values read after CmdExecute returns.
        ' Because of Option Compare Text, "Insert" and "insert" match either case. When ErrNum is
        ' 5 and both flags match, the user is told the INV number is a duplicate for this employee
        ' code.
        If chkCommand = "Insert" And ChkIns = "insert" And ErrNum = 5 Then
            MsgBox("พนักงานรหัสนี้ เลขที่ INV ซ้ำ ")
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Updates the guarantee row whose GuaranteeID is read from the current GridEX1 row. It touches
    ''' only ToBank, PayBack, PayType, BankDate, BankName, BranchBank, Accno, PayBackDate and GMemo.
    ''' Amounts, periods and cash fields stay as stored.
    ''' </summary>
    Private Sub UpdateData()
        Dim guid As Long, ToBank, Payback As Integer, Paid As Boolean
        Dim PayType, PBDate As String
        ' GetValue reads the current row of GridEX1, so a row must be selected there before this
        ' runs.
        guid = GridEX1.GetValue("GuaranteeID")
        ToBank = 0 : Payback = 0
        Paid = False
        Dim PaidBack As Boolean = False

        If chkToBank.Checked = True Then ToBank = 1
        If chkPayback.Checked = True Then Payback = 1

        If chkToBank.Checked = True Then Paid = True
        If chkPayback.Checked = True Then PaidBack = True

        If OptNonPeriod.Checked = True Then
            PayType = "M"
        Else
            PayType = "P"
        End If

        ' An empty PayBackDate is written as an unquoted SQL null. BankDate below is written
        ' the same way when clcBDate is empty.
        If IsDBNull(clcPBDate.BindableValue) Then
            PBDate = " null "
        Else
            PBDate = "'" & ConvertDate(clcPBDate.Value) & "'"
        End If

        ' BankName takes MccBank.Text here, while InsertData stores MccBank.Value. The quoted text
        ' fields pass through SqlEscape, and the numeric flags and guid are written unquoted.
        sqlStr = " Update WFP_GuaranteeEmp set ToBank = " & ToBank & "  , " & _
                 "PayBack = " & Payback & "  , " & _
                 "PayType = '" & PayType & "'  , " & _
                 "BankDate = " & If(clcBDate.IsNullDate, " null ", "'" & ConvertDate(clcBDate.Value) & "'") & " ," & _
                 "BankName = '" & SqlEscape(MccBank.Text) & "'    ," & _
                 "BranchBank =    '" & SqlEscape(txtBranchBank.Text) & "' ," & _
                 "Accno  = '" & SqlEscape(txtAccno.Text) & "' ," & _
                 " PAyBackDate = " & PBDate & " ," & _
                 " GMemo = '" & SqlEscape(txtMemo.Text) & "'  where GuaranteeID = " & guid & " "

        CmdExecute(sqlStr)

        ' The commit follows CmdExecute, so the update becomes permanent only after the statement
        ' has run on daLG's transaction.
        daLG.TransactionCommit()

        App.msgBoxNew.msgSaveComplete()
        ' Moving next and then previous on the Person table, in that order, puts the position back
        ' near where it began. The detail and person data for the same txtPersonID are then loaded
        ' again.
        da.DS_MoveNext(Me, ds, "Person")
        da.DS_MovePervious(Me, ds, "Person")
        FindDetail(txtPersonID.Text)
        FindPersonID(txtPersonID.Text)

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, for example
    ''' O'Neil becomes O''Neil. Nothing or DBNull yields "", so the column receives an empty string
    ''' rather than SQL null.
    ''' </summary>
    Private Function SqlEscape(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Replace(CStr(value), "'", "''")
    End Function


    Private Sub GridEX2_BindingContextChanged(sender As Object, e As System.EventArgs) Handles GridEX2.BindingContextChanged
    End Sub
    ''' <summary>
    ''' Runs for each row that GridEX2 draws. Group headers get their record count appended, for
    ''' example "Sales" becomes "Sales (3 คน)". Record rows get an icon and a combined name.
    ''' </summary>
    Private Sub GridEX2_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX2.FormattingRow
        If e.Row.RowType = RowType.GroupHeader Then
            e.Row.GroupCaption = e.Row.GroupCaption & " (" & e.Row.GetRecordCount(e.Row.Table) & " คน)"
        ElseIf e.Row.RowType = RowType.Record Then
            ' Appending "" lets a DBNull SexID become "" and Val turn that into 0. Only a value of
            ' 1 picks image 2; null or any other value picks image 4.
            If Val(e.Row.Cells("SexID").Value & "") = 1 Then 'หญิง
                e.Row.Cells("Icon").ImageIndex = 2
            Else
                e.Row.Cells("Icon").ImageIndex = 4
            End If
            ' Runs for record rows only. The cell gets code, first name and last name,
            ' for example "E001 - A  B".
            e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text + " - " + e.Row.Cells("FnameT").Text + "  " + e.Row.Cells("LnameT").Text
        End If
    End Sub

    ''' <summary>
    ''' Adds a group on the column named by the shared GroupBy field, so GroupBy must be set first.
    ''' Each call adds one more level and does not replace the existing ones. For example, choosing
    ''' PositionID and then Cmb1ID groups by position first and by Cmb1ID within it.
    ''' </summary>
    Private Sub SetGroup()
        Dim group As GridEXGroup
        group = New GridEXGroup()
        group.Column = GridEX2.RootTable.Columns(GroupBy)
        ' An empty prefix makes the group header show only the value, and the count from
        ' GridEX2_FormattingRow is added after it.
        group.GroupPrefix = ""
        GridEX2.RootTable.Groups.Add(group)

    End Sub

    Private Sub FillterGroup()
        Dim group As GridEXFilterCondition
        group = New GridEXFilterCondition()
        group.Column = GridEX2.RootTable.Columns(GroupBy)
    End Sub


#Region "Groups"


    ''' <summary>
    ''' Removes every group level at once. This is the only handler here that undoes the levels
    ''' stacked by the other menu items.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        GridEX2.RootTable.Groups.Clear()
    End Sub

    ''' <summary>
    ''' Each menu handler below sets GroupBy before calling SetGroup, which reads it. Choosing the
    ''' same item twice adds the same column as a second group level.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        GroupBy = "PositionID"
        SetGroup()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        GroupBy = "Cmb1ID"
        SetGroup()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        GroupBy = "Cmb2ID"
        SetGroup()
    End Sub


    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        GroupBy = "Cmb3ID"
        SetGroup()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        GroupBy = "Cmb4ID"
        SetGroup()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        GroupBy = "Cmb5ID"
        SetGroup()
    End Sub
#End Region

End Class
