' Option Compare Text makes every string comparison in this file case-insensitive, so chkCommand
' "Insert" and ChkIns "insert" compare equal. Clicks on the guarantee form's toolbar are routed
' here, and the clicked button's position picks add, edit, delete, save, cancel, record
' navigation, search or close. Add and Edit set chkCommand, which Save and Cancel later read to
' choose their path. Delete removes the guarantee header through daLG's transaction along with its
' detail rows. Navigation and search move through the "Person" table in ds and then reload the
' person lookups and the grid.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data
Partial Public Class frmGuarantee
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "insert" by Add and after each inserted save, and emptied by Edit.
    ''' </summary>
    Dim ChkIns As String

    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, so adding one makes the first button case 1; a button not in the
        ' collection gives 0, and positions 11 and 12 match no case, so nothing runs.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 1 'Add
                chkCommand = "Insert"
                ChkIns = "insert"
                ' The three ModulClass checks all receive 190, and their results go to ToolsBarADE
                ' alongside the Add mode.
                ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.Add, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
                GroupBox1.Enabled = True
                ClearCtrl()
                ' Any failure while clearing LG, such as a missing table, is swallowed so that Add
                ' always goes on.
                Try
                    ds.Tables("LG").Clear()
                Catch ex As Exception

                End Try

                ' GridEX2 stays disabled during an add until Cancel enables it again.
                GridEX2.Enabled = False
                GridEX3.RootTable.Columns("PayAmountDetail").Selectable = True

            Case 2 'edit
                GridEX3.RootTable.Columns("PayAmountDetail").Selectable = True
                chkCommand = "Update"
                ChkIns = ""
                Button4.Enabled = True
                Button5.Enabled = True
                Button7.Enabled = True
                chkPayback.Enabled = False
                clcPBDate.Enabled = False
                ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.Edit, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
                GroupBox1.Enabled = True
                txtPersonCode.Enabled = True
                ' Button1 stays off while editing; Cancel turns it back on only when LG still has
                ' rows.
                Button1.Enabled = False

            Case 3 'del
                If App.msgBoxNew.msgChkDelete() = True Then
                    ' The LG row is matched on the GuaranteeID of GridEX1's current row, and
                    ' ndr(0) needs at least one match.
                    ndr = dsLG.Tables("LG").Select("GuaranteeID =" & GridEX1.GetValue("GuaranteeID") & " ")
                    ndr(0).Delete()
                    ' The header delete is held in daLG's transaction while the detail rows are
                    ' removed by their own command, and is committed only once both went through.
                    ' A failure of either rolls the header back and leaves the details, with the
                    ' cannot-delete message.
                    Try
                        ' BeginTransactionUpdate and TransactionCommit signal failure by returning
                        ' True, which is why True raises an exception and leads to the rollback.
                        If daLG.BeginTransactionUpdate(dsLG, "LG") Then Throw New DataException()
                        ModulClass.sqlStr = "delete from WFP_GuaranteeEmpDetail Where  GuaranteeID = " & GridEX1.GetValue("GuaranteeID") & " "
                        ModulClass.cmdExecute(ModulClass.sqlStr)
                        If ModulClass.CkCmdError Then Throw New DataException(ModulClass.ErrDes)
                        If daLG.TransactionCommit() Then Throw New DataException()
                        ' AcceptChanges runs only after the commit and makes the deletion final,
                        ' so a later RejectChanges cannot bring the row back.
                        dsLG.Tables("LG").AcceptChanges()

                        App.msgBoxNew.msgDeleteComplete()
                        GetPerson()
                        ' After the person data is reloaded, an empty Person table switches the
                        ' toolbar to NODATA; otherwise the code steps to the next person and
                        ' reloads that person's details.
                        If ds.Tables("Person").Rows.Count = 0 Then
                            ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NODATA, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
                        Else
                            da.DS_MoveNext(Me, ds, "Person")
                            FindDetail(Me.txtPersonID.Text)
                            ShowGrid()
                            FindPersonID(Me.txtPersonID.Text)
                        End If

                    Catch ex As Exception
                        daLG.TransactionRollback()
                        dsLG.Tables("LG").RejectChanges()
                        App.msgBoxNew.msgDoNotDelete()
                    End Try
                End If

            Case 4 'save
                ' Each empty field shows msgChkData, and saving stops only when the prompt returns
                ' False.
                If txtPersonCode.Text = "" Then
                    If App.msgBoxNew.msgChkData("รหัสพนักงาน") = False Then
                        Exit Sub
                    End If

                End If
                ' A DBNull value means no date has been chosen in clcDDate.
                If IsDBNull(clcDDate.Value) Then
                    If App.msgBoxNew.msgChkData("วันที่") = False Then
                        Exit Sub
                    End If

                End If

                Select Case chkCommand
                    Case "Insert"
                        ' After คำนวณ the row is already in; the repeat insert then fails on its
                        ' key (PersonID, DeductDate) without a message, as in Button3_Click.
                        InsertData()
                        ' Clearing the controls and setting ChkIns again keeps the form in add
                        ' mode for the next entry.
                        ClearCtrl()

                        ChkIns = "insert"
                    Case "Update"

                        UpdateData()
                End Select
            Case 5 'cancel
                chkPayback.Enabled = False
                clcPBDate.Enabled = False
                GridEX3.RootTable.Columns("PayAmountDetail").Selectable = False
                Button4.Enabled = False
                Button5.Enabled = False
                Button7.Enabled = False
                ' Cancel reloads the guarantees, and LG's row count then decides between the
                ' NODATA and NORMAL toolbars.
                GetGuarantee()
                If dsLG.Tables("LG").Rows.Count = 0 Then
                    ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NODATA, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
                Else
                    ' The step forward and back on Person happens before GetPerson and
                    ' BindingPerson reload and rebind the person data.
                    da.DS_MoveNext(Me, ds, "Person")
                    da.DS_MovePervious(Me, ds, "Person")
                    GetPerson()
                    BindingPerson()
                    FindDetail(Me.txtPersonID.Text)
                    ShowGrid()
                    FindPersonID(Me.txtPersonID.Text)
                    ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NORMAL, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
                    Me.txtPersonCode.Enabled = True
                    Me.Button1.Enabled = True
                End If
                ' Cancel does not reset chkCommand, so it still holds the mode set by the last Add
                ' or Edit.
                If chkCommand = "Insert" Then
                    BindingCtrl()
                End If
                GroupBox1.Enabled = False
                GridEX2.Enabled = True
            Case 6 'First
                ' Each navigation case moves the Person cursor first, so txtPersonID already holds
                ' the new person before the lookups run.
                da.DS_MoveFirst(Me, ds, "Person")
                FindPersonID(Me.txtPersonID.Text)
                FindDetail(Me.txtPersonID.Text)
                ShowGrid()

            Case 7 'Previous
                da.DS_MovePervious(Me, ds, "Person")
                FindPersonID(Me.txtPersonID.Text)
                FindDetail(Me.txtPersonID.Text)
                ShowGrid()
            Case 8 'Next
                da.DS_MoveNext(Me, ds, "Person")
                FindPersonID(Me.txtPersonID.Text)
                FindDetail(Me.txtPersonID.Text)
                ShowGrid()
            Case 9 'Last
                da.DS_MoveLast(Me, ds, "Person")
                FindPersonID(Me.txtPersonID.Text)
                FindDetail(Me.txtPersonID.Text)
                ShowGrid()
            Case 10 'find

                ModulClass.SearchForm = "Person"
                ' The dialog hands its result back through ModulClass.PersonCode, which is read
                ' only after ShowDialog returns.
                Dim FindForm As New frmSearchPerson2
                FindForm.ShowDialog()
                Me.txtPersonCode.Text = ModulClass.PersonCode
                FindPersonName(ModulClass.PersonCode)
                FindPersonCode(ModulClass.PersonCode)
                ' In insert mode the grid is not refreshed after a search.
                If chkCommand = "Insert" Then
                Else
                    ShowGrid()
                End If
                CmbDetail(txtPersonCode.Text)
                lblName.Text = TmpName
                ' A ModulClass.Lang of "E" shows CmbE, and any other value shows CmbT.
                If ModulClass.Lang = "E" Then
                    lblPersonData.Text = CmbE
                Else
                    lblPersonData.Text = CmbT
                End If
            Case 13 'Close


                Me.Close()


        End Select
    End Sub


End Class
