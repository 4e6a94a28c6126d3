' Writes the payroll amounts shown in the before-process grid into PRT_Payment, and routes the
' form's toolbar actions. SaveData pairs every Export row with every PR_ConfigIncome row and looks
' up the stored payment by person, period, month, year and income. It then inserts the payment,
' updates it, or leaves it when the amount is unchanged, with each write in its own transaction.
' The toolbar handler calls SaveData, the Bonus delete, Person navigation and search. It also
' switches the toolbar state through ToolsBarADEEco or ToolsBarADE depending on
' Ck_TypeProgram_Eco. Under Option Compare Text, string comparisons in this file, such as Lang =
' "E", ignore case.
Option Compare Text

Partial Public Class frmBeforeProcessEVSAVIO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adapter whose Update, run by the delete button, pushes the pending Bonus table changes to
    ''' the database.
    ''' </summary>
    Dim daBonus As Mydata
    ''' <summary>
    ''' Set to "Insert" or "Update" by the first two toolbar buttons.
    ''' </summary>
    Dim chkCommand As String
    Dim Transaction As connExecute

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents xgp1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents xgp2 As mdobler.XPCommonControls.XPGradientPanel

    ''' <summary>
    ''' A failed write does not stop the loop: it is rolled back and its message kept in saveError,
    ''' and only the last such message is shown at the end.
    ''' </summary>
    Public Sub SaveData()
        Dim chkMonth As String
        ' SelectedIndex is zero-based, so the first month gives "1", which the queries pad to "01"
        ' for PayMonth.
        chkMonth = cmbMonth.SelectedIndex + 1
        XtraProgressBar1.BarValue = 0
        Dim NoCount(2) As Long
        Dim saveError As String = ""
        NoCount(0) = 0
        NoCount(1) = 0
        NoCount(2) = 0
        ' This grid row count is the progress total, while the loop below counts the Export rows
        ' it has walked. For example, 3 of 12 done gives Int(0.25 * 100) = 25.
        NoCount(0) = gexBeforeProcess.RowCount
        xgp1.Visible = True
        xgp2.Visible = True
        Me.Refresh()

        ' Runs before the loop, so the Export rows are read only after the grid has been told to
        ' update its data.
        gexBeforeProcess.UpdateData()
        For Each drRowGrid As DataRow In ds.Tables("Export").Rows()

            For Each drIncome As DataRow In ds.Tables("PR_ConfigIncome").Rows()

                ' A DBNull cell means this income has no amount for the row, so no lookup or write
                ' is made for it.
                If Not IsDBNull(drRowGrid.Item(drIncome("incomenameT"))) Then

                    ' The lookup, insert and update below read PersonIDNew, PositionN,
                    ' PositionCode and the cmb and cmbCode arrays right after this call, so it
                    ' must run first for each row.
                    CmbDetail_(drRowGrid("รหัสพนักงาน"))

                    Try

                        ' On the first pass the table may not exist yet; ds.Tables then returns
                        ' Nothing, and the resulting exception is ignored.
                        ds.Tables("ckPRT_Payment").Clear()
                    Catch ex As Exception

                    End Try

                    ' Uses the same five keys as the UPDATE's WHERE clause, so the row compared
                    ' below is the one the update would change.
                    sqlStr = "select * from PRT_Payment  where PersonID = " & PersonIDNew & " and PayPeriod = '" & cmbPeriod.Text.Replace("'", "''") & "' and PayMonth = '" & chkMonth.PadLeft(2, "0") & "' and PayYear = '" & cmbYear.Text.Replace("'", "''") & "' and IncomeAuto = '" & (drIncome("incomeauto") & "").Replace("'", "''") & "'"
                    da.GetDataset(ds, sqlStr, "ckPRT_Payment")

                    If ds.Tables("ckPRT_Payment").Rows.Count = 0 Then

                        Try

                            cExecute = New connExecute("")

                            cExecute.BeginTransaction()

                            ' The ? placeholders are positional, so the twenty parameter calls
                            ' below must stay in the same order as the column list.
                            cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount,Cmb1NameT,Cmb2NameT,Cmb3NameT,Cmb4NameT,Cmb5NameT,Cmb6NameT,PositionNameT,Cmb1Code,Cmb2Code,Cmb3Code,Cmb4Code,Cmb5Code,Cmb6Code,PositionCode)values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                            cExecute.sqlStr = cmdsqlStr

                            cExecute.cmdConnection()

                            cExecute.sqlParameter_Value("@p1", "NM", PersonIDNew)
                            cExecute.sqlParameter_Value("@p2", "NV", cmbPeriod.Text)
                            cExecute.sqlParameter_Value("@p3", "NV", chkMonth.PadLeft(2, "0"))
                            cExecute.sqlParameter_Value("@p4", "NV", cmbYear.Text)
                            cExecute.sqlParameter_Value("@p5", "NV", drIncome("incomeauto"))
                            cExecute.sqlParameter_Value("@p6", "DO", drRowGrid.Item(drIncome("incomenameT")))
                            cExecute.sqlParameter_Value("@p7", "NV", cmb(1))
                            cExecute.sqlParameter_Value("@p8", "NV", cmb(2))
                            cExecute.sqlParameter_Value("@p9", "NV", cmb(3))
                            cExecute.sqlParameter_Value("@p10", "NV", cmb(4))
                            cExecute.sqlParameter_Value("@p11", "NV", cmb(5))
                            cExecute.sqlParameter_Value("@p12", "NV", cmb(6))
                            cExecute.sqlParameter_Value("@p13", "NV", PositionN)
                            cExecute.sqlParameter_Value("@p14", "NV", cmbCode(1))
                            cExecute.sqlParameter_Value("@p15", "NV", cmbCode(2))
                            cExecute.sqlParameter_Value("@p16", "NV", cmbCode(3))
                            cExecute.sqlParameter_Value("@p17", "NV", cmbCode(4))
                            cExecute.sqlParameter_Value("@p18", "NV", cmbCode(5))
                            cExecute.sqlParameter_Value("@p19", "NV", cmbCode(6))
                            cExecute.sqlParameter_Value("@p20", "NV", PositionCode)

                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            cExecute.Commit()

                        Catch ex As Exception
                            ' The message is kept and this payment's transaction is rolled back;
                            ' the loop goes on with the next income.
                            saveError = ex.Message
                            cExecute.Rollback()
                        End Try
                    Else
                        ' Compares the stored Original amount with the grid cell through Val.
                        ' Appending "" turns DBNull into "", which Val reads as 0. A grid
                        ' "1500.00" against a stored 1500 counts as equal, so no update runs.
                        If Val(ds.Tables("ckPRT_Payment").Rows(0)("Amount", Global.System.Data.DataRowVersion.Original) & "") = Val(drRowGrid.Item(drIncome("incomenameT")) & "") Then

                        Else

                            Try
                                cExecute = New connExecute("")

                                cExecute.BeginTransaction()

                                cmdsqlStr = "Update PRT_Payment set Amount=? where PersonID = ? and PayPeriod = ? and PayMonth = ? and PayYear = ? and IncomeAuto = ?"

                                cExecute.sqlStr = cmdsqlStr

                                cExecute.cmdConnection()

                                ' Amount is bound first because its ? comes before the WHERE keys.
                                cExecute.sqlParameter_Value("@p1", "DO", drRowGrid.Item(drIncome("incomenameT")))
                                cExecute.sqlParameter_Value("@p2", "NM", PersonIDNew)
                                cExecute.sqlParameter_Value("@p3", "NV", cmbPeriod.Text)
                                cExecute.sqlParameter_Value("@p4", "NV", chkMonth.PadLeft(2, "0"))
                                cExecute.sqlParameter_Value("@p5", "NV", cmbYear.Text)
                                cExecute.sqlParameter_Value("@p6", "NV", drIncome("incomeauto"))

                                cExecute.Transaction()
                                cExecute.ExecuteNonQuery("")
                                cExecute.Commit()
                            Catch ex As Exception
                                saveError = ex.Message
                                cExecute.Rollback()
                            End Try

                        End If

                    End If

                End If
                ' Keeps the form and the progress bar repainting during a long save.
                Application.DoEvents()
            Next
            Application.DoEvents()
            NoCount(1) += 1

            ' Once BarValue reaches BarMax, the bar is no longer moved or relabelled.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int((NoCount(1) / NoCount(0)) * 100)
                XtraProgressBar1.TextBegin = "กำลังบันทึกข้อมูล...  "
                XtraProgressBar1.BarPerformStep(False)
            End If

        Next

        xgp1.Visible = False
        xgp2.Visible = False

        ' An empty saveError means every write either succeeded or was skipped as unchanged.
        If saveError = "" Then
            MessageBox.Show("บันทึกสำเร็จ", "ข้อความ")
        Else
            MessageBox.Show(saveError, "ข้อความ")
        End If

    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, so adding 1 makes the case numbers match button positions from 1.
        ' Positions 11 and 12 have no case and do nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 1
                chkCommand = "Insert"
                ' A Ck_TypeProgram_Eco of 2 or 3 uses the Eco toolbar setup without permission
                ' flags. Otherwise the CkAdd, CkEdit and CkDel flags at the given index decide
                ' what is enabled.
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Add)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Add, CkAdd(190), CkEdit(190), CkDel(190))
                End If


                ' Empties the grid and Bonus tables for a fresh entry; an exception from a missing
                ' table is ignored.
                Try
                    ds.Tables("ShowGrid").Clear()
                    ds.Tables("Bonus").Clear()
                Catch ex As Exception

                End Try
            Case 2
                chkCommand = "Update"
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Save_Cancel)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, CkAdd(16), CkEdit(16), CkDel(16))
                End If

            Case 3
                If App.msgBoxNew.msgChkDelete() Then
                    Try
                        ' If pushing the Bonus changes fails, the cannot-delete message is shown
                        ' and the handler leaves without reloading persons.
                        daBonus.Update(ds, "Bonus")
                        App.msgBoxNew.msgDeleteComplete()
                        GetPerson()
                        ' After the reload, an empty Person table puts the toolbar in its NODATA
                        ' state; otherwise the form moves to the next record.
                        If ds.Tables("Person").Rows.Count = 0 Then
                            If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                                ToolsBarADEEco(tlbMenubar, mDBType.NODATA)
                            Else
                                ToolsBarADE(tlbMenubar, mDBType.NODATA, CkAdd(190), CkEdit(190), CkDel(190))
                            End If
                        Else
                            da.DS_MoveNext(Me, ds, "Person")
                        End If


                    Catch ex As Exception


                        App.msgBoxNew.msgDoNotDelete()
                        Exit Sub

                    End Try
                End If

            Case 4
                ' DoEvents inside SaveData lets clicks through, so the toolbar is disabled to
                ' block a second save. Finally re-enables it even when SaveData throws outside its
                ' inner Try blocks.
                tlbMenubar.Enabled = False
                Try
                    SaveData()
                Finally
                    tlbMenubar.Enabled = True
                End Try
            Case 5
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(16), CkEdit(16), CkDel(16))
                End If
            Case 6
                da.DS_MoveFirst(Me, ds, "Person")
            Case 7
                da.DS_MovePervious(Me, ds, "Person")
            Case 8
                da.DS_MoveNext(Me, ds, "Person")
            Case 9
                da.DS_MoveLast(Me, ds, "Person")
            Case 10

                ' SearchForm is set before the dialog opens. After the dialog closes, navigation
                ' starts at the first record and then searches by the global PersonID.
                SearchForm = "Person"
                Dim FindFrm As New frmSearchPerson2
                FindFrm.ShowDialog()
                FindFrm.Dispose()

                da.DS_MoveFirst(Me, ds, "Person")
                da.FindNavigation(Me, Val(PersonID), "PersonID", "Person", ds, False)

            Case 13
                Me.Close()
        End Select

    End Sub

    Private Sub InsertData()

    End Sub

    Private Sub UpdateData()

    End Sub

    Private Sub SetLabel()
        ' Menu items 2 to 7 take labels 0 to 5, and items 0 and 1 are left unchanged. Any Lang
        ' other than "E" or "e" uses LabelT.
        If Lang = "E" Then
            ContextMenu1.MenuItems(2).Text = LabelE(0)
            ContextMenu1.MenuItems(3).Text = LabelE(1)
            ContextMenu1.MenuItems(4).Text = LabelE(2)
            ContextMenu1.MenuItems(5).Text = LabelE(3)
            ContextMenu1.MenuItems(6).Text = LabelE(4)
            ContextMenu1.MenuItems(7).Text = LabelE(5)
        Else
            ContextMenu1.MenuItems(2).Text = LabelT(0)
            ContextMenu1.MenuItems(3).Text = LabelT(1)
            ContextMenu1.MenuItems(4).Text = LabelT(2)
            ContextMenu1.MenuItems(5).Text = LabelT(3)
            ContextMenu1.MenuItems(6).Text = LabelT(4)
            ContextMenu1.MenuItems(7).Text = LabelT(5)
        End If
    End Sub

    ''' <summary>
    ''' Returns a view over the Export table filtered to rows whose code column equals Y, which is
    ''' quoted so it is compared as text. The view stays live, so later changes to Export show
    ''' through it.
    ''' </summary>
    Public Function CkPersonCode(ByVal Y As String) As DataView
        CkPersonCode = New DataView(ds.Tables("Export"))
        CkPersonCode.RowFilter = " รหัสพนักงาน = '" & Y & "'  "

    End Function

End Class
