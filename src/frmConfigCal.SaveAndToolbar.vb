' Saves the current company's payroll calculation settings, switches the toolbar between viewing
' and editing, and lets a user who passes a password check copy or delete those settings for other
' companies. UpdateData writes PR_ConfigPayroll through a positional parameterized update, then
' writes PR_ConfigCompany rates through a built SQL string. The field ChkSave links the toolbar
' cases: Edit sets it to "Edit", a successful save may set it to "Complete", and Save runs only
' while it is not "Complete". Toolbar position 17 fills ds_conFig and GridEX4 with other
' companies, and Button3 and Button5 read the checked rows from both, so that position must be
' clicked first.
Option Compare Text
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmConfigCal
    Inherits System.Windows.Forms.Form
    ' 1-based positions of the tlbMenubar buttons. Undo, Redo, About and Help have no button of
    ' their own here; their cases do nothing.
    Private Enum mTblbutt
        ''' <summary>
        ''' The toolbar handler compares these values with IndexOf + 1, so they must follow the real
        ''' button order. Positions 3 and 10 to 12 have no named case.
        ''' </summary>
        ButtAdd = 1
        ButtEdit = 2
        ButtSave = 4
        ButtCancel = 5
        ButtUndo = 6
        ButtRedo = 7
        ButtAbout = 8
        ButtHelp = 9
        ButtClose = 13
    End Enum

    ' Menu entry whose rights the toolbar follows: company settings (8), as in frmConfigTax.
    Private Enum mMenu
        ''' <summary>
        ''' Passed to CkAdd, CkEdit and CkDel, whose results ToolsBarADE receives when the toolbar
        ''' changes state.
        ''' </summary>
        mCal = 8
    End Enum

    ''' <summary>
    ''' Holds the COM_Company list loaded for the copy panel. Button3 and Button5 look up checked
    ''' company IDs in this DataSet rather than querying again.
    ''' </summary>
    Private da_conFig As New Mydata(adoConn)
    Private ds_conFig As New DataSet

    ''' <summary>
    ''' The copy/remove panel, opened by toolbar position 17 and hidden by Button4. GridEX4 lists
    ''' the target companies, and both copy and remove read its first column as the selection flag.
    ''' </summary>
    Friend WithEvents gbCopy As System.Windows.Forms.GroupBox
    Friend WithEvents GridEX4 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox

#Region "UpdateData"
    ''' <summary>
    ''' Takes every value from the form controls. On any exception it rolls back, shows the raw
    ''' error, and then shows the failure message.
    ''' </summary>
    Private Sub UpdateData()
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "Update PR_ConfigPayroll " & _
            " Set  SSFCal=?," & _
            "SSFEmpPay =?, " & _
            "SSFComPay =?, " & _
            " SSF_SalaryMax =?," & _
            "SSF_SalaryMin =?, " & _
            "SSF_SocialMax =?, " & _
            "SSF_SocialMin = ?," & _
            "TaxCal=? , " & _
            "PFCal = ? ," & _
            "SalaryCal=? ," & _
            "CWork = ?," & _
            "CWorkPeriod = ?  " & _
            " , ProAmountFix = ? , " & _
            "RateSalary = ? , " & _
            "ChkRealWD = ? ," & _
            "Chk30 = ?  , " & _
            "MonthAmountFix = ? , " & _
            "CSalaryPeriod = ? , " & _
            "SSFYKK = ?  , " & _
            "BaseOTDay = ?  , " & _
            "BaseOTHour = ? , " & _
            "ChkOTSpacial = ?, " & _
            "ChkIncomeReg = ? , " & _
            "ChkOTFixProrate = ? , " & _
            "ChkOTR = ? , " & _
            "ChkPeramountfix = ? , " & _
            "SSF_SocialMax_C =?, " & _
            "SSF_SocialMin_C = ?, " & _
            "ChkTaxResign = ? , " & _
            "ChkChayoloan = ? , " & _
            "ChkTaxRD_New = ? , " & _
            "ChkPRAB_L = ?  " & _
            "Where  ID_Company=" & Val(CompanyID)

            cExecute.sqlStr = cmdsqlStr

            cExecute.cmdConnection()

            ' One type code for each ? placeholder, 32 in all. The ? markers are positional, so
            ' the codes and the @p1 to @p32 calls below must stay in the same order as the SET
            ' list.
            cExecute.sqlParameter("NV;DO;DO;F;F;F;F;NV;NV;NV;NV;NV;NV;F;NV;B;NV;NV;DO;F;F;NV;NV;NV;NV;NV;F;F;NV;NV;NV;NV")

            '1
            If rbSSF_CalPeriod.Checked Then
                ' Each radio or check pair is stored as one letter, and the unchecked state writes
                ' the other letter.
                cExecute.parameter("@p1", "P")
            Else
                cExecute.parameter("@p1", "M")
            End If

            '2
            cExecute.parameter("@p2", Val(Trim(txtEPay.Text & "")))
            '3
            cExecute.parameter("@p3", Val(Trim(txtCPay.Text & "")))
            '4
            cExecute.parameter("@p4", Val(Trim(txtSalaryMax.Text & "")))
            '5
            cExecute.parameter("@p5", Val(Trim(txtSalaryMin.Text & "")))
            '6
            cExecute.parameter("@p6", Val(Trim(txtSSFMax.Text & "")))
            '7
            cExecute.parameter("@p7", Val(Trim(txtSSFMin.Text & "")))
            '8
            If rbTax_CalPeriod.Checked Then
                cExecute.parameter("@p8", "P")
            Else
                cExecute.parameter("@p8", "M")
            End If
            '9

            If rbPF_CalPeriod.Checked Then
                cExecute.parameter("@p9", "P")
            Else
                cExecute.parameter("@p9", "M")
            End If
            '10

            If rdiPayroll.Checked Then
                cExecute.parameter("@p10", "P")
            Else
                cExecute.parameter("@p10", "T")
            End If
            '11
            If chkWork.Checked Then
                cExecute.parameter("@p11", "W")
            Else
                cExecute.parameter("@p11", "N")
            End If
            '12
            If chkWorkPeriod.Checked Then
                cExecute.parameter("@p12", "P")
            Else
                cExecute.parameter("@p12", "T")
            End If
            '13
            If chkProAmountFix.Checked Then
                cExecute.parameter("@p13", "Y")
            Else
                cExecute.parameter("@p13", "N")
            End If
            '14
            cExecute.parameter("@p14", Val(Trim(txtRateSalary.Text & "")))
            '15
            If chkRealWD.Checked Then
                cExecute.parameter("@p15", "Y")
            Else
                cExecute.parameter("@p15", "N")
            End If
            '16
            If chk30.Checked Then
                ' The only Boolean value, matching the B code at position 16 in the type list.
                cExecute.parameter("@p16", True)
            Else
                cExecute.parameter("@p16", False)
            End If
            '17
            If chkMonthAmountFix.Checked Then
                cExecute.parameter("@p17", "Y")
            Else
                cExecute.parameter("@p17", "N")
            End If
            '18
            If rdiDeduc.Checked Then
                cExecute.parameter("@p18", "D")
            Else
                cExecute.parameter("@p18", "W")
            End If
            '19
            cExecute.parameter("@p19", Val(Trim(txtykk.Text & "")))
            '20
            cExecute.parameter("@p20", Val(Trim(txtbaseotday.Text & "")))
            '21
            cExecute.parameter("@p21", Val(Trim(txtbaseothour.Text & "")))
            '22
            If ChkOTSpacial.Checked Then
                cExecute.parameter("@p22", "Y")
            Else
                cExecute.parameter("@p22", "N")
            End If
            '23
            If ChkIncomeRegular.Checked Then
                cExecute.parameter("@p23", "Y")
            Else
                cExecute.parameter("@p23", "N")
            End If
            '24
            If ChkPROT.Checked Then
                ' ChkPROT feeds the ChkOTFixProrate column.
                cExecute.parameter("@p24", "Y")
            Else
                cExecute.parameter("@p24", "N")
            End If
            '25
            If chkOTR.Checked Then
                cExecute.parameter("@p25", "Y")
            Else
                cExecute.parameter("@p25", "N")
            End If
            '26
            If ChkPeramountfix.Checked Then
                cExecute.parameter("@p26", "Y")
            Else
                cExecute.parameter("@p26", "N")
            End If
            '27
            cExecute.parameter("@p27", Val(Trim(txtSSFMax_C.Text & "")))
            '28
            cExecute.parameter("@p28", Val(Trim(txtSSFMin_C.Text & "")))
            '29
            If ChkTaxResign.Checked Then
                cExecute.parameter("@p29", "Y")
            Else
                cExecute.parameter("@p29", "N")
            End If
            '30
            If ChkChayoloan.Checked Then
                cExecute.parameter("@p30", "Y")
            Else
                cExecute.parameter("@p30", "N")
            End If
            '31
            If ChkTaxRD_New.Checked Then
                cExecute.parameter("@p31", "Y")
            Else
                cExecute.parameter("@p31", "N")
            End If
            '32
            If ChkPRAB_L.Checked Then
                cExecute.parameter("@p32", "Y")
            Else
                cExecute.parameter("@p32", "N")
            End If

            ' The first update is committed here, before the second statement is built. A later
            ' failure therefore leaves PR_ConfigPayroll saved, and the Rollback in the Catch then
            ' runs on the second connExecute object.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

            ' Built by concatenation. Val always yields a number, so blank rate boxes are written
            ' as 0.
            sqlStr = " Update PR_ConfigCompany set AbsentD= " & Val(Trim(txtRateAbsentD.Text)) & _
               "  ,LeaveD=" & Val(Trim(txtRateLeaveD.Text)) & _
               "  ,AbsentM=" & Val(Trim(txtRateAbsentM.Text)) & _
               "  ,LeaveM=" & Val(Trim(txtRateLeaveM.Text)) & _
               "  ,OT1= " & Val(Trim(txtOT1.Text)) & _
               " ,OT2= " & Val(Trim(txtOT2.Text)) & _
               " ,OT3= " & Val(Trim(txtOT3.Text)) & _
               " ,OT4=" & Val(Trim(txtOT4.Text)) & _
               " ,OT5=" & Val(Trim(txtOT5.Text)) & _
               "   Where PR_ConfigCompany.ID_Company=" & Val(CompanyID)
            cExecute = New connExecute("")
            cmdsqlStr = sqlStr
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.close()
            ' When Ck_TypeProgram_Eco is 3, ChkSave stays "Edit" and Save can run again. Otherwise
            ' "Complete" turns later Save clicks into no-ops until Edit resets it.
            If Ck_TypeProgram_Eco = 3 Then
            Else
                ChkSave = "Complete"
            End If
            LogCheck()
            MessageBox.Show(Msg(3), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.None)
        Catch ex As Exception
            cExecute.Rollback()
            MsgBox(ex.Message)
            MessageBox.Show(Msg(4), Msg(2), MessageBoxButtons.OK, MessageBoxIcon.None)
        End Try
    End Sub
#End Region

    Private Sub tlbMenubar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, so adding 1 gives the position used by mTblbutt. For example, the
        ' fourth button has index 3 and gives 4, which is ButtSave.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case mTblbutt.ButtAdd


            Case mTblbutt.ButtEdit
                ' Program types 2 and 3 switch the toolbar without the menu rights. Other types
                ' pass the add, edit and delete rights for menu 8.
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(Me.tlbMenubar, mDBType.Save_Cancel)
                Else
                    Call ToolsBarADE(Me.tlbMenubar, mDBType.Save_Cancel, _
                                     CkAdd(mMenu.mCal), CkEdit(mMenu.mCal), CkDel(mMenu.mCal))
                End If
                If Ck_TypeProgram_Eco = 3 Then
                    ' Buttons(16) is zero-based, so it is the 17th button, the one that opens the
                    ' copy panel in Case 17. Edit makes it available unless the program type is 3.
                    tlbMenubar.Buttons(16).Enabled = False
                Else
                    tlbMenubar.Buttons(16).Enabled = True
                End If

                gbConfigPayroll.Enabled = True
                ' Marks the form as editing, which lets the Save case call UpdateData.
                ChkSave = "Edit"
                GroupBox19.Enabled = True

            Case mTblbutt.ButtSave
                ' Empty on purpose, so a repeated Save after a successful one does nothing.
                If ChkSave = "Complete" Then
                Else
                    Call UpdateData()
                End If

            Case mTblbutt.ButtCancel
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(Me.tlbMenubar, mDBType.EditOnly_NoData)
                Else
                    Call ToolsBarADE(Me.tlbMenubar, mDBType.EditOnly_NoData, _
                                     CkAdd(mMenu.mCal), CkEdit(mMenu.mCal), CkDel(mMenu.mCal))
                End If

                gbConfigPayroll.Enabled = False
                ' Cancel locks the settings groups and the copy button again, so reopening the
                ' copy panel needs another Edit.
                tlbMenubar.Buttons.Item(16).Enabled = False
                GroupBox19.Enabled = False

            Case mTblbutt.ButtUndo

            Case mTblbutt.ButtRedo

            Case mTblbutt.ButtClose
                Close()
            Case mTblbutt.ButtAbout
            Case mTblbutt.ButtHelp
            Case 15
            Case 17

                ' Option Compare Text makes this comparison case-insensitive, so typing "abc"
                ' matches a stored "ABC".
                If InputBox("ใส่ Password ", "รหัสผ่าน") = UserPWS Then
                    gbCopy.Visible = True
                    gbCopy.Enabled = True
                    Try
                        Try
                            ' Removes the rows from an earlier opening. On the first opening the
                            ' table does not exist yet, and the empty Catch absorbs that error.
                            ds_conFig.Tables("COM_Company").Clear()
                        Catch tbErr As Exception

                        End Try
                        ' The current company is excluded, so it never appears as a target for
                        ' copy or remove. If loading fails, the error message is shown.
                        sqlStr = "SELECT ID_Company,Company_Code, Company_NameT, Company_NameE  FROM COM_Company " & _
                                    " where id_company <> " & CompanyID & " "
                        da_conFig.GetDataset(ds_conFig, sqlStr, "COM_Company")
                        GridEX4.DataSource = ds_conFig.Tables("COM_Company")
                    Catch tbErr As Exception
                        MsgBox(tbErr.Message)
                    End Try
                End If
        End Select
    End Sub

    Private Sub frmConfigCal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub

    ''' <summary>
    ''' Deletes PR_ConfigPayroll rows for every checked company and leaves PR_ConfigCompany
    ''' untouched. The loop moves the grid cursor once per pass, so RowCount passes visit each row
    ''' once. The done message appears whatever the outcome.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i As Integer
        Dim rowQuery() As DataRow
        GridEX4.MoveFirst()
        For i = 0 To GridEX4.RowCount - 1
            If GridEX4.GetValue(0) = True Then
                ' Finds the checked company in the list loaded by toolbar position 17. rowQuery(0)
                ' expects the ID to be present there.
                rowQuery = ds_conFig.Tables("Com_Company").Select("ID_Company=" & GridEX4.GetValue("ID_Company") & "")
                sqlStr = "delete from PR_ConfigPayroll where id_company = " & rowQuery(0).Item("ID_Company") & " "
                cmdExecute(sqlStr)
            End If
            GridEX4.MoveNext()
        Next
        MsgBox("ลบเรียบร้อย")
    End Sub

    ''' <summary>
    ''' Copies the current company's PR_ConfigPayroll rows and its nine PR_ConfigCompany rates to
    ''' each checked company. For each target it deletes the existing payroll rows, loads copies of
    ''' the source rows, saves them, and then overwrites the target's rates.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer
        Dim rowOrigin As DataRow
        Dim rowNew As DataRow

        Dim dataconFig As New Mydata(adoConn)
        Dim ds_ConFigO As New DataSet

        Dim rowQuery() As DataRow

        Dim dataUpdate As New Mydata(adoConn)
        Dim ds_Updaetcom As New DataSet

        Dim dataC As New Mydata(adoConn)
        Dim ds_C As New DataSet

        Dim rowView As New DataView
        Dim rowViewC As New DataView
        sqlStr = " SELECT     *  FROM PR_ConfigPayroll where id_company = " & CompanyID & " "
        Try
            ds_ConFigO.Tables("Origin").Clear()
        Catch tbErr As Exception

        End Try

        dataconFig.GetDataset(ds_ConFigO, sqlStr, "Origin")
        sqlStr = " SELECT     *  FROM PR_ConfigCompany  where id_company = " & CompanyID & " "
        Try
            ds_C.Tables("Com").Clear()
        Catch tbErr As Exception

        End Try
        dataC.GetDataset(ds_C, sqlStr, "Com")
        Dim AbsentD As Double
        Dim LeaveD As Double
        Dim AbsentM As Double
        Dim LeaveM As Double
        Dim OT1 As Double
        Dim OT2 As Double
        Dim OT3 As Double
        Dim OT4 As Double
        Dim OT5 As Double

        ' If the source company has no PR_ConfigCompany row, all nine rates stay 0, and 0 is
        ' written to every target.
        If ds_C.Tables("Com").Rows.Count > 0 Then

            OT1 = ds_C.Tables("Com").Rows(0).Item("OT1")
            OT2 = ds_C.Tables("Com").Rows(0).Item("OT2")
            OT3 = ds_C.Tables("Com").Rows(0).Item("OT3")
            OT4 = ds_C.Tables("Com").Rows(0).Item("OT4")
            OT5 = ds_C.Tables("Com").Rows(0).Item("OT5")


            AbsentM = ds_C.Tables("Com").Rows(0).Item("AbsentM")
            AbsentD = ds_C.Tables("Com").Rows(0).Item("AbsentD")
            LeaveM = ds_C.Tables("Com").Rows(0).Item("LeaveM")
            LeaveD = ds_C.Tables("Com").Rows(0).Item("LeaveD")
        End If

        GridEX4.MoveFirst()
        For i = 0 To GridEX4.RowCount - 1
            If GridEX4.GetValue(0) = True Then
                rowQuery = ds_conFig.Tables("Com_Company").Select("ID_Company=" & GridEX4.GetValue("ID_Company") & "")
                Try
                    ' ds_Updaetcom is reused for each target, so this drops the rows loaded for
                    ' the previous target.
                    ds_Updaetcom.Tables("New").Clear()
                Catch tbErr As Exception

                End Try
                sqlStr = "delete from PR_ConfigPayroll where id_company = " & rowQuery(0).Item("ID_Company") & " "
                cmdExecute(sqlStr)
                ' After the delete above, this returns no rows. It gives the "New" table the
                ' column layout that LoadDataRow needs and gives dataUpdate the query it saves
                ' through.
                sqlStr = " SELECT   *    FROM PR_ConfigPayroll where id_company = " & rowQuery(0).Item("ID_Company") & " "
                dataUpdate.GetDataset(ds_Updaetcom, sqlStr, "New")
                rowView = New DataView(ds_Updaetcom.Tables("New"))

                For Each rowOrigin In ds_ConFigO.Tables("Origin").Rows
                    ' Passing False leaves the loaded row pending, so the update below writes it.
                    ' The row still carries the source company's ID_Company, so the loaded row's
                    ' ID_Company is replaced with the target's before saving.
                    rowNew = ds_Updaetcom.Tables("New").LoadDataRow(rowOrigin.ItemArray, False)
                    rowNew.Item("ID_Company") = rowQuery(0).Item("ID_Company")

                    dataUpdate.UpdateNoTry(ds_Updaetcom, "New")
                Next

                ' Doubles are joined into the SQL as text, so each target receives the source
                ' rates exactly as read above.
                sqlStr = " Update PR_ConfigCompany set OT1 = " & OT1 & "  , OT2 = " & OT2 & " ,  OT3 = " & OT3 & "  , OT4 = " & OT4 & " ,OT5 = " & OT5 & _
                                        "  , AbsentM  = " & AbsentM & _
                                        "     , AbsentD  = " & AbsentD & _
                                        " , LeaveD  = " & LeaveD & _
                                                    " , LeaveM  = " & LeaveM & _
                                        "  where id_company =  " & rowQuery(0).Item("ID_Company") & " "
                cmdExecute(sqlStr)
            End If
            GridEX4.MoveNext()
        Next

        ' CkCmdError is checked once, after all targets. The failure message names the last
        ' checked company held in rowQuery.
        If CkCmdError Then
            MsgBox("เพิ่มข้อมูลไม่ได้ " & rowQuery(0).Item("Company_NameT"))
        Else
            MsgBox("เพิ่มข้อมูล เรียบร้อย")
        End If
    End Sub

    ''' <summary>
    ''' Only hides the panel. It stays enabled, and the grid keeps its data until the next opening
    ''' reloads it.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        gbCopy.Visible = False
    End Sub

End Class
