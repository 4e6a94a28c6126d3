' Saves one person's provident fund send amounts for the current pay period into PRT_TmpSendPF,
' inside one transaction. The cached TempPF_Log rows decide between updating and inserting. The
' period key (TY, TM, TP), CompanyID, UserName and ComName come from shared form state.
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office

Partial Public Class frmDiskPFAIA
    Inherits System.Windows.Forms.Form

    Sub SaveLogPF(ByVal PersonID_PF As Integer, ByVal EmpCode As String, ByVal EmpPFstr As Double, ByVal ComPFstr As Double, ByVal PF_Send As String)
        'Save to transation 
        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        Try
            Dim drx() As DataRow
            ' A cached match means update (every logged row of the person and period); none
            ' falls through to insert.
            drx = ds.Tables("TempPF_Log").Select("PersonIDPF = " & PersonID_PF)
            If drx.Length >= 1 Then
                ' Each text value has its single quotes doubled, so O'Neil becomes O''Neil and the
                ' literal stays closed; the amounts go in unquoted.
                cmdsqlStr = "Update PRT_TmpSendPF set PersonCodePF = '" & Replace(EmpCode, "'", "''") & "' ,PF_Send = '" & Replace(PF_Send, "'", "''") & "' " & _
                ",EmpPF_S = " & EmpPFstr & ",ComPF_S = " & ComPFstr & " ,Savedate = '" & ConvertDate(Now.Date) & "', usersave = '" & Replace(UserName, "'", "''") & "', comname = '" & Replace(ComName, "'", "''") & "' where " & _
                         " PersonIDPF = " & PersonID_PF & " and PayYearPF = '" & Replace(TY, "'", "''") & "' and  PayMonthPF ='" & Replace(TM, "'", "''") & "' and  PayPeriodPF ='" & Replace(TP, "'", "''") & "' and CompanyID=" & CompanyID
                ' The statement text, connection and transaction are set in this order before
                ' running.
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")

            Else
                cmdsqlStr = "Insert Into PRT_TmpSendPF (PersonIDPF,PayPeriodPF,PayMonthPF,PayYearPF,PersonCodePF,EmpPF_S,ComPF_S,PF_Send,Savedate,CompanyID,usersave,comname)  values(" & _
           PersonID_PF & ",'" & Replace(TP, "'", "''") & "' ,'" & Replace(TM, "'", "''") & "' ,'" & Replace(TY, "'", "''") & "' ,'" & Replace(EmpCode, "'", "''") & "' ," & EmpPFstr & " ," & ComPFstr & " ,'" & Replace(PF_Send, "'", "''") & "','" & ConvertDate(Now.Date) & "' ," & CompanyID & ",'" & Replace(UserName, "'", "''") & "','" & Replace(ComName, "'", "''") & "')"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            End If
            ' Commits only after the single update or insert succeeds.
            cExecute.Commit()
        Catch ex As Exception
            ' Any failure rolls back, so nothing from this call is committed; the error is then
            ' passed on to the caller.
            cExecute.Rollback()
            ' A bare Throw keeps the original stack trace.
            Throw
        End Try

    End Sub

End Class
