' Copies staged bank-transfer rows into the PRT_TmpSendBank table inside one transaction. For each
' person it joins three sources: their own row, their summed amount matched by PersonCode, and
' their bank details matched by PersonID. It also adds the company-wide bank and file settings
' held in the first TmpBankName row. It loads bank percentage settings for the company. It also
' gates a format-check form behind a password dialog, reached through a button that a panel
' double-click reveals.
Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both sets must already hold TRTmpRecodBank and TRTmpBankAmt before SaveLogBank runs, because
    ''' it reads them without loading them.
    ''' </summary>
    Dim dsRBank, dsRAmt As New DataSet
    Dim daPercent As New Mydata(adoConn)
    Dim dsPercent As New DataSet

    ''' <summary>
    ''' These are form-level fields that each loop pass overwrites, so they hold only the last
    ''' person's rows once the save ends.
    ''' </summary>
    Dim drLog As DataRow, ndrLog() As DataRow, ndrLogA() As DataRow, ndrLogB() As DataRow

    Friend WithEvents Button11 As System.Windows.Forms.Button

    Public Sub SaveLogBank()
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            ' The filter text looks like "PersonID = 42" for numeric IDs, while PersonCode is
            ' quoted and escaped as text. With no log match the row is simply inserted. With two
            ' or more matches nothing is deleted either.
            For Each drLog In dsRBank.Tables("TRTmpRecodBank").Rows
                ndrLog = dsLb.Tables("PRT_TmpSendBank").Select("PersonID = " & drLog("PersonID"))
                ndrLogA = dsRAmt.Tables("TRTmpBankAmt").Select("PersonCode = '" & SqlText(drLog("PersonCode")) & "'")
                ndrLogB = dsLb.Tables("TmpBank").Select("PersonID = " & drLog("PersonID"))

                ' Exactly one existing log row for this person deletes that person's entry for the
                ' period and company before the new row is inserted.
                If ndrLog.Length = 1 Then
                    cmdsqlStr = "Delete PRT_TmpSendBank  where  PayYear = '" & SqlText(TY) & "' and  PayMonth ='" & SqlText(TM) & "' and  PayPeriod ='" & SqlText(TP) & "' and CompanyID=" & CompanyID & " and PersonID = " & drLog("PersonID")

                    ' The same four calls on cExecute run the delete and the insert, so both go
                    ' through the transaction opened above.
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")

                End If
                    'Insert
                    cmdsqlStr = "Insert Into PRT_TmpSendBank (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,InitialT,InitialE," & _
                                "FnameT,LnameT,FnameE,LnameE,PayTypeID,BankNameID,BankNameCode,BankName,BankNameT,BankNameE," & _
                                "BranchBankID,BranchBankcode,BranchBankNameT,BranchBankNameE,Amount,AccountNO,AccountCom,BankNameCode_S,BankName_S,BankNameT_S,BankNameE_S,FType,FFileName,FTypeName,FDrive,ComCode_txt,BranchCode_txt,Paydate,Senddate,Savedate,CompanyID)" & _
                                "  values(" & drLog("PersonID") & ",'" & SqlText(TP) & "' ,'" & SqlText(TM) & "' ,'" & SqlText(TY) & "' ,'" & _
                                SqlText(drLog("PersonCode")) & "' ,'" & SqlText(drLog("InitialT")) & "' ,'" & SqlText(drLog("InitialE")) & "' ,'" & _
                                SqlText(drLog("FnameT")) & "' ,'" & SqlText(drLog("LnameT")) & "' ,'" & SqlText(drLog("NameEmpEI")) & "' ,'" & _
                                SqlText(drLog("NameEmpEI")) & "' ,'" & _
                                SqlText(ndrLogB(0)("PayTypeID")) & "' ," & _
                                ndrLogB(0)("BankNameID") & " ,'" & _
                                SqlText(ndrLogB(0)("BankNameCode")) & "' ,'" & _
                                SqlText(ndrLogB(0)("BankName")) & "' ,'" & _
                                SqlText(ndrLogB(0)("BankNameT")) & "' ,'" & _
                                SqlText(ndrLogB(0)("BankNameE")) & "' ," & _
                                Val(ndrLogB(0)("BranchBankID") & "") & " ,'" & _
                                SqlText(ndrLogB(0)("BranchBankcode")) & "' ,'" & _
                                SqlText(ndrLogB(0)("BranchBankNameT")) & "' ,'" & _
                                SqlText(ndrLogB(0)("BranchBankNameE")) & "' ," & _
                                ndrLogA(0)("SumInc") & " ," & "'" & _
                                SqlText(drLog("AccountNO")) & "' ,'" & _
                                SqlText(drLog("AccountCom")) & "' ,'" & _
                                SqlText(dsLbN.Tables("TmpBankName").Rows(0)("BankNameCode")) & "' ,'" & _
                                SqlText(dsLbN.Tables("TmpBankName").Rows(0)("BankName")) & "' ,'" & _
                                SqlText(dsLbN.Tables("TmpBankName").Rows(0)("BankNameT")) & "' ,'" & _
                                SqlText(dsLbN.Tables("TmpBankName").Rows(0)("BankNameE")) & "' ,'" & _
                                SqlText(dsLbN.Tables("TmpBankName").Rows(0)("FType")) & "' ,'" & _
                                SqlText(dsLbN.Tables("TmpBankName").Rows(0)("FFileName")) & "' ,'" & _
                                SqlText(dsLbN.Tables("TmpBankName").Rows(0)("FTypeName")) & "' ,'" & _
                                SqlText(dsLbN.Tables("TmpBankName").Rows(0)("FDrive")) & "' ,'" & _
                                SqlText(txtComCode.Text) & "' ,'" & _
                                SqlText(txtBranchCode.Text) & "' ,'" & ConvertDate(cldSent.Value) & "' ,'" & ConvertDate(Cal.Value) & "' ,'"
                    ' Savedate keeps only today's date with the time dropped, while Paydate and
                    ' Senddate come from the two date pickers.
                    Dim mDate As Date
                    mDate = Now
                    cmdsqlStr = cmdsqlStr & ConvertDate(mDate.Date) & "' ," & CompanyID & " )"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
            Next
            ' The commit waits until every person succeeds, so the deletes and inserts land
            ' together or not at all.
            cExecute.Commit()
            MessageBox.Show(Msg(3), Msg(11), MessageBoxButtons.OK)
        Catch ex As Exception
            ' The error text is shown before the rollback, and nothing is rethrown.
            MsgBox(Err.Description)
            cExecute.Rollback()
        End Try
    End Sub

    ''' <summary>
    ''' DBNull and Nothing become empty text, and each quote is doubled, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
    Private Sub getPRM_Percent_Acc()
        Try
            ' On the first call the table does not exist yet, so the lookup returns Nothing and
            ' the exception is swallowed.
            dsPercent.Tables("Percent_Acc").Clear()
        Catch ex As Exception

        End Try
        ' The left join keeps percentage rows that have no matching bank, leaving BankNameT and
        ' BankNameE null.
        sqlStr = " select PRM_BankName.BankNameT, PRM_BankName.BankNameE, PRM_Percent_Acc.*  FROM            PRM_Percent_Acc LEFT OUTER JOIN   PRM_BankName ON PRM_Percent_Acc.BankNameID = PRM_BankName.BankNameID  where  CompanyID = " & CompanyID
        daPercent.GetDataset(dsPercent, sqlStr, "Percent_Acc")
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        ' ChkForm is set before the dialog so the password form can tell which caller it serves.
        ' ChkPass is read only after that dialog closes.
        ChkForm = "addbank"

        Dim f As New frmInputPWS

        f.ShowDialog()

        If ChkPass = False Then

        Else
            Dim c As New frmCheckFormat
            c.ShowDialog()
        End If

    End Sub

    Private Sub XpGradientPanel2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles XpGradientPanel2.DoubleClick
        ' Button11 is shown only through this double-click.
        Button11.Visible = True
    End Sub
End Class
