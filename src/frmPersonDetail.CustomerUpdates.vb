' Saves fields from the person detail form into PRT_DataPay and PNT_PersonOther for the person
' whose PersonID sits in the "Load" table of dsLoad. Each Update method reads form controls and
' acts only when its guard control is non-empty or non-zero. It then opens a fresh connExecute,
' begins a transaction, binds values in placeholder order, executes and commits; any exception
' rolls back, shows a message with Err.Description and leaves the method. The methods share the
' form fields cExecute and cmdsqlStr, which each call overwrites, so they must run one after
' another. UpdateCasino first reloads PNT_PersonOther through getpersonother to choose between
' update and insert, and Option Compare Text makes string comparisons such as the ChkCust check
' case-insensitive.
Option Compare Text

Imports Janus.Windows.GridEX
Imports System.Data.OleDb

Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form


#Region "Load dataset"


    Private Sub getpersonother()


        ' PersonID is taken from the "Load" table of dsLoad and joined to the SQL unquoted, so the
        ' database compares it as a number.
        sqlStr = "select * from PNT_PersonOther Where PersonID = " & daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load")

        Try
            ' The Try lets the clear fail silently, for instance when PersonOther is not yet in ds
            ' on the first load; clearing first stops rows from an earlier call from staying in
            ' the table that UpdateCasino counts.
            ds.Tables("PersonOther").Clear()
        Catch ex As Exception

        End Try
        'Load Database
        da.GetDataset(ds, sqlStr, "PersonOther")

    End Sub
#End Region

    ''' <summary>
    ''' Saves the second account number. Only for ChkCust "elvivik" are the second bank and its
    ''' PRM_Percent_Acc row saved as well. An empty account number skips everything, including the
    ''' bank.
    ''' </summary>
    Private Sub Updateelnevio()
        Dim newExecute As New connExecute("")

        If txtAccountNO2.Text <> "" Then

            ' Under Option Compare Text, "ELVIVIK" or "Elvivik" also takes this branch.
            If ChkCust = "elvivik" Then

                Dim vDr() As DataRow
                cExecute = New connExecute("")
                ' The two updates in this branch run in separate transactions: if the first
                ' commits and the second fails, AccountNo2 and BankNameID2 stay saved while
                ' PRM_Percent_Acc is left unchanged.
                cExecute.BeginTransaction()
                Try


                    cmdsqlStr = "Update PRT_DataPay " _
                                        & " Set  AccountNo2 = ? ," _
                                        & "BankNameID2  = ? " _
                                        & " where PersonID=?"
                    cExecute.sqlStr = cmdsqlStr

                    ' OLE DB binds "?" placeholders by position, so the order of the
                    ' sqlParameter_Value calls must match the order of "?" in cmdsqlStr; the "@p"
                    ' names do not choose the slot.
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NV", txtAccountNO2.Text)
                    ' Val keeps the leading number of the combo value and & "" turns it back into
                    ' a string, e.g. "12" gives 12 and then "12".
                    cExecute.sqlParameter_Value("@p2", "NM", Val(cmbBankName2.Value) & "")
                    cExecute.sqlParameter_Value("@p3", "NM", daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))

                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()


                Catch ex As Exception
                    ' Err.Description holds the message of the exception caught here; Exit Sub
                    ' also skips the PRM_Percent_Acc update below.
                    cExecute.Rollback()

                    MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)

                    Exit Sub

                End Try


                ' Builds a filter such as "BankNameID = 12" for a combo value of "12"; vDr(0)
                ' below is the first matching BankName row and supplies its BankNameCode.
                vDr = ds.Tables("BankName").Select("BankNameID = " & "" & Val(cmbBankName2.Value) & "")


                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                Try


                    cmdsqlStr = "Update PRM_Percent_Acc " _
                                        & " Set  BankNameCode = ? ," _
                                        & "BankNameID  = ? " _
                                        & " where Accountno=?"
                    cExecute.sqlStr = cmdsqlStr

                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NV", vDr(0)("BankNameCode"))
                    cExecute.sqlParameter_Value("@p2", "NM", Val(cmbBankName2.Value) & "")
                    ' Rows are matched on the Accountno2 value loaded into the "LoadDetail" table
                    ' of dsLoadDetail, not on the text now typed in txtAccountNO2.
                    cExecute.sqlParameter_Value("@p3", "NV", daLoadDetail.DS_GetColum(Me, dsLoadDetail, "Accountno2", "LoadDetail"))

                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()


                Catch ex As Exception
                    cExecute.Rollback()

                    MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)

                    Exit Sub

                End Try


            Else

                ' For any other ChkCust only the account number is stored; BankNameID2 and
                ' PRM_Percent_Acc are left as they are.
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                Try


                    cmdsqlStr = "Update PRT_DataPay " _
                                        & " Set  AccountNo2 = ? " _
                                        & " where PersonID=?"
                    cExecute.sqlStr = cmdsqlStr

                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NV", txtAccountNO2.Text)
                    cExecute.sqlParameter_Value("@p2", "NM", daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))


                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()


                Catch ex As Exception
                    cExecute.Rollback()

                    MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)

                    Exit Sub

                End Try

            End If

        End If

    End Sub
    Private Sub UpdateDataselraria_N()
        Dim newExecute As New connExecute("")


        ' Empty text skips the save; the value stored is the control's Value, not its Text.
        If mccSalarycode.Text <> "" Then


            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try
                cmdsqlStr = "Update PRT_DataPay  Set  SalaryCodeID = ?  where PersonID=?"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NM", mccSalarycode.Value)
                cExecute.sqlParameter_Value("@p2", "NM", daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))

                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()

                MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)

                Exit Sub

            End Try

        End If
    End Sub

    Private Sub Updategarrivex()
        Dim newExecute As New connExecute("")
        ' Val returns 0 for "", "0" or text that does not start with a number, such as "abc", and
        ' each of these skips the save; "1.5x" saves 1.5.
        If Val(txtrateempB.Text) <> 0 Then

            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try
                cmdsqlStr = "Update PRT_DataPay  Set  Saving = ?  , " _
                          & "chkSaving = ?" _
              & " where PersonID=?"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "DO", Val(txtrateempB.Text))
                ' chkSaving is also written by UpdatetelleFen and Updatezalnorex. When more than
                ' one runs, the last one called decides the stored value.
                cExecute.sqlParameter_Value("@p2", "B", cksaving.Checked)
                cExecute.sqlParameter_Value("@p3", "NM", daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                cExecute.Commit()

            Catch ex As Exception
                cExecute.Rollback()

                MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)

                Exit Sub

            End Try

        End If
    End Sub
    Private Sub UpdatetelleFen()
        Dim newExecute As New connExecute("")
        ' Unlike Updategarrivex, this guard only checks for empty text, so "0" is saved, and the
        ' raw text rather than a Val result is passed to the parameter.
        If txtrateempB.Text <> "" Then

            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try
                cmdsqlStr = "Update PRT_DataPay  Set  Saving = ?  , " _
                          & "chkSaving = ? , " _
                          & " Savingcom = ? " _
              & " where PersonID=?"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "DO", txtrateempB.Text)
                cExecute.sqlParameter_Value("@p2", "B", cksaving.Checked)
                ' Savingcom comes from txtratecomB, which the guard above does not check.
                cExecute.sqlParameter_Value("@p3", "DO", txtratecomB.Text)
                cExecute.sqlParameter_Value("@p4", "NM", daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))


                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                cExecute.Commit()

            Catch ex As Exception
                cExecute.Rollback()

                MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)

                Exit Sub

            End Try

        End If
    End Sub

    Private Sub Updatezalnorex()
        Dim newExecute As New connExecute("")
        ' The guard tests txtShare_ERate, yet only the check state of chksaving_a is written.
        If txtShare_ERate.Text <> "" Then

            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try
                cmdsqlStr = "Update PRT_DataPay  Set   " _
                        & "chkSaving = ?  " _
                      & " where PersonID=?"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "B", chksaving_a.Checked)
                cExecute.sqlParameter_Value("@p2", "NM", daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))


                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                cExecute.Commit()

            Catch ex As Exception
                cExecute.Rollback()

                MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)

                Exit Sub

            End Try

        End If
    End Sub

    Private Sub UpdateCasino()
        Dim newExecute As New connExecute("")

        ' Reloads PNT_PersonOther for the current PersonID so the row count below reflects the
        ' database at this moment rather than an earlier load.
        getpersonother()
        ' An existing row for the person means update and no row means insert, so a second save
        ' after an insert takes the update path.
        If ds.Tables("PersonOther").Rows.Count <> 0 Then

            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try

                ' PersonID is set to the same value used in the where clause, so the key stays the
                ' same and only CurrencyID changes.
                cmdsqlStr = "Update PNT_PersonOther" _
                          & " Set CurrencyID=? , " _
                          & "PersonID=?  " _
                          & " where PersonID=?"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NM", MMCurrancy.Value)
                cExecute.sqlParameter_Value("@p2", "NM", daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))
                cExecute.sqlParameter_Value("@p3", "NM", daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

                cExecute.Commit()


            Catch ex As Exception
                cExecute.Rollback()

                MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)

                Exit Sub

            End Try

        Else

            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                ' The column order PersonID, CurrencyID matches the order in which the two
                ' parameters are added below.
                cmdsqlStr = " insert into PNT_PersonOther (PersonID,CurrencyID) values (?,?) "

                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@P1", "NM", daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load"))
                cExecute.sqlParameter_Value("@P2", "NM", MMCurrancy.Value)

                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                ' A failed insert rolls back and shows a message, like the other saves.
                cExecute.Rollback()

                MsgBox("ไม่สามารถบันทึกได้ " + Err.Description)

                Exit Sub
            End Try
        End If

    End Sub

End Class
