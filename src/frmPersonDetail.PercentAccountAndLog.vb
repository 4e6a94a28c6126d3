' Saves the bank chosen for a loaded account and records field edits to a change log.
' savePercent_acc looks up the selected bank's code in the BankName table and writes the code and
' ID to PRM_Percent_Acc in one transaction, rolling back on any error. CheckLog passes each
' changed column to SaveLog, which inserts a PRT_LogFile row for the person at the current Load
' position. Text comparison makes CheckLog ignore changes of letter case only.
Option Compare Text

Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

#Region " Save PercentAccount"

    Private Sub savePercent_acc()
        Dim drBank As DataRow()
        ' If no bank matches, drBank is empty and drBank(0) throws inside the Try, so nothing is
        ' saved.
        drBank = ds.Tables("BankName").Select("BankNameID = " & Val(cmbBankName.Value) & "")

        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            cmdsqlStr = "Update PRM_Percent_Acc " & _
                                 " Set  BankNameCode = ? " & _
                                     ",BankNameID  = ? " & _
                                 " where Accountno= ?"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            ' The ? placeholders are filled by position, so these calls must stay in the order
            ' code, ID, account number.
            cExecute.sqlParameter_Value("@p1", "NV", drBank(0).Item("BankNameCode"))
            cExecute.sqlParameter_Value("@p2", "NM", Val(cmbBankName.Value) & "")
            cExecute.sqlParameter_Value("@p3", "NV", daLoadDetail.DS_GetColum(Me, dsLoadDetail, "Accountno", "LoadDetail"))

            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            MsgBox("ไม่สามารถบันทึกได้ " & Err.Description)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Writes one log row (SaveLog) for each named column of dr whose value, as text, differs from the
    ''' loaded one (an empty box on a NULL is no change), under the edit type that follows the column's
    ''' name; a row with no loaded version logs nothing.
    ''' </summary>
    Private Sub CheckLog(ByVal dr As DataRow, ByVal ParamArray ColumnAndEditType() As String)
        Dim i As Integer
        Dim OldValue As String
        If dr Is Nothing OrElse Not dr.HasVersion(DataRowVersion.Original) Then Exit Sub
        ' Arguments come in column and edit-type pairs, so four arguments visit i = 0 and 2; an
        ' unpaired trailing name is skipped.
        For i = 0 To ColumnAndEditType.Length - 2 Step 2
            OldValue = dr(ColumnAndEditType(i), DataRowVersion.Original) & ""
            If OldValue <> dr(ColumnAndEditType(i)) & "" Then SaveLog(Me.BindingContext(dsLoad, "Load").Position, ColumnAndEditType(i + 1), OldValue, dr(ColumnAndEditType(i)) & "")
        Next
    End Sub

    Private Sub SaveLog(ByVal TmpPos As Integer, ByVal TmpEditType As String, ByVal TmpOldValue As String, ByVal TmpNewValue As String)
        sqlStr = " Insert into PRT_LogFile (PersonCode, EditType, OldValue, NewValue, UserName, LUP , ComName , CompanyName, Companyid ) " & _
                 "values ('" & SqlText(dsLoad.Tables("Load").Rows(TmpPos).Item("PersonCode")) & "' , '" & SqlText(TmpEditType) & "'   , '" & SqlText(TmpOldValue) & "'  ,  '" & SqlText(TmpNewValue) & "' , '" & SqlText(UserName) & "'  , '" & ConvertDateTime(Now) & "' ,'" & SqlText(ComName) & "' , '" & SqlText(CompanyNameT) & "', '" & SqlText(CompanyID) & "'  )  "
        cmdExecute(sqlStr)
        ' A failed insert shows a message, but SaveLog still returns normally.
        If ErrDes <> "" Then MsgBox(ErrDes, MsgBoxStyle.OkOnly, "")
    End Sub

    Private Function SqlText(ByVal value As Object) As String
        ' Doubling quotes keeps a value like O'Neil inside its quoted literal as O''Neil.
        Return CStr("" & value).Replace("'", "''")
    End Function

End Class
