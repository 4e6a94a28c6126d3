' Drives a form that records changes to an employee's fixed allowance. A toolbar handler switches
' between insert, edit, delete, save, cancel, record navigation and search, and most paths reload
' the person, detail and history grid through FindPersonID, FindDetail and ShowGrid. ChkCommand is
' set by the Insert or Update button and decides what Save does, so one of them must be pressed
' before Save acts. Inserting writes a PRT_HistoryAllwance row and then a PRT_AmountFix_Log row,
' and the two share the period counters TmpTotal and TmpMax; editing saves the bound grid row
' through daGrid. A shared helper builds the unit-and-position line for a person code in Thai and
' English. Under Option Compare Text, string tests such as those on ChkCommand and Lang ignore
' case.
Option Compare Text
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word

Imports DevExpress.XtraBars
Imports Janus.Windows
Imports Janus.Windows.GridEX
Imports Janus.Windows.CalendarCombo
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmChangeAllw
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Last English unit-and-position line built by CmbDetail; it is shown when Lang is "E" and
    ''' stamped into the edited grid row by UpdateData.
    ''' </summary>
    Dim CmbE As String
    ''' <summary>
    ''' Thai counterpart of CmbE; it is shown on the label for any other language, and always after
    ''' Enter in the person code box.
    ''' </summary>
    Dim CmbT As String

#Region "Tool Menu"
#Region "Insert"
    ''' <summary>
    ''' Dispatches on the clicked button's 1-based position in the toolbar, so reordering or adding
    ''' buttons shifts every case below. Each mode change goes through ToolsBarADEEco when
    ''' Ck_TypeProgram_Eco is 2 or 3, and otherwise through ToolsBarADE with the add, edit and
    ''' delete rights read at the same index.
    ''' </summary>
    Private Sub tlbMenubar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        tlbMenubar.Focus()
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 1 'Insert
                ' ChkCommand records the mode that the Save button acts on later.
                ChkCommand = "Insert"
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Add)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Add, CkAdd(120), CkEdit(120), CkDel(120))
                End If
                txtAllwNew.Text = ""
                ccbSDNew.Value = Now.Date
                cmbDetailName.Text = ""
                GroupBox1.Enabled = True
                ClearCtrl()
                ' Clearing the grid table is wrapped so that a table that does not exist yet does
                ' not stop the insert setup.
                Try
                    dsGrid.Tables("ShowGrid").Clear()
                Catch ex As Exception

                End Try
                ' The grid stays disabled while a new history row is being entered; Cancel enables
                ' it again.
                GridEX2.Enabled = False
                ccbSaveDate.Value = Now
            Case 2 'Update
                ChkCommand = "Update"
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Edit)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Edit, CkAdd(120), CkEdit(120), CkDel(120))
                End If
                GroupBox1.Enabled = True
                ' In edit mode the person code box and Button1 are locked, so the edit stays on
                ' the current person's history row.
                txtPersonCode.Enabled = False
                Button1.Enabled = False
            Case 3 'Delete
                ' The delete goes ahead only when the confirmation helper returns True. The user
                ' is then asked whether to put back the previous fixed amount before the row is
                ' removed.
                If msgBoxNew.msgChkDelete Then
                    Dim dr As DialogResult
                    dr = MsgBox("ต้องการคืนค่ารายการเดิมที่รายได้ / หักประจำ  ?? ", MsgBoxStyle.YesNo)
                    If dr = vbYes Then
                        UpdateAmountFixDelete()
                    End If
                    ' The history row is found by matching HistoryAllwID, run through Val, in the
                    ' grid table, and the first match is deleted. Example: text "12" gives the
                    ' filter HistoryAllwID='12'.
                    ndr = dsGrid.Tables("ShowGrid").Select("HistoryAllwID='" & Val(txtHistoryAllwID.Text) & "'")
                    ndr(0).Delete()
                    ' Both log entries are written before daGrid.Update sends the delete: the
                    ' general log and the amount-fix log, which gets amount 0 and status "D".
                    SaveLogFile(Trim(txtPersonCode.Text), 0, "ลบการปรับรายได้ประจำ  " & Me.cmbDetailName.DropDownList.GetValue("IncomeNameT"), Val(txtAllwNew.Text), "", txtDetail.Text & "")
                    SavePRT_AmountFix_Log(Val(txtPersonID.Text), Me.cmbDetailName.DropDownList.GetValue("IncomeAuto"), 0, "D")
                    Try
                        ' daGrid.Update sends the pending deletion to the database; any failure
                        ' shows the cannot-delete message in place of the complete message.
                        daGrid.Update(dsGrid, "ShowGrid")
                        msgBoxNew.msgDeleteComplete()
                        GetPerson()
                        ' After the delete the person list is reloaded. An empty list leaves only
                        ' the no-data toolbar; otherwise the form moves to the next person and
                        ' reloads the detail and grid.
                        If ds.Tables("Person").Rows.Count = 0 Then
                            If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                                ToolsBarADEEco(tlbMenubar, mDBType.NODATA)
                            Else
                                ToolsBarADE(tlbMenubar, mDBType.NODATA, CkAdd(120), CkEdit(120), CkDel(120))
                            End If
                        Else
                            da.DS_MoveNext(Me, ds, "Person")
                            FindDetail(txtPersonID.Text)
                            FindPersonID(txtPersonID.Text)
                            ShowGrid("")
                        End If
                    Catch ex As Exception
                        msgBoxNew.msgDoNotDelete()

                    End Try
                End If
            Case 4 'Save
                ' An empty person code stops the save unless the check helper returns True.
                If txtPersonCode.Text = "" Then
                    If Not msgBoxNew.msgChkData("รหัสพนักงาน") Then Exit Sub
                End If
                Select Case ChkCommand
                    Case "Insert"
                        ' The fixed amount is updated only when InsertData committed its history row.
                        If InsertData() Then UpdateAmountFix()
                        ' After an insert attempt the save date resets to now, and the new amount
                        ' and start date are cleared for the next entry.
                        ccbSaveDate.Value = Now
                        txtAllwNew.Text = ""
                        ccbSDNew.Value = Now.Date
                    Case "Update"
                        ' Update has no extra checks here; UpdateData saves the current grid row.
                        UpdateData()
                End Select
            Case 5 'Cancel
                ' With no person loaded, Cancel only resets the toolbar.
                If txtPersonID.Text = "" Then
                    If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                        ToolsBarADEEco(tlbMenubar, mDBType.NormalNoEdit)
                    Else
                        ToolsBarADE(tlbMenubar, mDBType.NormalNoEdit, CkAdd(120), CkEdit(120), CkDel(120))
                    End If

                Else
                    ' Clearing ChkCommand means a later Save does nothing until Insert or Update
                    ' is chosen again.
                    ChkCommand = ""
                    ShowGrid("")
                    ' RejectChanges drops any unsaved grid edits after the reload.
                    dsGrid.Tables("ShowGrid").RejectChanges()
                    ' An empty grid switches to the no-data toolbar. Otherwise the person bindings
                    ' are rebuilt, the cursor moves to the next person, and the new amount and
                    ' period boxes are cleared.
                    If dsGrid.Tables("ShowGrid").Rows.Count = 0 Then
                        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                            ToolsBarADEEco(tlbMenubar, mDBType.NODATA)
                        Else
                            ToolsBarADE(tlbMenubar, mDBType.NODATA, CkAdd(120), CkEdit(120), CkDel(120))
                        End If

                    Else
                        BindingCtrl()
                        da.DS_MoveNext(Me, ds, "Person")
                        GetPerson()
                        BindingPerson()
                        FindDetail(txtPersonID.Text)
                        FindPersonID(txtPersonID.Text)
                        ShowGrid("")
                        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                            ToolsBarADEEco(tlbMenubar, mDBType.NormalNoEdit)
                        Else
                            ToolsBarADE(tlbMenubar, mDBType.NormalNoEdit, CkAdd(120), CkEdit(120), CkDel(120))
                        End If

                        txtPersonCode.Enabled = True
                        Button1.Enabled = True
                        txtAllwNew.Text = 0
                        chkP1.Checked = False
                        chkP2.Checked = False
                        chkP3.Checked = False
                        chkP4.Checked = False
                        chkP5.Checked = False
                    End If
                    ' The input group is locked and the grid enabled again. AcceptChanges marks
                    ' the remaining rows as unchanged, so no edit is sent later.
                    GroupBox1.Enabled = False
                    GridEX2.Enabled = True
                    dsGrid.Tables("ShowGrid").AcceptChanges()
                End If
            ' Every navigation case follows the same order: drop unsaved grid edits when chkModify
            ' reports changes, move the Person cursor, then reload person, detail and grid for the
            ' new txtPersonID.
            Case 6 'First
                If chkModify() Then
                    dsGrid.Tables("ShowGrid").RejectChanges()
                End If
                da.DS_MoveFirst(Me, ds, "Person")
                FindPersonID(txtPersonID.Text)
                FindDetail(Me.txtPersonID.Text)
                ShowGrid("")
            Case 7 'Previous
                If chkModify() Then
                    dsGrid.Tables("ShowGrid").RejectChanges()
                End If
                da.DS_MovePervious(Me, ds, "Person")
                FindPersonID(txtPersonID.Text)
                FindDetail(Me.txtPersonID.Text)
                ShowGrid("")
            Case 8 'Next
                If chkModify() Then
                    dsGrid.Tables("ShowGrid").RejectChanges()
                End If
                da.DS_MoveNext(Me, ds, "Person")
                FindPersonID(txtPersonID.Text)
                FindDetail(Me.txtPersonID.Text)
                ShowGrid("")
            Case 9 'Last
                If chkModify() Then
                    dsGrid.Tables("ShowGrid").RejectChanges()
                End If
                da.DS_MoveLast(Me, ds, "Person")
                FindPersonID(txtPersonID.Text)
                FindDetail(Me.txtPersonID.Text)
                ShowGrid("")
            Case 10 'Search
                If chkModify() Then
                    dsGrid.Tables("ShowGrid").RejectChanges()
                End If
                ' SearchForm tells the shared search dialog which screen called it. After the
                ' modal dialog closes, the cursor is reset to the first person and then moved to
                ' the PersonID value the search left behind.
                SearchForm = "Allw"
                Dim frmSearch As New frmSearchPerson2
                frmSearch.ShowDialog()
                da.DS_MoveFirst(Me, ds, "Person")
                da.FindNavigation(Me, Val(PersonID), "PersonID", "Person", ds, False)
                FindPersonID(txtPersonID.Text)
                FindDetail(Me.txtPersonID.Text)
                ShowGrid("")
            ' The Exit button has no action; only Close shuts the form.
            Case 11 'Exit
            Case 12 'Close
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' On leaving the code box, the person is looked up, the unit line is rebuilt and shown in the
    ''' current language, and the history grid is reloaded for that person.
    ''' </summary>
    Private Sub txtPersonCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonCode.LostFocus
        FindPersonCode(txtPersonCode.Text)
        CmbDetail(txtPersonCode.Text)
        If Lang = "E" Then
            lblPersonData.Text = CmbE
        Else
            lblPersonData.Text = CmbT
        End If
        ShowGrid("")
    End Sub

    ''' <summary>
    ''' Enter runs the same lookup as LostFocus but always shows the Thai line; an empty code does
    ''' nothing.
    ''' </summary>
    Private Sub txtPersonCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPersonCode.KeyUp
        If e.KeyCode = Keys.Enter Then
            If txtPersonCode.Text = "" Then
            Else
                FindPersonCode(txtPersonCode.Text)
                CmbDetail(txtPersonCode.Text)
                lblPersonData.Text = CmbT
                ShowGrid("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Bindings are cleared before they are added, because WinForms throws when a second binding is
    ''' added to the same property of a control.
    ''' </summary>
    Private Sub BindingPerson()
        txtPersonCode.DataBindings.Clear()
        txtPersonID.DataBindings.Clear()

        txtPersonCode.DataBindings.Add("text", ds, "Person.PersonCode")
        txtPersonID.DataBindings.Add("text", ds, "Person.PersonID")

    End Sub

    Private Sub GetSalary()
    End Sub

    Private Sub BindingCtrl()

    End Sub

    ''' <summary>
    ''' Bindings are removed before the fields are blanked, so the cleared values no longer follow
    ''' the bound rows. The old allowance and date fields are blanked too, so the next insert starts
    ''' with empty old values.
    ''' </summary>
    Private Sub ClearCtrl()
        txtPersonID.DataBindings.Clear()
        ccbSaveDate.DataBindings.Clear()
        ccbEDNew.DataBindings.Clear()
        txtOldSalary.DataBindings.Clear()
        txtDetail.DataBindings.Clear()
        lblPersonData.DataBindings.Clear()

        Label16.Text = ""
        lblPersonData.Text = ""
        txtPersonCode.Text = ""
        ccbSaveDate.Text = ""
        txtOldSalary.Text = ""
        txtDetail.Text = ""

        txtAllwOld.Text = ""
        txtSDOld.Text = ""
        txtEDOld.Text = ""
    End Sub

    ''' <summary>
    ''' Returns True only once the history row is committed. Any early exit or exception before that
    ''' leaves the default False, which tells Save not to call UpdateAmountFix.
    ''' </summary>
    Private Function InsertData() As Boolean
        ' A new connExecute is created for each insert and kept in the shared cExecute field,
        ' which SavePRT_AmountFix_Log then reuses.
        cExecute = New connExecute("")


        If txtPersonCode.Text = "" Then
            If Not msgBoxNew.msgChkData("รหัสพนักงาน") Then Exit Function
        Else
            ' A filled code is resolved again here. If it matches no person, txtPersonID stays
            ' empty and the insert stops unless the not-found helper returns True.
            FindPersonCode(txtPersonCode.Text)
            If txtPersonID.Text = "" Then
                If Not msgBoxNew.msgSearchNotFound Then Exit Function
            End If
        End If

        ' TmpTotal and TmpMax are reset here and filled by the period checks below;
        ' SavePRT_AmountFix_Log reads them afterwards without resetting them.
        TmpTotal = 0
        TmpMax = 0

        Try
            cExecute.BeginTransaction()
            ' The statement has 35 columns and 35 markers. The markers carry no names, so values
            ' bind in the order of the calls below; adding a column needs a marker and a call at
            ' the same position.
            sql = "Insert Into PRT_HistoryAllwance( PersonID,RecDate,AmountAllw,UserID,BSalary,BCmb1NameT," & _
                  "BCmb2NameT,BCmb3NameT,BCmb4NameT,BCmb5NameT,BCmb6NameT,BPositionNameT,BEmpType,BTypeProcessSalary," & _
                  "PersonCode,BStartDate,BYrService,IncomeAuto,IncomeName,AmountAllwOld" & _
                  ",SDDate,EDDate,SDDateOld,EDDateOld,CommentAllw" & _
                  ",P1,P2,P3,P4,P5,P1Old,P2Old,P3Old,P4Old,P5Old) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?" & _
                  ",?,?,?,?,? ,?,?,?,?,? )"


            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.sqlParameter_Value("@p1", "NM", Val(txtPersonID.Text)) 'PersonID
            cExecute.sqlParameter_Value("@p2", "D", ccbSaveDate.Value.Date) 'RecDate
            cExecute.sqlParameter_Value("@p3", "DO", Val(txtAllwNew.Text)) 'AmountAllw
            cExecute.sqlParameter_Value("@p4", "NV", UserName) 'UserID
            cExecute.sqlParameter_Value("@p5", "DO", Val(txtOldSalary.Text)) 'BSalary
            cExecute.sqlParameter_Value("@p6", "NV", Cmb1Name)
            cExecute.sqlParameter_Value("@p7", "NV", Cmb2Name)
            cExecute.sqlParameter_Value("@p8", "NV", Cmb3Name)
            cExecute.sqlParameter_Value("@p9", "NV", Cmb4Name)
            cExecute.sqlParameter_Value("@p10", "NV", Cmb5Name)
            cExecute.sqlParameter_Value("@p11", "NV", Cmb6Name)
            cExecute.sqlParameter_Value("@p12", "NV", PositionName)
            cExecute.sqlParameter_Value("@p13", "NV", EmpType)
            cExecute.sqlParameter_Value("@p14", "NV", TypeProcess)
            ' PersonCode comes from TmpPersonCode, not the text box, and BYrService is always
            ' stored as empty text.
            cExecute.sqlParameter_Value("@p15", "NV", TmpPersonCode)
            cExecute.sqlParameter_Value("@p16", "D", StartDate)
            cExecute.sqlParameter_Value("@p17", "NV", "")
            cExecute.sqlParameter_Value("@p18", "NV", cmbDetailName.Value)
            cExecute.sqlParameter_Value("@p19", "NV", cmbDetailName.Text)
            cExecute.sqlParameter_Value("@p20", "DO", Val(txtAllwOld.Text)) 'AmountAllwOld
            ' A new start or end date that is unset is stored as NULL; otherwise only its date
            ' part is kept. The old dates below are written with their full value.
            If IsDBNull(ccbSDNew.BindableValue) Then
                cExecute.sqlParameter_Value("@p21", "D", DBNull.Value)
            Else
                cExecute.sqlParameter_Value("@p21", "D", ccbSDNew.Value.Date)
            End If
            If IsDBNull(ccbEDNew.BindableValue) Then
                cExecute.sqlParameter_Value("@p22", "D", DBNull.Value)
            Else
                cExecute.sqlParameter_Value("@p22", "D", ccbEDNew.Value.Date)
            End If

            If IsDBNull(ccbSDOld.BindableValue) Then
                cExecute.sqlParameter_Value("@p23", "D", DBNull.Value)
            Else
                cExecute.sqlParameter_Value("@p23", "D", ccbSDOld.Value)
            End If

            If IsDBNull(ccbEDOld.BindableValue) Then
                cExecute.sqlParameter_Value("@p24", "D", DBNull.Value)
            Else
                cExecute.sqlParameter_Value("@p24", "D", ccbEDOld.Value)
            End If
            cExecute.sqlParameter_Value("@p25", "NV", txtDetail.Text & "")

            ' Each checked period adds one to TmpTotal and sets TmpMax to its own number, so
            ' TmpMax ends at the highest checked period. Example: P2 and P4 checked give TmpTotal
            ' 2 and TmpMax 4; none checked leaves both at 0.
            If chkP1.Checked = True Then
                cExecute.sqlParameter_Value("@p26", "B", 1)
                TmpTotal = TmpTotal + 1
                TmpMax = 1
                P1 = 1
            Else
                P1 = 0
                cExecute.sqlParameter_Value("@p26", "B", 0)
            End If

            If chkP2.Checked = True Then
                cExecute.sqlParameter_Value("@p27", "B", 1)
                TmpTotal = TmpTotal + 1
                TmpMax = 2
                P2 = 1
            Else
                P2 = 0
                cExecute.sqlParameter_Value("@p27", "B", 0)
            End If

            If chkP3.Checked = True Then
                cExecute.sqlParameter_Value("@p28", "B", 1)
                TmpTotal = TmpTotal + 1
                TmpMax = 3
                P3 = 1
            Else
                P3 = 0
                cExecute.sqlParameter_Value("@p28", "B", 0)
            End If

            If chkP4.Checked = True Then
                cExecute.sqlParameter_Value("@p29", "B", 1)
                TmpTotal = TmpTotal + 1
                TmpMax = 4
                P4 = 1
            Else
                P4 = 0
                cExecute.sqlParameter_Value("@p29", "B", 0)
            End If

            If chkP5.Checked = True Then
                cExecute.sqlParameter_Value("@p30", "B", 1)
                TmpTotal = TmpTotal + 1
                TmpMax = 5
                P5 = 1
            Else
                P5 = 0
                cExecute.sqlParameter_Value("@p30", "B", 0)
            End If
            ' The old period flags come from the chkPO boxes and are only stored; they do not
            ' change TmpTotal or TmpMax.
            If chkPO1.Checked = True Then
                cExecute.sqlParameter_Value("@p31", "B", 1)
            Else
                cExecute.sqlParameter_Value("@p31", "B", 0)
            End If

            If ChkPO2.Checked = True Then
                cExecute.sqlParameter_Value("@p32", "B", 1)
            Else
                cExecute.sqlParameter_Value("@p32", "B", 0)
            End If

            If chkPO3.Checked = True Then
                cExecute.sqlParameter_Value("@p33", "B", 1)
            Else
                cExecute.sqlParameter_Value("@p33", "B", 0)
            End If

            If chkPO4.Checked = True Then
                cExecute.sqlParameter_Value("@p34", "B", 1)
            Else
                cExecute.sqlParameter_Value("@p34", "B", 0)
            End If
            If chkPO5.Checked = True Then
                cExecute.sqlParameter_Value("@p35", "B", 1)
            Else
                cExecute.sqlParameter_Value("@p35", "B", 0)
            End If

            ' The insert runs inside the transaction begun above. An exception shows its message,
            ' rolls back and shows the save-failed message.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
            InsertData = True

            ' Logging follows the commit: first a general log entry with the old and new amounts,
            ' then an amount-fix log entry with status "I".
            SaveLogFile(Trim(txtPersonCode.Text), 0, "เพิ่มการปรับรายได้ประจำ  " & Me.cmbDetailName.DropDownList.GetValue("IncomeNameT"), Val(txtAllwOld.Text), Val(txtAllwNew.Text), txtDetail.Text & "")
            SavePRT_AmountFix_Log(Val(txtPersonID.Text), Me.cmbDetailName.DropDownList.GetValue("IncomeAuto"), Val(txtAllwNew.Text), "I")
            msgBoxNew.msgSaveComplete()
            ' A successful save clears the form through ClearCtrl.
            ClearCtrl()
            sqlStr = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
            msgBoxNew.msgSaveUnComplete()

        End Try

    End Function

    ''' <summary>
    ''' Writes one PRT_AmountFix_Log row inside its own transaction on the shared cExecute, which
    ''' must already exist. It has no error handling of its own, so a failure reaches the caller.
    ''' </summary>
    Private Sub SavePRT_AmountFix_Log(ByVal Personid As String, ByVal IncomeAuto As String, ByVal AmountMoney As String, ByVal status As String)
        '********  insert   PRT_AmountFix_Log ***********************
        cExecute.BeginTransaction()

        cmdsqlStr = "Insert Into PRT_AmountFix_Log (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4," & _
                         "Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,DateSave,Status,IncomeType,PersonEdit,ComName) " & _
                    "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()

        cExecute.sqlParameter_Value("@p1", "NM", Personid) 'PersonID
        cExecute.sqlParameter_Value("@p2", "NV", IncomeAuto) 'IncomeAuto
        cExecute.sqlParameter_Value("@p3", "DO", AmountMoney) 'AmountMoney
        ' The period flags are read again from the boxes. Here TmpMax only rises and is never
        ' reset, and a checked box sets its P field to 1 while an unchecked box leaves it as it
        ' was.
        If chkP1.Checked = True Then
            cExecute.sqlParameter_Value("@p4", "B", 1)
            TmpMax = 1
            P1 = 1
        Else
            cExecute.sqlParameter_Value("@p4", "B", 0)
        End If

        If chkP2.Checked = True Then
            cExecute.sqlParameter_Value("@p5", "B", 1)
            TmpMax = 2
            P2 = 1
        Else
            cExecute.sqlParameter_Value("@p5", "B", 0)
        End If

        If chkP3.Checked = True Then
            cExecute.sqlParameter_Value("@p6", "B", 1)
            TmpMax = 3
            P3 = 1
        Else
            cExecute.sqlParameter_Value("@p6", "B", 0)
        End If

        If chkP4.Checked = True Then
            cExecute.sqlParameter_Value("@p7", "B", 1)
            TmpMax = 4
            P4 = 1
        Else
            cExecute.sqlParameter_Value("@p7", "B", 0)
        End If

        If chkP5.Checked = True Then
            cExecute.sqlParameter_Value("@p8", "B", 1)
            TmpMax = 5
            P5 = 1
        Else
            cExecute.sqlParameter_Value("@p8", "B", 0)
        End If

        If IsDBNull(ccbSDNew.BindableValue) Then
            cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@p9", "D", ccbSDNew.Value.Date)
        End If
        If IsDBNull(ccbEDNew.BindableValue) Then
            cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
        Else
            cExecute.sqlParameter_Value("@p10", "D", ccbEDNew.Value.Date)
        End If
        ' PeriodTotal is TmpTotal as InsertData last counted it; this method does no counting of
        ' its own.
        cExecute.sqlParameter_Value("@p11", "I", TmpMax) 'PeriodMax
        cExecute.sqlParameter_Value("@p12", "I", TmpTotal) 'PeriodTotal
        cExecute.sqlParameter_Value("@p13", "D", Now.Date) 'DateSave
        cExecute.sqlParameter_Value("@p14", "C", status) 'Status

        ' An income type of "A" is stored as "A"; any other value, including an empty one, is
        ' stored as "E".
        If Me.cmbDetailName.DropDownList.GetValue("IncomeType") = "A" Then
            cExecute.sqlParameter_Value("@p15", "C", "A") 'IncomeType
        Else
            cExecute.sqlParameter_Value("@p15", "C", "E") 'IncomeType
        End If
        cExecute.sqlParameter_Value("@p16", "NV", UserName) 'PersonEdit
        cExecute.sqlParameter_Value("@p17", "NV", ComName) 'ComName

        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

    End Sub
    ''' <summary>
    ''' Saves the row at the grid's current position after stamping the user and the English unit
    ''' line on it.
    ''' </summary>
    Private Sub UpdateData()
        Dim I As Integer = Me.BindingContext(dsGrid, "ShowGrid").Position
        dsGrid.Tables("ShowGrid").Rows(I)("UserName") = User
        dsGrid.Tables("ShowGrid").Rows(I)("CmbE") = CmbE
        ' EndCurrentEdit pushes values still pending in the bound controls into the row before it
        ' is sent.
        Me.BindingContext(dsGrid, "ShowGrid").EndCurrentEdit()

        ' A False result from BeginTransactionUpdate is treated as success and committed, and True
        ' rolls back. After a success the form moves to the next person and reloads.
        If daGrid.BeginTransactionUpdate(dsGrid, "ShowGrid") = False Then
            daGrid.TransactionCommit()
            msgBoxNew.msgSaveComplete()
            da.DS_MoveNext(Me, ds, "Person")
            FindDetail(txtPersonID.Text)
            FindPersonID(txtPersonID.Text)
            ShowGrid("")
        Else
            daGrid.TransactionRollback()
            msgBoxNew.msgSaveUnComplete()

        End If
    End Sub
#End Region

#End Region

    Private Sub GridEX2_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX2.FormattingRow

        If e.Row.RowType = RowType.GroupHeader Then

            With e.Row
                ' Group captions get the group's record count added in parentheses.
                .GroupCaption = .GroupCaption & " (" & CStr(e.Row.GetRecordCount(e.Row.Table)) & " คน)"
            End With
        ElseIf e.Row.RowType = RowType.Record Then


            ' SexID 1 picks image 2. Any other value, including an empty one that Val turns into
            ' 0, picks image 4.
            If Val(e.Row.Cells("SexID").Value & "") = 1 Then  'Person1 - ชาย
                e.Row.Cells("Icon").ImageIndex = 2
            Else
                e.Row.Cells("Icon").ImageIndex = 4
            End If
        End If
        ' The PersonCode cell of a record row gets the name appended in the current language.
        If e.Row.RowType = RowType.Record AndAlso Lang = "E" Then

            ' Lang "E" uses the English name columns; any other language uses the Thai columns
            ' below.
            e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameE").Text & "  " & e.Row.Cells("LnameE").Text
        ElseIf e.Row.RowType = RowType.Record Then

            e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameT").Text & "  " & e.Row.Cells("LnameT").Text
        End If

    End Sub

    ''' <summary>
    ''' Adds a group on the column named by GroupBy, with no caption prefix. Each call adds one more
    ''' group and keeps the existing ones.
    ''' </summary>
    Private Sub SetGroup()
        Dim GrS As GridEXGroup = New GridEXGroup
        GrS.Column = GridEX2.RootTable.Columns(GroupBy)
        GrS.GroupPrefix = ""
        GridEX2.RootTable.Groups.Add(GrS)

    End Sub

    ''' <summary>
    ''' Builds CmbT and CmbE, the unit names after their labels and then the position, for the
    ''' person with this code. With no such person both become empty.
    ''' </summary>
    Private Sub CmbDetail(ByVal PersonCode As String)
        ' UnitLine fills the form's CmbT and CmbE through its ByRef arguments.
        UnitLine(PersonCode, CmbT, CmbE)
    End Sub

    ''' <summary>
    ''' CmbDetail's unit line for any screen (the accident and allocation screens use it too).
    ''' </summary>
    Friend Shared Sub UnitLine(ByVal PersonCode As String, ByRef CmbT As String, ByRef CmbE As String)
        ' The left joins keep the person row when a unit or position is missing. CompanyID is
        ' written into the IN list as text, while the person code is sent as the @PersonCode
        ' parameter.
        Dim sql As String = "SELECT PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, " & _
              "PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, " & _
              "PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, " & _
              "PNM_Position.PositionNameT, PNM_Position.PositionNameE " & _
              "FROM PNT_Person LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
              "PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
              "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
              "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
              "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
              "PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
              "PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
              "where (CompanyID IN(" & CompanyID & ")) and PNT_Person.PersonCode=@PersonCode"
        ' A Nothing or empty result clears both lines, so a line from an earlier person is not
        ' kept.
        Dim dt As DataTable = Module1.QueryTable(sql, "@PersonCode", PersonCode)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            CmbT = ""
            CmbE = ""
            Exit Sub
        End If
        ' Only the first matching row is used. Each unit name follows its label from LabelT or
        ' LabelE at index 0 to 5, the parts are joined by commas, and the position comes last.
        ' Example: labels L0 to L5 with names N1 to N6 and position P give "L0 N1,L1 N2,...,L5 N6,
        ' ตำแหน่ง P" in Thai.
        With dt.Rows(0)
            CmbT = LabelT(0) & " " & .Item("Cmb1NameT") & "," & LabelT(1) & " " & .Item("Cmb2NameT") _
                    & "," & LabelT(2) & " " & .Item("Cmb3NameT") & "," & LabelT(3) & " " & .Item("Cmb4NameT") _
                    & "," & LabelT(4) & " " & .Item("Cmb5NameT") _
                    & "," & LabelT(5) & " " & .Item("Cmb6NameT") & ", ตำแหน่ง " & .Item("PositionNameT")
            CmbE = LabelE(0) & " " & .Item("Cmb1NameE") & "," & LabelE(1) & " " & .Item("Cmb2NameE") _
                    & "," & LabelE(2) & " " & .Item("Cmb3NameE") & "," & LabelE(3) & " " & .Item("Cmb4NameE") _
                    & "," & LabelE(4) & " " & .Item("Cmb5NameE") _
                    & "," & LabelE(5) & " " & .Item("Cmb6NameE") & ",Position  " & .Item("PositionNameE")
        End With
    End Sub
End Class
