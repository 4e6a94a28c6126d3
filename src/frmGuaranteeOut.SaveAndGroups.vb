' Saves guarantee records for an employee and controls how the second grid groups and draws its
' rows. InsertData checks the employee code, picks one of eight INSERT statements according to
' which of three date calendars are filled, and runs it through cmdExecute. UpdateData rewrites a
' few columns of the row chosen in GridEX1, commits, and reloads the person's data. Text values
' pass through SqlText before they are placed inside quoted SQL literals. The menu handlers write
' the shared GroupBy field and then call SetGroup, which reads it.
Option Compare Text
Imports System.Data.OleDb

Partial Public Class frmGuaranteeOut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "" for Nothing or DBNull, and otherwise the text with each single quote doubled so
    ''' it stays inside one quoted SQL literal; e.g. O'Neil becomes O''Neil. The caller adds the
    ''' surrounding quotes itself.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Replace(CStr(value), "'", "''")
    End Function

    Private Sub InsertData()
        Dim intToBank As Integer
        Dim PayBack As Integer
        Dim periodM As Integer
        Dim pertot As String
        ' ToBank and PayBack are stored as integers, 1 when the box is checked and 0 otherwise.
        If chkToBank.Checked = True Then
            intToBank = 1
        Else
            intToBank = 0
        End If
        If chkPayback.Checked = True Then
            PayBack = 1
        Else
            PayBack = 0
        End If
        ' A blank code shows the data-check prompt and stops unless that prompt returns True.
        ' Otherwise FindPersonCode is expected to fill txtPersonID, and an empty ID after the
        ' lookup shows the not-found prompt under the same rule.
        If txtPersonCode.Text = "" Then

            If Not App.msgBoxNew.msgChkData("รหัสพนักงาน") Then Exit Sub
        Else
            FindPersonCode(txtPersonCode.Text)
            If txtPersonID.Text = "" Then
                If Not App.msgBoxNew.msgSearchNotFound Then Exit Sub
            End If
        End If
        'ตรวจสอบรูปแบบการจ่ายชำระ
        If OptNonPeriod.Checked = True Then
            ' The PayType column gets "M" when OptNonPeriod is checked and "P" otherwise. Both
            ' NudPayPeriod and NudPayPeriodM are written to the row in every branch, whichever
            ' type is chosen.
            pertot = "M"
            periodM = Me.NudPayPeriodM.Value
        Else
            pertot = "P"
            periodM = Me.NudPayPeriod.Value
        End If

        ' The three calendars clcBDate, clcPBDate and clcCashDate give eight combinations, and
        ' each combination has its own statement. An empty calendar drops its column (BankDate,
        ' PayBackDate or CashDate) from both the column list and the values. For example, with the
        ' bank date empty, the payback date set and the cash date empty, the branch used lists
        ' PayBackDate but neither BankDate nor CashDate.
        If Me.clcBDate.IsNullDate Then
            If clcPBDate.IsNullDate Then
                If clcCashDate.IsNullDate Then
                    ' The columns shared by all eight statements are built the same way. Numeric
                    ' text goes through Val, so "1,500" becomes 1 and "abc" becomes 0. Dates go
                    ' through ConvertDate inside quotes, and free text goes through SqlText.
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                         "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,Accno, PayBack  ," & _
                      " Cash ) values (" & Val(txtPersonID.Text) & "  , '" & SqlText(lblPersonData.Text) & "'  , " & _
                       Val(txtGAmount.Text) & " ,  '" & pertot & "', " & Me.NudPayPeriod.Value & " , " & Me.NudPayPeriodM.Value & " , " & _
                       Me.NudPayAmount.Value & "  ,'" & ConvertDate(clcDDate.Value) & "'  , '" & SqlText(txtMemo.Text) & "' , " & intToBank & "  , '" & SqlText(MccBank.Value) & _
                       "'   , '" & SqlText(txtBranchBank.Text) & "' , '" & SqlText(txtAccno.Text) & "' , " & PayBack & "  , " & Val(txtGCash.Text) & "  ) "
                Else
                    ' With only the cash date set, CashDate is added after Cash as the last
                    ' column.
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                            "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,Accno, PayBack  , Cash ,CashDate ) values (" & Val(txtPersonID.Text) & "  , '" & SqlText(lblPersonData.Text) & "'  , " & _
                      Val(txtGAmount.Text) & " ,  '" & pertot & "', " & Me.NudPayPeriod.Value & " , " & Me.NudPayPeriodM.Value & " , " & _
                       Me.NudPayAmount.Value & "  ,'" & ConvertDate(clcDDate.Value) & "'  , '" & SqlText(txtMemo.Text) & "' , " & intToBank & "  , '" & SqlText(MccBank.Value) & _
                       "'   , '" & SqlText(txtBranchBank.Text) & "' , '" & SqlText(txtAccno.Text) & "' , " & PayBack & "  , " & Val(txtGCash.Text) & "  , '" & ConvertDate(clcCashDate.Value) & "' ) "
                End If


            Else ''Null bankdate 

                If clcCashDate.IsNullDate Then
                    ' With the payback calendar set, PayBackDate sits between PayBack and Cash,
                    ' here and in the next statement.
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                             "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,Accno, PayBack, PayBackDate , Cash  ) values (" & Val(txtPersonID.Text) & "  , '" & SqlText(lblPersonData.Text) & "'  , " & _
                       Val(txtGAmount.Text) & " ,  '" & pertot & "', " & Me.NudPayPeriod.Value & " , " & Me.NudPayPeriodM.Value & " , " & _
                       Me.NudPayAmount.Value & "  ,'" & ConvertDate(clcDDate.Value) & "'  , '" & SqlText(txtMemo.Text) & "' , " & intToBank & "  , '" & SqlText(MccBank.Value) & _
                       "'   , '" & SqlText(txtBranchBank.Text) & "'  , '" & SqlText(txtAccno.Text) & "' , " & PayBack & "    ,'" & ConvertDate(clcPBDate.Value) & "'  , " & Val(txtGCash.Text) & "  ) "
                Else
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                            "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,Accno, PayBack, PayBackDate , Cash, CashDate   ) values (" & Val(txtPersonID.Text) & "  , '" & SqlText(lblPersonData.Text) & "'  , " & _
                    Val(txtGAmount.Text) & " ,  '" & pertot & "', " & Me.NudPayPeriod.Value & " , " & Me.NudPayPeriodM.Value & " , " & _
                     Me.NudPayAmount.Value & "  ,'" & ConvertDate(clcDDate.Value) & "'  , '" & SqlText(txtMemo.Text) & "' , " & intToBank & "  , '" & SqlText(MccBank.Value) & _
                     "'   , '" & SqlText(txtBranchBank.Text) & "'  , '" & SqlText(txtAccno.Text) & "' , " & PayBack & "    ,'" & ConvertDate(clcPBDate.Value) & "'  , " & Val(txtGCash.Text) & "  ,'" & ConvertDate(clcCashDate.Value) & "' ) "
                End If

            End If
        Else
            If clcPBDate.IsNullDate Then
                If clcCashDate.IsNullDate Then
                    ' With the bank date set, BankDate sits between BranchBank and Accno in this
                    ' statement and the three that follow.
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                            "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,         BankDate, Accno, PayBack, Cash ) values (" & Val(txtPersonID.Text) & "  , '" & SqlText(lblPersonData.Text) & "'  , " & _
                     Val(txtGAmount.Text) & " ,  '" & pertot & "', " & Me.NudPayPeriod.Value & " , " & Me.NudPayPeriodM.Value & " , " & _
                      Me.NudPayAmount.Value & "  ,'" & ConvertDate(clcDDate.Value) & "'  , '" & SqlText(txtMemo.Text) & "' , " & intToBank & "  , '" & SqlText(MccBank.Value) & _
                      "'   , '" & SqlText(txtBranchBank.Text) & "' ,'" & ConvertDate(Me.clcBDate.Value) & "' , '" & SqlText(txtAccno.Text) & "' , " & PayBack & "    , " & Val(txtGCash.Text) & "   ) "
                Else
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                            "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,         BankDate, Accno, PayBack, Cash, CashDate  ) values (" & Val(txtPersonID.Text) & "  , '" & SqlText(lblPersonData.Text) & "'  , " & _
                   Val(txtGAmount.Text) & " ,  '" & pertot & "', " & Me.NudPayPeriod.Value & " , " & Me.NudPayPeriodM.Value & " , " & _
                    Me.NudPayAmount.Value & "  ,'" & ConvertDate(clcDDate.Value) & "'  , '" & SqlText(txtMemo.Text) & "' , " & intToBank & "  , '" & SqlText(MccBank.Value) & _
                    "'   , '" & SqlText(txtBranchBank.Text) & "' ,'" & ConvertDate(Me.clcBDate.Value) & "' , '" & SqlText(txtAccno.Text) & "' , " & PayBack & "    , " & Val(txtGCash.Text) & " , '" & ConvertDate(clcCashDate.Value) & "' ) "
                End If

            Else ''Not Null bankdate

                If clcCashDate.IsNullDate Then

                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                              "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,         BankDate, Accno, PayBack, PayBackDate ,Cash ) values (" & Val(txtPersonID.Text) & "  , '" & SqlText(lblPersonData.Text) & "'  , " & _
                     Val(txtGAmount.Text) & " ,  '" & pertot & "', " & Me.NudPayPeriod.Value & " , " & Me.NudPayPeriodM.Value & " , " & _
                      Me.NudPayAmount.Value & "  ,'" & ConvertDate(clcDDate.Value) & "'  , '" & SqlText(txtMemo.Text) & "' , " & intToBank & "  , '" & SqlText(MccBank.Value) & _
                      "'   , '" & SqlText(txtBranchBank.Text) & "' ,'" & ConvertDate(Me.clcBDate.Value) & "' , '" & SqlText(txtAccno.Text) & "' , " & PayBack & "    ,'" & ConvertDate(clcPBDate.Value) & "'  , " & Val(txtGCash.Text) & "   ) "

                Else
                    sqlStr = " Insert into  WFP_GuaranteeEmp " & _
                              "(   PersonID, PersonDetail, GAmount, PayType, PayPeriod, PayPeriodM , PayAmount , DeductDate, GMemo,  ToBank, Bankname, BranchBank,         BankDate, Accno, PayBack, PayBackDate ,Cash,CashDate  ) values (" & Val(txtPersonID.Text) & "  , '" & SqlText(lblPersonData.Text) & "'  , " & _
                          Val(txtGAmount.Text) & " ,  '" & pertot & "', " & Me.NudPayPeriod.Value & " , " & Me.NudPayPeriodM.Value & " , " & _
                           Me.NudPayAmount.Value & "  ,'" & ConvertDate(clcDDate.Value) & "'  , '" & SqlText(txtMemo.Text) & "' , " & intToBank & "  , '" & SqlText(MccBank.Value) & _
                           "'   , '" & SqlText(txtBranchBank.Text) & "' ,'" & ConvertDate(Me.clcBDate.Value) & "' , '" & SqlText(txtAccno.Text) & "' , " & PayBack & "    ,'" & ConvertDate(clcPBDate.Value) & "'  , " & Val(txtGCash.Text) & " , '" & ConvertDate(clcCashDate.Value) & "'    ) "
                End If
            End If
        End If
        ' A change to the column order must be made in both the column list and the values of the
        ' same branch, because the values are matched to columns by position.
        cmdExecute(sqlStr)
        ' chkCommand, ChkIns and ErrNum are read right after cmdExecute. Under Option Compare Text
        ' the two string tests ignore case, and ErrNum 5 together with them shows the
        ' duplicate-number message. Unlike UpdateData, this method makes no commit.
        If chkCommand = "Insert" And ChkIns = "insert" And ErrNum = 5 Then
            MsgBox("พนักงานรหัสนี้ เลขที่ INV ซ้ำ ")
        End If

    End Sub
    ''' <summary>
    ''' Updates the guarantee row whose GuaranteeID is read from the current row of GridEX1, not
    ''' from the employee fields, so the grid selection decides which record changes.
    ''' </summary>
    Private Sub UpdateData()
        Dim intToBank As Integer
        Dim PayBack As Integer
        Dim GuaranteeID As Long
        Dim BoolToBank As Boolean
        Dim BoolPayBack As Boolean
        Dim PayType As String

        GuaranteeID = GridEX1.GetValue("GuaranteeID")
        ' The flags start at 0 and become 1 only when the matching box is checked, the same 1/0
        ' form that InsertData writes.
        intToBank = 0
        PayBack = 0
        BoolToBank = False
        BoolPayBack = False
        If Me.chkToBank.Checked = True Then
            intToBank = 1
        End If
        If chkPayback.Checked = True Then
            PayBack = 1
        End If
        If chkToBank.Checked = True Then
            BoolToBank = True
        End If
        If chkPayback.Checked = True Then
            BoolPayBack = True
        End If
        ' The payment type rule is the same as in InsertData: "M" for OptNonPeriod, otherwise "P".
        If OptNonPeriod.Checked = True Then
            PayType = "M"
        Else
            PayType = "P"
        End If

        ' Only these five columns change. Amounts, periods, memo, account, and the payback and
        ' cash dates keep their inserted values. BankDate is written as null when its calendar
        ' is empty. BankName comes from MccBank.Text here, while InsertData stores MccBank.Value.
        sqlStr = " Update WFP_GuaranteeEmp set ToBank = " & intToBank & "  , PayBack = " & PayBack & "  , PayType = '" & PayType & "'  , BankDate = " & If(clcBDate.IsNullDate, " null ", "'" & ConvertDate(clcBDate.Value) & "'") & " " & "  " & _
        ",BankName = '" & SqlText(MccBank.Text) & "' " & "        where GuaranteeID = " & GuaranteeID & " "

        cmdExecute(sqlStr)
        ' The commit follows cmdExecute and comes before the success message, so the message
        ' appears only after the commit returns.
        daLG.TransactionCommit()
        App.msgBoxNew.msgSaveComplete()
        ' Steps the Person data forward and then back through da, then reloads the detail and
        ' person data for the same txtPersonID so the form shows the saved values.
        da.DS_MoveNext(Me, ds, "Person")
        da.DS_MovePervious(Me, ds, "Person")
        FindDetail(txtPersonID.Text)
        FindPersonID(txtPersonID.Text)

    End Sub
    Private Sub GridEX2_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.BindingContextChanged


    End Sub
    Private Sub GridEX2_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX2.FormattingRow
        If e.Row.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
            ' Group headers get their record count appended; e.g. a group of 3 rows captioned
            ' "Sales" becomes "Sales (3 คน)".
            e.Row.GroupCaption = e.Row.GroupCaption & " (" & e.Row.GetRecordCount(e.Row.Table) & " คน)"

        ElseIf e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then
            ' SexID is joined with "" so a null cell becomes "" and Val returns 0. Only a value of
            ' 1 picks image 2; any other value, null included, picks image 4.
            If Val(e.Row.Cells("SexID").Value & "") = 1 Then
                e.Row.Cells("Icon").ImageIndex = 2
            Else
                e.Row.Cells("Icon").ImageIndex = 4
            End If
            ' This runs for record rows only, so the code cell shows the code, first name and last
            ' name together, e.g. "E01 - name  surname".
            e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameT").Text & "  " & e.Row.Cells("LnameT").Text
        End If
    End Sub
    ''' <summary>
    ''' Builds one grouping on the column named by GroupBy, with an empty prefix so the header shows
    ''' only the value. Groups.Add appends without clearing, so choosing two menu items in turn
    ''' nests the second grouping inside the first until MenuItem1 clears them.
    ''' </summary>
    Private Sub SetGroup()
        Dim onGroup As New Janus.Windows.GridEX.GridEXGroup

        onGroup.Column = GridEX2.RootTable.Columns(GroupBy)
        onGroup.GroupPrefix = ""
        GridEX2.RootTable.Groups.Add(onGroup)
    End Sub

    Private Sub FillterGroup()
        Dim FillCase As Janus.Windows.GridEX.GridEXFilterCondition
        FillCase = New Janus.Windows.GridEX.GridEXFilterCondition
        FillCase.Column = GridEX2.RootTable.Columns(GroupBy)
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Removes every grouping, including nested ones built by earlier menu choices, so the grid
        ' returns to a flat list.
        GridEX2.RootTable.Groups.Clear()
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Each menu handler sets GroupBy before it calls SetGroup, because SetGroup reads the
        ' field. The name must match a column of GridEX2's root table.
        GroupBy = "PositionID"
        SetGroup()

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' Cmb1ID to Cmb6ID are grouped in the same way as PositionID; only the column name changes
        ' from one handler to the next.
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

    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        GroupBy = "Cmb6ID"
        SetGroup()
    End Sub


End Class
