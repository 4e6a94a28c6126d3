' Lets a user browse people who have accident records, view each accident with its detail rows,
' and insert, edit or delete them. Toolbar moves change the current row of GridEX_ShowPerson.
' CkloadData then reads that person's ID and fills navigation_Accident, and CkloadData_Accident
' refills PersonAccident and Accidentdetail for the current accident and stores its ID in ckID.
' The chkPos_noEvent flag stops both loaders while a toolbar action is running, and each action
' clears it before its final CkloadData call. _CreateAdapter must run before any fill, because
' fills find their adapters by table name and set the @p1 parameter added there.
Option Compare Text
Imports Tiger.Common
Imports Tiger.Mydata
Imports PayrollNet.Module1
Partial Public Class frmaccident
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Column name SetGroup uses to group GridEX_ShowPerson; it must name an existing grid column
    ''' before SetGroup runs.
    ''' </summary>
    Dim GroupBy As String
    ''' <summary>
    ''' While True, CkloadData and CkloadData_Accident return at once, so row moves, deletes and
    ''' saves inside a toolbar action do not trigger reloads partway through.
    ''' </summary>
    Dim chkPos_noEvent As Boolean
    ''' <summary>
    ''' Holds the UpdateAccident table filled by GetPersonUpdateAccident through daU, which is built
    ''' over this same DataSet.
    ''' </summary>
    Dim dsu As New DataSet
    Dim daU As New Mydata(dsu)
    ''' <summary>
    ''' Holds dataSave, which getdataSave binds to the person grid.
    ''' </summary>
    Dim dsP As New DataSet
    ''' <summary>
    ''' Holds the one-off lookup tables UpdateST and Accident_SG.
    ''' </summary>
    Dim dsc As New DataSet
    ''' <summary>
    ''' Rebuilt on every FindDetail call, so a sort set on it does not carry over between calls.
    ''' </summary>
    Dim dv As DataView
    ''' <summary>
    ''' Data_SaveEdit ends the pending edit on pos_dald, and the delete path removes rows through
    ''' pos_nal and pos_na. They are used without a Nothing check, so they must be bound before
    ''' either path runs.
    ''' </summary>
    Dim pos_dald As CurrencyManager
    Dim pos_na As CurrencyManager
    Dim pos_nal As CurrencyManager

#Region "Declare Value"
    ''' <summary>
    ''' Gets the AccidentID of the current navigation_Accident row and refills the accident and its
    ''' detail rows for it. It falls back to 0 when that table is empty or the read throws.
    ''' </summary>
    Private Sub CkloadData_Accident()
        If chkPos_noEvent Then Exit Sub
        Dim str_pos As String = String.Empty
        Try
            If ds.Tables("navigation_Accident").Rows.Count > 0 Then
                str_pos = DS_GetColumn(Me, ds, "AccidentID", "navigation_Accident")

            Else
                str_pos = 0
            End If
        Catch ex As Exception
            str_pos = 0
        End Try
        ' Constraints are off while the two related tables are cleared and refilled one after the
        ' other. Setting them back on below checks the loaded rows again and throws
        ' ConstraintException if they break a constraint.
        ds.EnforceConstraints = False
        Try
            ' Errors are swallowed here, for example when a table does not exist yet.
            ds.Tables("Accidentdetail").Clear()
            ds.Tables("PersonAccident").Clear()
        Catch ex As Exception

        End Try
        ' Each adapter's ? placeholder is bound to the Decimal @p1 parameter added in
        ' _CreateAdapter, so both tables load the same accident.
        da.Item("PersonAccident").IParameters.Item("@p1").Value = str_pos
        da.Item("PersonAccident").Fill()
        da.Item("Accidentdetail").IParameters.Item("@p1").Value = str_pos
        da.Item("Accidentdetail").Fill()
        ds.EnforceConstraints = True
        ' ckID records the loaded accident; chkdatapay and Update build their WHERE clauses from
        ' it.
        ckID = str_pos
    End Sub

    ''' <summary>
    ''' Uses the person query registered under navigation_person, so it must follow _CreateAdapter.
    ''' </summary>
    Private Sub LoadNavigation()
        da("navigation_person").Fill()
    End Sub

    Private Sub _SetGrdNavigation()
        GridEX_ShowPerson.SetDataBinding(ds, "navigation_person")
        GridEX_ShowPerson.MoveFirst()
    End Sub

    Private Sub _CreateAdapter()
        ' The filter strings are appended right after WHERE, so together they must form a complete
        ' condition.
        sql = "SELECT  PersonID, PersonCode, PersonCardID, PersonCode + '  ' + " & _
            "FnameT + '  ' + LnameT AS PersonDesc, FnameT, LnameT, FnameE, LnameE, " & _
            "PositionID,  Cmb1ID, Cmb2ID, Cmb3ID, Cmb4ID, Cmb5ID, cmb6ID, SexID, " & _
            "JGID  FROM     PNT_Person where " & WhereUser & WhereCompany & _
             WherePersonStatus1 & " order by PersonCode"

        da.CreateAdapter(sql, "PersonDetail")

        sql = "select * from PRT_Accident_SG" & _
                    " where AccidentID = ?"

        da.CreateAdapter(sql, "PersonAccident")
        da.Item("PersonAccident").IParameters.Add("@p1", DbType.Decimal, Nothing)

        sql = "select * from PRT_Accident_detail_SG" & _
                    " where AccidentID = ?"

        da.CreateAdapter(sql, "Accidentdetail")
        da.Item("Accidentdetail").IParameters.Add("@p1", DbType.Decimal, Nothing)


        ' Lists only people whose IDs appear in PRT_Accident_SG rows that match the same user,
        ' company and status filters. Grouping on every selected column keeps one row per person,
        ' ordered by PersonCode.
        sql = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, " & _
        "PNT_Person.PersonCardID  " & _
        ",( PNT_Person.PersonCode + '  ' + PNT_Person.FNameT + '  ' +  PNT_Person.LNameT) As PersonDesc  " & _
        ", PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.FnameE, PNT_Person.LnameE  " & _
        ", PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID " & _
        ", PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID " & _
        ",PNT_Person.JGID  FROM  PNT_Person  WHERE  PNT_Person.PersonID IN " & _
        "(SELECT   PRT_Accident_SG.PersonID FROM         PRT_Accident_SG      WHERE   " & _
         WhereUser & WhereCompany & WherePersonStatus1 & " ) " & _
        "GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, " & _
        "PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, " & _
        "PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, " & _
        "PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, " & _
        "PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID,PNT_Person.JGID " & _
        "Order by PNT_Person.PersonCode"

        da.CreateAdapter(sql, "navigation_person")

        ' Returns a person's accidents with the highest AccidentID first.
        sql = "SELECT    * FROM    PRT_Accident_SG  where PRT_Accident_SG.Personid = ? " & _
           "Order by AccidentID Desc"
        da.CreateAdapter(sql, "navigation_Accident")
        da.Item("navigation_Accident").IParameters.Add("@p1", DbType.Decimal, Nothing)

    End Sub

    ''' <summary>
    ''' The group has an empty prefix and is then set to a Month interval, so rows are grouped by
    ''' the month of the GroupBy value.
    ''' </summary>
    Private Sub SetGroup()
        Dim grpx As New Janus.Windows.GridEX.GridEXGroup
        grpx.Column = GridEX_ShowPerson.RootTable.Columns(GroupBy)
        grpx.GroupPrefix = ""
        GridEX_ShowPerson.RootTable.Groups.Add(grpx)

        Dim cnt As Integer = GridEX_ShowPerson.RootTable.Groups.Count
        If cnt <> 0 Then
            GridEX_ShowPerson.RootTable.Groups(cnt - 1).GroupInterval = Janus.Windows.GridEX.GroupInterval.Month
        End If
    End Sub

    ''' <summary>
    ''' The inner query yields one row per distinct (AccidentID, Personid, StatusPay). Keeping
    ''' count(*)=1 selects accidents whose detail rows all share one StatusPay. For example, details
    ''' paid, paid, unpaid give two distinct rows and are left out, while all-unpaid details give
    ''' one row and are kept.
    ''' </summary>
    Private Sub GetPersonUpdateAccident()
        Try
            dsu.Tables("UpdateAccident").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select count(*), AccidentID, Personid from " & _
        "(  SELECT distinct PRT_Accident_SG.AccidentID, PRT_Accident_SG.Personid, " & _
"PRT_Accident_detail_SG.StatusPay  FROM         PRT_Accident_SG " & _
      "INNER JOIN       PRT_Accident_detail_SG  " & _
       "ON PRT_Accident_SG.AccidentID = PRT_Accident_detail_SG.AccidentID " & _
        " ) b " & _
       " group by AccidentID, Personid having count(*)=1 "
        daU.GetDataset(dsu, sqlStr, "UpdateAccident")
    End Sub

    ''' <summary>
    ''' Bindings are cleared first because adding a second binding to the same Text property throws.
    ''' </summary>
    Private Sub BindingPerson()
        txtPersonCode.DataBindings.Clear()
        txtPersonID.DataBindings.Clear()
        txtPersonCode.DataBindings.Add("text", ds, "Person.PersonCode")
        txtPersonID.DataBindings.Add("text", ds, "Person.PersonID")
    End Sub

    ''' <summary>
    ''' Looks up the person in navigation_person and fills the ID, code and name boxes from the
    ''' first matching row.
    ''' </summary>
    Private Sub FindPersonID(ByVal PersonID As String)
        ndr = ds.Tables("navigation_person").Select("PersonID='" & PersonID & "' ")
        ' No match leaves the person boxes unchanged.
        If ndr.Length = 0 Then Exit Sub

        txtPersonID.Text = ndr(0).Item("PersonID")
        txtPersonCode.Text = ndr(0).Item("PersonCode")
        ' Under Option Compare Text this comparison ignores case, so "e" also selects the
        ' FnameE/LnameE columns. Any other value uses FnameT/LnameT.
        If Lang = "E" Then
            Label6.Text = ndr(0).Item("FnameE") & "   " & ndr(0).Item("LnameE")
        Else
            Label6.Text = ndr(0).Item("FnameT") & "   " & ndr(0).Item("LnameT")

        End If
    End Sub

#Region "FinfRow"
    ''' <summary>
    ''' Sorts a view of Accident on PersonID and uses Find, which returns the view index or -1. The
    ''' view row is mapped back to its table index before the position is set. For example, if view
    ''' row 0 is table row 3, Position becomes 3. When a person has several accidents, one of the
    ''' matching rows is chosen.
    ''' </summary>
    Private Sub FindDetail(ByVal col As String)
        If col = "" Then Exit Sub
        dv = New DataView(ds.Tables("Accident"))

        dv.Sort = "PersonID"

        Dim index As Double
        index = dv.Find(col)

        If index >= 0 Then
            Me.BindingContext(ds, "Accident").Position = ds.Tables("Accident").Rows.IndexOf(dv(CInt(index)).Row)
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Reloads every accident, ordered by ID, into the Accident table that FindDetail searches.
    ''' </summary>
    Private Sub GetAccidentSG()
        Try
            ds.Tables("Accident").Clear()
        Catch ex As Exception

        End Try
        sql = "Select * from PRT_Accident_SG Order By AccidentID"
        daAccident.GetDataset(ds, sql, "Accident")
    End Sub

    ''' <summary>
    ''' Removes all bindings from the person, date and label controls, so afterwards they show only
    ''' what code assigns to them.
    ''' </summary>
    Private Sub BindingCtrl()

        txtPersonID.DataBindings.Clear()
        dtpBirthDate.DataBindings.Clear()
        dtpStartDate.DataBindings.Clear()
        txtPersonCode.DataBindings.Clear()
        Label6.DataBindings.Clear()
        lblPersonData.DataBindings.Clear()
        lblAge.DataBindings.Clear()
        lblWorkOld.DataBindings.Clear()
    End Sub
#End Region

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' The button's index plus one selects the action. Buttons 11 and 12 have no case and do
        ' nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            ' ChkCommand records the mode so a later Save knows whether to start a new entry or
            ' run the edit follow-up.
            Case 1 'Insert
                _Click_Add()
                ChkCommand = "Insert"
                GroupBox1.Enabled = True
                GroupBox10.Enabled = True

                ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.Add, CkAdd(128), CkEdit(128), CkDel(128))
            ' Edit mode locks the person code, the accident date and the save date, so an edit
            ' cannot move the accident to another person or change its dates.
            Case 2 'Update
                ChkCommand = "Update"
                ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.Edit, CkAdd(128), CkEdit(128), CkDel(128))
                GroupBox10.Enabled = True
                txtPersonCode.Enabled = False
                Button7.Enabled = False
                Button5.Enabled = False
                GroupBox1.Enabled = True
                XpGradientPanel2.Enabled = True
                GroupBox2.Enabled = False
                ccbAccident.Enabled = False
                ccbSavedate.Enabled = False
            ' Delete runs a confirm dialog, a password dialog, a payment check and then the save.
            ' Every early exit clears the flag and reloads, so the form is never left with loads
            ' suppressed.
            Case 3 'Delete 
                chkPos_noEvent = True
                If ds.Tables("PersonAccident").Rows.Count > 0 Then
                    If MessageBox.Show("คุณต้องการที่จะลบข้อมูลใช่หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                        chkPos_noEvent = False
                        CkloadData()
                        Exit Sub
                    End If
                    ' ChkForm tells frmInputPWS which form is asking, and the dialog's result is
                    ' read from ChkPass after it closes.
                    ModulClass.ChkForm = "AcciSG"
                    Dim frmA As New frmInputPWS
                    frmA.ShowDialog()
                    frmA.Dispose()
                    If ChkPass = False Then
                        chkPos_noEvent = False
                        CkloadData()
                        Exit Sub
                    End If
                    'Check Pay 
                    chkdatapay()
                    ' Any paid detail row for ckID blocks the delete.
                    If ds.Tables("chkdatapay").Rows.Count <> 0 Then
                        If MessageBox.Show("คุณไม่สามารถลบข้อมูลได้เนื่องจากมีการชำระเงินไปแล้ว", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                            chkPos_noEvent = False
                            CkloadData()
                            Exit Sub
                        End If
                    End If
                    ' Marks the current PersonAccident row deleted; Data_SaveEdit then sends the
                    ' delete to the database.
                    ds.Tables("PersonAccident").Rows(pos_da.Position).Delete()
                    ' Data_SaveEdit returns False on success. The accident is then removed from
                    ' the accident list, and the person too if that was their last accident.
                    ' AcceptChanges drops these removed rows so they are not treated as pending
                    ' deletes.
                    If Data_SaveEdit() = False Then
                        pos_nal.RemoveAt(pos_nal.Position)
                        If pos_nal.Count = 0 Then
                            pos_na.RemoveAt(pos_na.Position)
                        End If
                        ds.Tables("navigation_Accident").AcceptChanges()
                        ds.Tables("navigation_person").AcceptChanges()
                    Else
                        ' On failure, the deleted row and any detail edits are restored.
                        ds.Tables("PersonAccident").RejectChanges()
                        ds.Tables("Accidentdetail").RejectChanges()
                    End If
                End If
                chkPos_noEvent = False
                CkloadData()
            Case 4 'Save
                ' Moving focus away from the control being edited makes it validate and push its
                ' value before the checks run.
                txtPersonID.Focus()
                If txtCarcode.Text = "" Then
                    MsgBox("กรุณาระบุเลขทะเบียนรถ")
                    Exit Sub
                End If
                If txtOrbor.Text = "" Then
                    MsgBox("กรุณารหัส อบ./Code")
                    Exit Sub
                End If
                ' If the detail grid cannot commit its edit, the save stops here.
                If GridEX1.UpdateData = False Then Exit Sub
                Validate()
                chkPos_noEvent = True

                ' After a successful Insert a new entry is started. After an edit, updatetypeCal
                ' runs and then the form's own Update sub rewrites OrborCode and CarCode.
                If Data_SaveEdit() = False Then
                    If ChkCommand = "Insert" Then
                        Call _Click_Add()
                    Else
                        updatetypeCal()
                        ' This resolves to the Update sub declared in this class, not a control
                        ' repaint.
                        Call Update()
                    End If
                End If
                chkPos_noEvent = False
            Case 5 'Cancel
                ' CkloadData clears and refills PersonAccident and Accidentdetail, which drops any
                ' unsaved edits.
                ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NORMAL, CkAdd(128), CkEdit(128), CkDel(128))
                GroupBox1.Enabled = False
                CkloadData()
            Case 6 'Move First
                ' The detail grids are refetched before the move. ckEditData_FormTextBox always
                ' returns False, so the move always goes ahead.
                chkPos_noEvent = True
                GridEX1.Refetch()
                GridEX2.Refetch()
                If ckEditData_FormTextBox() = True Then
                    chkPos_noEvent = False
                    Exit Sub
                Else
                    GridEX_ShowPerson.MoveFirst()
                End If
                chkPos_noEvent = False
                CkloadData()
            Case 7 'Move Befor
                chkPos_noEvent = True
                GridEX1.Refetch()
                GridEX2.Refetch()
                If ckEditData_FormTextBox() = True Then
                    chkPos_noEvent = False
                    Exit Sub
                ElseIf GridEX_ShowPerson.GetRow.RowType = Janus.Windows.GridEX.RowType.GroupRow Then
                    GridEX_ShowPerson.MoveFirst()
                Else
                    GridEX_ShowPerson.MovePrevious()
                End If
                chkPos_noEvent = False
                CkloadData()
            Case 8 'Move Next
                chkPos_noEvent = True
                GridEX1.Refetch()
                GridEX2.Refetch()
                If ckEditData_FormTextBox() = True Then
                    chkPos_noEvent = False
                    Exit Sub
                ElseIf GridEX_ShowPerson.GetRow.RowType = Janus.Windows.GridEX.RowType.GroupRow Then
                    GridEX_ShowPerson.MoveFirst()
                Else
                    GridEX_ShowPerson.MoveNext()
                End If
                chkPos_noEvent = False
                CkloadData()
            Case 9 'Move Last
                chkPos_noEvent = True
                GridEX1.Refetch()
                GridEX2.Refetch()
                If ckEditData_FormTextBox() = True Then
                    chkPos_noEvent = False
                    Exit Sub
                End If
                GridEX_ShowPerson.MoveLast()
                chkPos_noEvent = False
                CkloadData()
            Case 10 'Search
                ' The search dialog reports its choice through the shared PersonCode. CmbDetail
                ' then supplies the text that lblPersonData shows through CmbT.
                SearchForm = "Person"
                Dim frmS As New frmSearchPerson2
                frmS.ShowDialog()
                frmS.Dispose()
                txtPersonCode.Text = PersonCode
                FindPersonCode(PersonCode)
                Call CmbDetail(txtPersonCode.Text)
                lblPersonData.Text = CmbT
            Case 13 'Close
                Me.Close()
        End Select
    End Sub


    Public Sub chkdatapay()
        ' Loads the detail rows of accident ckID whose StatusPay is 'true'. The table is cleared
        ' first so rows from an earlier check do not remain.
        sql = "SELECT * from  PRT_Accident_detail_SG where AccidentID = " & ckID & " and StatusPay = 'true'"
        Try
            ds.Tables("chkdatapay").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, "chkdatapay", sql)
    End Sub

    ''' <summary>
    ''' Runs the same query as navigation_person into dsP and binds the person grid to that result.
    ''' </summary>
    Public Sub getdataSave()

        sql = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, " & _
               "PNT_Person.PersonCardID  " & _
               ",( PNT_Person.PersonCode + '  ' + PNT_Person.FNameT + '  ' +  PNT_Person.LNameT) As PersonDesc  " & _
               ", PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.FnameE, PNT_Person.LnameE  " & _
               ", PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID " & _
               ", PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID " & _
               ",PNT_Person.JGID  FROM  PNT_Person  WHERE  PNT_Person.PersonID IN " & _
               "(SELECT   PRT_Accident_SG.PersonID FROM         PRT_Accident_SG      WHERE   " & _
                WhereUser & WhereCompany & WherePersonStatus1 & " ) " & _
               "GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, " & _
               "PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, " & _
               "PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, " & _
               "PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, " & _
               "PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID,PNT_Person.JGID " & _
               "Order by PNT_Person.PersonCode"

        Try
            dsP.Tables("dataSave").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(dsP, "dataSave", sql)
        GridEX_ShowPerson.SetDataBinding(dsP, "dataSave")
    End Sub

    ''' <summary>
    ''' Returns True when the save fails or CheckValue objects, and False after a commit. If the
    ''' current accident row has changed, the form controls are copied into it before the update. NO
    ''' comes from maxno, the debt columns from the first detail row, and Statuscomplete from the
    ''' last detail row.
    ''' </summary>
    Private Function Data_SaveEdit() As Boolean
        Dim ODT As IDbTransaction
        pos_da.EndCurrentEdit()
        pos_dald.EndCurrentEdit()
        Dim SqlConnection1 As IDbConnection = da.IConnection
        ' With no current row, the copy step and CheckValue are skipped and only the pending
        ' changes are sent.
        If pos_da.Position = -1 Then
        Else
            ' For an unchanged row the copy is skipped, but SetAuto and Statuscomplete are still
            ' written below.
            If ds.Tables("PersonAccident").Rows(pos_da.Position).RowState = DataRowState.Unchanged Then
            Else
                With ds.Tables("PersonAccident")
                    .Rows(pos_da.Position).Item("NO") = maxno
                    .Rows(pos_da.Position).Item("AccidentDate") = ccbAccident.Value.Date
                    .Rows(pos_da.Position).Item("SaveDate") = ccbSavedate.Value.Date
                    .Rows(pos_da.Position).Item("Personid") = txtPersonID.Text
                    .Rows(pos_da.Position).Item("OrborCode") = txtOrbor.Text
                    .Rows(pos_da.Position).Item("CarCode") = txtCarcode.Text
                    .Rows(pos_da.Position).Item("Remark") = lblRemark.Text
                    .Rows(pos_da.Position).Item("Repair") = A.Value
                    .Rows(pos_da.Position).Item("glass") = B.Value
                    .Rows(pos_da.Position).Item("spares") = C.Value
                    .Rows(pos_da.Position).Item("Other") = D.Value
                    .Rows(pos_da.Position).Item("TotalCostAccident") = E.Value
                    .Rows(pos_da.Position).Item("Employer") = F.Value
                    .Rows(pos_da.Position).Item("debtpaycash") = L.Value

                    ' GetValue reads the grid's current row, so the cursor is moved to the first
                    ' detail row before its debt values are read.
                    GridEX1.MoveFirst()
                    .Rows(pos_da.Position).Item("Debtemployee") = GridEX1.GetValue("Debtemployee")
                    .Rows(pos_da.Position).Item("DebtRemain") = GridEX1.GetValue("DebtRemain")
                    .Rows(pos_da.Position).Item("TotalDebt") = GridEX1.GetValue("TotalDebt")
                    .Rows(pos_da.Position).Item("Debtbalances") = GridEX1.GetValue("Debtbalances")
                    .Rows(pos_da.Position).Item("debtpayment") = GridEX1.GetValue("debtpayment")
                    .Rows(pos_da.Position).Item("DebtOverdue") = GridEX1.GetValue("DebtOverdue")
                    .Rows(pos_da.Position).Item("DebtNet") = GridEX1.GetValue("DebtNet")

                    GridEX1.MoveLast()
                End With
            End If
            If ChkAuto.Checked = True Then
                ds.Tables("PersonAccident").Rows(pos_da.Position).Item("SetAuto") = 1
            Else
                ds.Tables("PersonAccident").Rows(pos_da.Position).Item("SetAuto") = 0
            End If

            ' Statuscomplete follows the last detail row. For example, if that row's StatusPay is
            ' True, it becomes 1.
            GridEX1.MoveLast()
            If GridEX1.GetValue("StatusPay") = True Then
                ds.Tables("PersonAccident").Rows(pos_da.Position).Item("Statuscomplete") = 1
            Else
                ds.Tables("PersonAccident").Rows(pos_da.Position).Item("Statuscomplete") = 0
            End If

            If ds.Tables("Accidentdetail").GetChanges Is Nothing = False Then
                With ds.Tables("Accidentdetail")
                    For Each dr As DataRow In ds.Tables("Accidentdetail").Select("", "", DataViewRowState.CurrentRows)
                        If dr.RowState = DataRowState.Modified Or dr.RowState = DataRowState.Added Then
                        End If
                    Next
                End With
            End If
            ' A True result here ends the save before any database work.
            If CheckValue() Then
                Data_SaveEdit = True
                Exit Function
            End If
        End If

        ' The parent table is sent first and the detail table second, in one transaction, so a
        ' failure in either rolls back both.
        Try
            SqlConnection1.Open()
            ODT = SqlConnection1.BeginTransaction
            Dim Trans As New OrmTransection(SqlConnection1, ODT)

            da.Item("PersonAccident").Update(Trans)

            ' A DBConcurrencyException from the detail update, like any other error, is rethrown
            ' to the outer handler, which rolls back.
            Try
                da.Item("Accidentdetail").Update(Trans)

            Catch dx As DBConcurrencyException
                Throw
            Catch ex As Exception
                Throw ex
            End Try
            ODT.Commit()
        Catch ex As Exception
            ' The Finally block then disposes the transaction and closes the connection, including
            ' after this early exit.
            If ODT IsNot Nothing Then ODT.Rollback()
            MsgBox("บันทึกไม่สำเร็จ(Save Failed)" & vbCr & ex.Message, MsgBoxStyle.Exclamation)
            Data_SaveEdit = True
            Exit Function
        Finally
            If ODT IsNot Nothing Then ODT.Dispose()
            ODT = Nothing
            SqlConnection1.Close()
            SqlConnection1 = Nothing
        End Try

        Try
            ' Changes are accepted only after the commit. An error here shows the stack trace and
            ' is rethrown, so the caller gets an exception instead of a return value.
            ds.Tables("PersonAccident").AcceptChanges()
            ds.Tables("Accidentdetail").AcceptChanges()
            ' When chkupdateST is set, UpdateST closes out the person's other open accidents.
            If chkupdateST = True Then
                Call UpdateST()
            End If

            MsgBox("บันทึกสำเร็จ(Save Complete)")
        Catch ex As Exception
            MsgBox(ex.StackTrace)
            Throw ex
        End Try

        Try
            Dim F As String = ds.Tables("PersonAccident").Rows(0)("AccidentID")
        Catch ex As Exception

        Finally

        End Try
        ' False signals a completed save to callers.
        Data_SaveEdit = False
    End Function

    ''' <summary>
    ''' Finds the person's newest accident with Statuscomplete False and stamps all their other
    ''' accidents and detail rows as complete and paid, with a fixed remark and the save date. Only
    ''' rows whose RemarkPay is null are stamped. For example, with open accidents 5, 7 and 9,
    ''' accidents 5 and 7 are stamped. If no open accident exists, incr1 stays 0.
    ''' </summary>
    Public Sub UpdateST()

        Dim incr1 As Integer

        ' Val turns a non-numeric person ID into 0.
        sqlStr = "select Top 1 * from PRT_Accident_SG where Personid = " & Val(txtPersonID.Text) & " and Statuscomplete='False' Order by AccidentID Desc"
        Try
            dsc.Tables("UpdateST").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(dsc, "UpdateST", sqlStr)
        If dsc.Tables("UpdateST").Rows.Count = 0 Then
        Else
            incr1 = dsc.Tables("UpdateST").Rows(0).Item("AccidentID")
        End If
        sqlStr = "Update PRT_Accident_SG set Statuscomplete = 1 , RemarkPay ='มีการคำนวณใหม่โดยยกยอดคงเหลือไปคำนวณเรียบร้อยแล้ว' , Datepaycomplete ='" & ConvertDate(ccbSavedate.Value) & "' " & _
         " where personid = " & Val(txtPersonID.Text) & "  and AccidentID <> " & incr1 & " and RemarkPay is null "
        cmdExecute(sqlStr)
        sqlStr = "Update PRT_Accident_detail_SG set StatusPay = 1 , RemarkPay ='มีการคำนวณใหม่โดยยกยอดคงเหลือไปคำนวณเรียบร้อยแล้ว' , Datepaycomplete ='" & ConvertDate(ccbSavedate.Value) & "' " & _
           " where personid = " & Val(txtPersonID.Text) & "  and AccidentID <> " & incr1 & " and RemarkPay is null "
        cmdExecute(sqlStr)
    End Sub

    ''' <summary>
    ''' Returns False, so Data_SaveEdit always continues to the database update.
    ''' </summary>
    Private Function CheckValue() As Boolean
        Dim MessageError As String = String.Empty
        Dim dr As DataRow
        dr = ds.Tables("PersonAccident").Rows(pos_da.Position)
        CheckValue = False

    End Function

    ''' <summary>
    ''' Fetches the person's newest accident on the chosen accident date into dsc.Accident_SG.
    ''' ConvertDate supplies the text of the date literal.
    ''' </summary>
    Public Sub updatetypeCal()
        sqlStr = "select Top 1 * from PRT_Accident_SG where Personid = " & Val(txtPersonID.Text) & " and AccidentDate='" & ConvertDate(ccbAccident.Value) & "' Order by AccidentID Desc"
        Try
            dsc.Tables("Accident_SG").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(dsc, "Accident_SG", sqlStr)
    End Sub

    ''' <summary>
    ''' Rewrites OrborCode and CarCode of accident ckID. Single quotes are doubled so that text
    ''' containing an apostrophe stays inside the SQL literal.
    ''' </summary>
    Public Sub Update()
        sqlStr = "Update PRT_Accident_SG set OrborCode = '" & txtOrbor.Text.Replace("'", "''") & "' , CarCode ='" & txtCarcode.Text.Replace("'", "''") & "'  " & _
             " where personid = " & Val(txtPersonID.Text) & "  and AccidentID = " & ckID
        cmdExecute(sqlStr)
    End Sub

    ''' <summary>
    ''' Loads the accident list of the selected person, then the current accident's rows.
    ''' </summary>
    Private Sub CkloadData()
        ' Falls back to person 0 when navigation_person is empty or the read throws.
        If chkPos_noEvent Then Exit Sub
        Dim Value As String = String.Empty
        Try
            If ds.Tables("navigation_person").Rows.Count > 0 Then
                Value = DS_GetColumn(Me, ds, "personid", "navigation_person")
            Else
                Value = 0
            End If
        Catch ex As Exception
            Value = 0
        End Try
        ' The person boxes are filled before the accident list is refilled, and
        ' CkloadData_Accident then loads the current accident of that list.
        FindPersonID(Value)
        da("navigation_Accident").IParameters("@p1").Value = Value
        da("navigation_Accident").Fill()
        CkloadData_Accident()
    End Sub

    ''' <summary>
    ''' Pushes pending control edits into the rows. A pending edit does not stop the move.
    ''' </summary>
    Private Function ckEditData_FormTextBox() As Boolean
        ' Errors from ending either edit are swallowed, and the result is always False, so
        ' callers' early-exit branch is never taken.
        Try
            BindingContext(ds, "PersonAccident").EndCurrentEdit()
            BindingContext(ds, "Accidentdetail").EndCurrentEdit()
        Catch ex As Exception
        End Try
        Return False
    End Function
End Class
