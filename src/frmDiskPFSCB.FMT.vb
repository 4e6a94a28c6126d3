' Prints the provident fund report and records which employees' contributions were sent for one
' pay period. getTempPF_Log caches the stored log rows for the period in TY, TM and TP and for
' CompanyID. SaveLogPF checks that cache to decide between updating and inserting a log row. So
' getTempPF_Log must run for the period before SaveLogPF is used.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmDiskPFSCB
    Inherits System.Windows.Forms.Form

    Public WithEvents cry1 As AxCrystal.AxCrystalReport

#Region "    Save ComputerName_FileName"
    ''' <summary>
    ''' Passes the bank name and company code into report formulas 1 and 40. Each single quote is
    ''' doubled so the value cannot end the quoted formula text early. ShowDialog blocks until the
    ''' report window closes.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frm As New FrmReportPayroll
        ChkForm = "ธนาคารไทยพาณิชย์"

        frm.cry1.Formulas(1) = "TXT_ReportName = '" & Replace(mccBankName.Text, "'", "''") & "'"
        frm.cry1.Formulas(40) = "PFCode = '" & Replace(txtComCode.Text, "'", "''") & "'"
        frm.TmpPFNameRpt = CStr(mccBankName.Value)
        frm.rpt_Name = Module1.Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        frm.ShowDialog()
    End Sub
#End Region

#Region "    Function HR_tmpSendPF"

    Sub getTempPF_Log()
        Try
            ' On the first load the table does not exist yet, so Tables returns Nothing and Clear
            ' throws; the empty catch lets loading go ahead.
            ds.Tables("TempPF_Log").Clear()
        Catch ex As Exception

        End Try
        ' Uses the same period and company filter as SaveLogPF's update, so the cache matches the
        ' rows that an update would change.
        sqlStr = " select * From PRT_TmpSendPF  where  PayYearPF = '" & Replace(TY, "'", "''") & "' and  PayMonthPF ='" & Replace(TM, "'", "''") & _
               "' and  PayPeriodPF ='" & Replace(TP, "'", "''") & "' and CompanyID=" & CompanyID
        da.GetDataset(ds, sqlStr, "TempPF_Log")
    End Sub

    Sub SaveLogPF(ByVal PersonID_PF As Integer, ByVal EmpCode As String, ByVal EmpPFstr As Double, ByVal ComPFstr As Double, ByVal PF_Send As String)


        ' Each call has its own transaction, so every person's row commits or rolls back
        ' separately.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            Dim TempPF_Log() As DataRow
            ' The lookup reads the cached table, not the database. A row inserted after the last
            ' getTempPF_Log is not seen, so a second call for that person inserts again.
            TempPF_Log = ds.Tables("TempPF_Log").Select("PersonIDPF = " & PersonID_PF)
            ' Any cached row means update, of every row for this person and period. Zero rows fall
            ' through to an insert.
            If TempPF_Log.Length >= 1 Then
                cmdsqlStr = "Update PRT_TmpSendPF set PersonCodePF = '" & Replace(EmpCode, "'", "''") & "' ,PF_Send = '" & Replace(PF_Send, "'", "''") & "' ,EmpPF_S = " & _
                 EmpPFstr & ",ComPF_S = " & ComPFstr & " ,Savedate = '" & Module1.ConvertDate(Now.Date) & "', usersave = '" & Replace(UserName, "'", "''") & "', comname = '" & Replace(ComName, "'", "''") & "' where  PersonIDPF = " & PersonID_PF & " and PayYearPF = '" & Replace(TY, "'", "''") & "' and  PayMonthPF ='" & Replace(TM, "'", "''") & _
                    "' and  PayPeriodPF ='" & Replace(TP, "'", "''") & "' and CompanyID=" & CompanyID

                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Else

                cmdsqlStr = "Insert Into PRT_TmpSendPF (PersonIDPF,PayPeriodPF,PayMonthPF,PayYearPF,PersonCodePF,EmpPF_S,ComPF_S,PF_Send," & _
                       "Savedate,CompanyID,usersave,comname)  values(" & PersonID_PF & ",'" & Replace(TP, "'", "''") & "' ,'" & Replace(TM, "'", "''") & "' ,'" & Replace(TY, "'", "''") & "' ,'" & Replace(EmpCode, "'", "''") & "' ,"

                cmdsqlStr &= EmpPFstr & " ,"
                cmdsqlStr &= ComPFstr & " ,'"

                cmdsqlStr &= Replace(PF_Send, "'", "''") & "','"
                ' The save date is today's date with no time part, written in the text form that
                ' Module1.ConvertDate produces.
                cmdsqlStr &= Module1.ConvertDate(Now.Date) & "' ,"
                cmdsqlStr &= CompanyID & ",'" & Replace(UserName, "'", "''") & "','" & Replace(ComName, "'", "''") & "')"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

            End If
            cExecute.Commit()
        Catch ex As Exception
            ' Any failure undoes this row only, and the error is passed on to the caller.
            cExecute.Rollback()
            Throw
        End Try

    End Sub

#End Region
End Class
