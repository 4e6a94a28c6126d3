' Text comparison mode makes every string test below case-insensitive, so a stored "c" or "s"
' matches "C" or "S". The form loads provident fund settings into radio buttons and combo boxes,
' runs the toolbar's edit, save, cancel and copy actions, and writes the settings back for the
' current company. ShowCheck reads single-letter codes from the "Load" table of dsLoad. Edit sets
' ChkSave to "Edit" and unlocks the controls. Save then runs only while ChkSave is not "Complete",
' and UpdateDataSetPF sets it to "Complete" after a successful commit. Cancel locks the controls
' again and calls UpdateSetPF.
Option Compare Text
Imports System.windows.forms
Imports System.Data.SqlClient
Partial Public Class frmConfigProvidentF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns each stored code into a control state: for ProvidentFType, "S" selects rdiSmall and
    ''' any other value, including an empty one, selects rdiMuch.
    ''' </summary>
    Public Sub ShowCheck()
        Dim settingCode As String
        settingCode = CStr(daLoad.DS_GetColum(Me, dsLoad, "ProvidentFType", "Load"))
        If settingCode = "S" Then
            rdiSmall.Checked = True
        Else
            rdiMuch.Checked = True
        End If

        ' Each of the five date codes checks its own radio button; any other code checks none and
        ' leaves the earlier selection in place.
        settingCode = CStr(daLoad.DS_GetColum(Me, dsLoad, "ProvidentFDate", "Load"))
        If settingCode = "S" Then
            rdiStart.Checked = True
        ElseIf settingCode = "P" Then
            rdiProb.Checked = True
        ElseIf settingCode = "I" Then
            rdiProvident.Checked = True
        ElseIf settingCode = "A" Then
            rdiAge.Checked = True
        ElseIf settingCode = "B" Then
            RadioButton1.Checked = True
        End If

        ' Appending "" turns a missing value into an empty string before the test. Index 0 is the
        ' default, and only "C" moves the combo to index 1, the reverse of the "P"/"C" mapping
        ' used when saving.
        settingCode = daLoad.DS_GetColum(Me, dsLoad, "BType1", "Load") & ""
        cmbType1.SelectedIndex = 0
        If settingCode = "C" Then
            cmbType1.SelectedIndex = 1
        End If
        settingCode = daLoad.DS_GetColum(Me, dsLoad, "BType2", "Load") & ""
        cmbType2.SelectedIndex = 0
        If settingCode = "C" Then
            cmbType2.SelectedIndex = 1
        End If
        settingCode = daLoad.DS_GetColum(Me, dsLoad, "BType3", "Load") & ""
        cmbType3.SelectedIndex = 0
        If settingCode = "C" Then
            cmbType3.SelectedIndex = 1
        End If
        settingCode = daLoad.DS_GetColum(Me, dsLoad, "BTypeC1", "Load") & ""
        cmbTypeC1.SelectedIndex = 0
        If settingCode = "C" Then
            cmbTypeC1.SelectedIndex = 1
        End If
        settingCode = daLoad.DS_GetColum(Me, dsLoad, "BTypeC2", "Load") & ""
        cmbTypeC2.SelectedIndex = 0
        If settingCode = "C" Then
            cmbTypeC2.SelectedIndex = 1
        End If
        settingCode = daLoad.DS_GetColum(Me, dsLoad, "BTypeC3", "Load") & ""
        cmbTypeC3.SelectedIndex = 0
        If settingCode = "C" Then
            cmbTypeC3.SelectedIndex = 1
        End If
    End Sub
    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, so one is added to make the cases 1-based; the seventeenth button
        ' (index 16) arrives as Case 17. Cases 1 and 3 do nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 1
            Case 2
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Save_Cancel)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, CkAdd(8), CkEdit(8), CkDel(8))
                End If
                ' Buttons(16) is the same button that Case 17 handles, so copying is offered in
                ' edit mode except when Ck_TypeProgram_Eco is 3.
                If Ck_TypeProgram_Eco = 3 Then
                    tlbMenubar.Buttons(16).Enabled = False
                Else
                    tlbMenubar.Buttons(16).Enabled = True
                End If
                GroupBox3.Enabled = True
                rdiSmall.Enabled = True
                rdiMuch.Enabled = True


                ' Replacing "Complete" with "Edit" lets the next Save go through.
                ChkSave = "Edit"
                grpSetPF.Enabled = True
                grpSetPF.RootTable.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
                grpSetPF.RootTable.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                ' Only the "nine" customer code unlocks the TC_M controls and Button7.
                If ChkCust = "nine" Then
                    TC_M_Enable(True)
                    Button7.Enabled = True
                End If
            Case 3
            Case 4
                ' After a successful save, Save does nothing until Edit is pressed again.
                If ChkSave = "Complete" Then Exit Sub
                ' For these customer codes, UpdateSetPF runs before the parameterized company
                ' update; every other code uses UpdateData instead.
                If ChkCust = "quarato" Or ChkCust = "evrevel" Or ChkCust = "sf" Then
                    UpdateSetPF()
                    UpdateDataSetPF()
                Else
                    UpdateData()
                End If
            Case 5
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(8), CkEdit(8), CkDel(8))
                End If
                ' Cancel always disables the copy button, whatever the program type.
                tlbMenubar.Buttons(16).Enabled = False
                GroupBox3.Enabled = False
                rdiSmall.Enabled = False
                rdiMuch.Enabled = False
                UpdateSetPF()
                grpSetPF.Enabled = False
                grpSetPF.RootTable.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.False
                grpSetPF.RootTable.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
                If ChkCust = "nine" Then TC_M_Enable(False)
            Case 13    'Exit
                Me.Close()

            Case 17
                ' The copy panel opens only when the typed text equals UserPWS; on a mismatch or
                ' cancel, nothing changes.
                If InputBox("ใส่ Password ", "รหัสผ่าน") = UserPWS Then
                    Me.gbCopy.Visible = True
                    Me.gbCopy.Enabled = True
                    Try
                        ' Errors from clearing are ignored, which covers the first use, when the
                        ' table may not yet exist in ds_conFig.
                        Try : ds_conFig.Tables("COM_Company").Clear() : Catch ex As Exception : End Try
                        ' Lists every company except the current one as possible copy targets.
                        sqlStr = "SELECT ID_Company,Company_Code, Company_NameT, Company_NameE " & _
                        " FROM COM_Company  where id_company <> " & CompanyID & " "

                        da_conFig.GetDataset(ds_conFig, sqlStr, "COM_Company")
                        GridEX4.DataSource = ds_conFig.Tables("COM_Company")
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Enables or disables the nine TC_M controls together; it is called only for the "nine"
    ''' customer code.
    ''' </summary>
    Private Sub TC_M_Enable(ByVal Type As Boolean)
        TC_M1.Enabled = Type
        TC_M2.Enabled = Type
        TC_M3.Enabled = Type
        TC_M4.Enabled = Type
        TC_M5.Enabled = Type
        TC_M6.Enabled = Type
        TC_M7.Enabled = Type
        TC_M8.Enabled = Type
        TC_M9.Enabled = Type
    End Sub


    ''' <summary>
    ''' Writes all 26 settings for the current company in one UPDATE inside a transaction, and
    ''' reports the result through Msg(3) or Msg(4).
    ''' </summary>
    Private Sub UpdateDataSetPF()
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "Update PR_ConfigProvidentFund " & _
                    " Set ProvidentFType=?,ProvidentFDate=?," & _
                    " M1  = ? , M12  = ?  ,BTYpe1 = ? , Cond1 = ?  " & _
                    " , M2  = ? , M22  = ?  ,BTYpe2 = ? , Cond2 = ? " & _
                    " , M3  = ? , M32  = ?  ,BTYpe3 = ? , Cond3 = ?" & _
                    " , MC1  = ? , MC12  = ?  ,BTYpeC1 = ? , CondC1 = ?  " & _
                    " , MC2  = ? , MC22  = ?  ,BTYpeC2 = ? , CondC2 = ? " & _
                    " , MC3  = ? , MC32  = ?  ,BTYpeC3 = ? , CondC3 = ?" & _
                    " Where ID_Company=" & Val(CompanyID)
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        ' One type code for each placeholder, in order: 26 entries for the 26 question marks and
        ' @p1 to @p26. NV marks the six B-type letters and the two code fields, and F marks the
        ' numeric fields.
        Call cExecute.sqlParameter("NV;NV;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F;F;F;NV;F ")
        Try
            If rdiSmall.Checked Then
                cExecute.parameter("@p1", "S")
            ElseIf rdiMuch.Checked Then
                cExecute.parameter("@p1", "M")
            End If
            ' Uses the same letters that ShowCheck reads, so saving and reloading keeps the chosen
            ' radio button.
            If rdiStart.Checked Then
                cExecute.parameter("@p2", "S")
            ElseIf rdiProb.Checked Then
                cExecute.parameter("@p2", "P")
            ElseIf rdiProvident.Checked Then
                cExecute.parameter("@p2", "I")
            ElseIf rdiAge.Checked Then
                cExecute.parameter("@p2", "A")
            ElseIf RadioButton1.Checked Then
                cExecute.parameter("@p2", "B")

            End If

            ' Val reads only the leading number, so "12abc" is saved as 12 and an empty box as 0.
            cExecute.parameter("@p3", Val(Trim(txtM1.Text & "")))
            cExecute.parameter("@p4", Val(Trim(txtM12.Text & "")))
            ' Index 0 is stored as "P" and any other index as "C"; ShowCheck maps "C" back to
            ' index 1.
            If cmbType1.SelectedIndex = 0 Then
                cExecute.parameter("@p5", Trim("P"))
            Else
                cExecute.parameter("@p5", Trim("C"))
            End If
            cExecute.parameter("@p6", Val(Trim(txtcond1.Text & "")))

            cExecute.parameter("@p7", Val(Trim(txtM2.Text & "")))
            cExecute.parameter("@p8", Val(Trim(txtM22.Text & "")))
            If cmbType2.SelectedIndex = 0 Then
                cExecute.parameter("@p9", Trim("P"))
            Else
                cExecute.parameter("@p9", Trim("C"))
            End If
            cExecute.parameter("@p10", Val(Trim(txtcond2.Text & "")))

            cExecute.parameter("@p11", Val(Trim(txtM3.Text & "")))
            cExecute.parameter("@p12", Val(Trim(txtM32.Text & "")))
            If cmbType3.SelectedIndex = 0 Then
                cExecute.parameter("@p13", Trim("P"))
            Else
                cExecute.parameter("@p13", Trim("C"))
            End If
            cExecute.parameter("@p14", Val(Trim(txtCond3.Text & "")))

            '-----------------------------------------------------
            cExecute.parameter("@p15", Val(Trim(txtMc1.Text & "")))
            cExecute.parameter("@p16", Val(Trim(txtMC12.Text & "")))
            ' The second block repeats the first for the C-prefixed columns, bound in the same
            ' order.
            If cmbTypeC1.SelectedIndex = 0 Then
                cExecute.parameter("@p17", Trim("P"))
            Else
                cExecute.parameter("@p17", Trim("C"))
            End If
            cExecute.parameter("@p18", Val(Trim(txtCondC1.Text & "")))

            cExecute.parameter("@p19", Val(Trim(txtMC2.Text & "")))
            cExecute.parameter("@p20", Val(Trim(txtMC22.Text & "")))
            If cmbTypeC2.SelectedIndex = 0 Then
                cExecute.parameter("@p21", Trim("P"))
            Else
                cExecute.parameter("@p21", Trim("C"))
            End If
            cExecute.parameter("@p22", Val(Trim(txtCondC2.Text & "")))

            cExecute.parameter("@p23", Val(Trim(txtMC3.Text & "")))
            cExecute.parameter("@p24", Val(Trim(txtMC32.Text & "")))
            If cmbTypeC3.SelectedIndex = 0 Then
                cExecute.parameter("@p25", Trim("P"))
            Else
                cExecute.parameter("@p25", Trim("C"))
            End If
            cExecute.parameter("@p26", Val(Trim(txtCondC3.Text & "")))

            ' The commit comes only after ExecuteNonQuery returns, so a failure during execution
            ' never reaches Commit.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
            ' Marks the save as done, so pressing Save again does nothing until Edit is pressed.
            ChkSave = "Complete"

            MessageBox.Show(Msg(3), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.None)
        Catch ex As Exception
            ' Any exception while binding or executing rolls back and shows the failure message.
            ' ChkSave is left unchanged, so the user can correct the values and save again.
            cExecute.Rollback()
            MessageBox.Show(Msg(4), Msg(2), MessageBoxButtons.OK, MessageBoxIcon.None)
        End Try
    End Sub


End Class
