' Handles the toolbar of a form that keeps guarantee records for employees. The 1-based position
' of the clicked button picks the action: add, edit, delete, save, cancel, the four moves through
' the Person rows, a person search, or close. Add and Edit set chkCommand, and Save reads it to
' choose between InsertData and UpdateData, so one of them must come before Save. Option Compare
' Text makes every string comparison here ignore case.
Option Compare Text

Imports System.Data.SqlClient


Partial Public Class frmGuaranteeOut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "insert" by Add and after each insert save, and emptied by Edit.
    ''' </summary>
    Dim ChkIns As String

    ''' <summary>
    ''' Button4 and Button5 are enabled only by Edit and disabled again by Cancel.
    ''' </summary>
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    ''' <summary>
    ''' Button1 is disabled by Edit and enabled again by Cancel when guarantee rows remain.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Private Sub tlbMenubar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' Example: the third button has index 2, which becomes Case 3 (Delete). Positions 11 and
        ' 12 have no case, so clicking them does nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 1 ' Add
                chkCommand = "Insert"
                ChkIns = "insert"
                Call ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.Add, CkAdd(190), CkEdit(190), CkDel(190))
                GroupBox1.Enabled = True
                Call ClearCtrl()
                Try
                    ' If ds has no "LG" table, Tables returns Nothing; the exception is swallowed
                    ' so Add still goes on.
                    ds.Tables("LG").Clear()
                Catch ex As Exception

                End Try
                ' GridEX2 stays locked while a new record is entered and is enabled again only by
                ' Cancel.
                GridEX2.Enabled = False
                GridEX3.RootTable.Columns("PayAmountDetail").Selectable = True
            Case 2 ' Edit
                GridEX3.RootTable.Columns("PayAmountDetail").Selectable = True
                chkCommand = "Update"
                ChkIns = ""
                Button4.Enabled = True
                Button5.Enabled = True
                ' Neither Edit nor Cancel enables chkPayback or clcPBDate.
                chkPayback.Enabled = False
                clcPBDate.Enabled = False
                Call ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.Edit, CkAdd(190), CkEdit(190), CkDel(190))
                GroupBox1.Enabled = True
                txtPersonCode.Enabled = True
                Button1.Enabled = False
            Case 3 'Delete
                ' If the user declines the confirmation, nothing is changed.
                If msgBoxNew.msgChkDelete Then
                    ndr = dsLG.Tables("LG").Select("GuaranteeID =" & GridEX1.GetValue("GuaranteeID") & " ")
                    ' Delete only marks the row. It is removed from the database by daLG's
                    ' transaction below.
                    ndr(0).Delete()
                    Try
                        ' The guarantee row's delete is held in daLG's transaction while the detail
                        ' rows are deleted straight through SQL, and is committed only once both went
                        ' through. Any failure here rolls the guarantee row back, leaves the details
                        ' and shows the cannot-delete message instead of the completion message.
                        If daLG.BeginTransactionUpdate(dsLG, "LG") Then Throw New DataException()
                        sqlStr = "delete from WFP_GuaranteeEmpDetail Where  GuaranteeID = " & GridEX1.GetValue("GuaranteeID") & " "
                        cmdExecute(sqlStr)
                        If CkCmdError Then Throw New DataException(ErrDes)
                        If daLG.TransactionCommit() Then Throw New DataException()
                        ' Accepting the changes after the commit drops the deleted row from the
                        ' table, so a later update does not send it again.
                        dsLG.Tables("LG").AcceptChanges()
                        msgBoxNew.msgDeleteComplete()
                        ' Once Person is reloaded, an empty table puts the toolbar into NODATA.
                        ' Otherwise the form moves to the next person and refreshes the detail,
                        ' grid and ID lookup.
                        GetPerson()
                        If ds.Tables("Person").Rows.Count = 0 Then
                            Call ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NODATA, CkAdd(190), CkEdit(190), CkDel(190))
                        Else
                            da.DS_MoveNext(Me, ds, "Person")
                            FindDetail(txtPersonID.Text)
                            ShowGrid()
                            FindPersonID(txtPersonID.Text)
                        End If

                    Catch ex As Exception
                        daLG.TransactionRollback()
                        dsLG.Tables("LG").RejectChanges()
                        msgBoxNew.msgDoNotDelete()
                    End Try
                End If

            Case 4 'Save
                ' Chk Data
                If txtPersonCode.Text = "" Then
                    ' If msgChkData returns True, saving goes on with the code left empty; the
                    ' date check below works the same way.
                    If msgBoxNew.msgChkData("รหัสพนักงาน") = False Then Exit Sub
                End If
                If IsDBNull(clcDDate.Value) Then
                    If msgBoxNew.msgChkData("วันที่") = False Then Exit Sub
                End If
                ' If neither Add nor Edit has set chkCommand, Save does nothing.
                Select Case chkCommand
                    Case "Insert"
                        ' After คำนวณ the row is already in; the repeat insert then fails on its
                        ' key (PersonID, DeductDate) without a message, as in Button3_Click.
                        Call InsertData()
                        ' After an insert the controls are cleared and the form stays in insert
                        ' mode, ready for the next entry.
                        Call ClearCtrl()
                        ChkIns = "insert"
                    Case "Update"
                        Call UpdateData()
                End Select
            Case 5 'Cancel
                chkPayback.Enabled = False
                clcPBDate.Enabled = False
                GridEX3.RootTable.Columns("PayAmountDetail").Selectable = False
                Button4.Enabled = False
                Button5.Enabled = False
                Call GetGuarantee()
                ' Cancel reloads the guarantees first. An empty LG table leaves the toolbar in
                ' NODATA without rebinding the person.
                If dsLG.Tables("LG").Rows.Count = 0 Then
                    Call ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NODATA, CkAdd(190), CkEdit(190), CkDel(190))
                Else
                    da.DS_MoveNext(Me, ds, "Person")
                    da.DS_MovePervious(Me, ds, "Person")
                    GetPerson()
                    BindingPerson()
                    FindDetail(txtPersonID.Text)
                    ShowGrid()
                    FindPersonID(txtPersonID.Text)
                    Call ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NoEdit, CkAdd(190), CkEdit(190), CkDel(190))
                    txtPersonCode.Enabled = True
                    Button1.Enabled = True
                End If
                ' Only a cancelled Add rebinds the controls that ClearCtrl emptied.
                If chkCommand = "Insert" Then
                    Call BindingCtrl()
                End If
                GroupBox1.Enabled = False
                GridEX2.Enabled = True
            Case 6 'First
                ' Cases 6 to 9 differ only in the move. Each then runs FindPersonID, FindDetail
                ' and ShowGrid from txtPersonID.Text, in that order.
                da.DS_MoveFirst(Me, ds, "Person")
                Call FindPersonID(txtPersonID.Text)
                Call FindDetail(txtPersonID.Text)
                Call ShowGrid()
            Case 7 'Previous
                da.DS_MovePervious(Me, ds, "Person")
                Call FindPersonID(txtPersonID.Text)
                Call FindDetail(txtPersonID.Text)
                Call ShowGrid()
            Case 8 'Next
                da.DS_MoveNext(Me, ds, "Person")
                Call FindPersonID(txtPersonID.Text)
                Call FindDetail(txtPersonID.Text)
                Call ShowGrid()
            Case 9 'Last
                da.DS_MoveLast(Me, ds, "Person")
                Call FindPersonID(txtPersonID.Text)
                Call FindDetail(txtPersonID.Text)
                Call ShowGrid()
            Case 10 'SearchPerson
                ' SearchForm is set before the modal dialog opens. Once the dialog closes,
                ' PersonCode is read back and used to fill the form.
                SearchForm = "Resign"
                Dim frmsearchPerson As New frmSearchPerson2
                frmsearchPerson.ShowDialog()
                txtPersonCode.Text = PersonCode
                Call FindPersonName(PersonCode)
                Call FindPersonCode(PersonCode)
                ' In insert mode the grid is not refreshed for the chosen person.
                If chkCommand = "Insert" Then

                Else
                    ShowGrid()
                End If
                CmbDetail(txtPersonCode.Text)
                lblName.Text = TmpName
                ' Because of Option Compare Text, "e" also picks CmbE; any other value picks CmbT.
                If Lang = "E" Then
                    lblPersonData.Text = CmbE
                Else
                    lblPersonData.Text = CmbT
                End If
            Case 13 ' Close 
                Me.Close()
        End Select
    End Sub

End Class
