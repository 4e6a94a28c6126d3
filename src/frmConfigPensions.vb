' Deletes the fund configuration rows ticked in the grid inside one database transaction, then
' reloads the grid. The delete button asks for confirmation before calling DeleteRound, which
' commits after all checked rows are deleted or rolls back on the first error. PR_ConfigPF opens a
' dataset on the same table and sends edits back through Mydata.
Option Compare Text
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Partial Public Class frmConfigProvidentF
    Inherits System.Windows.Forms.Form

    Friend WithEvents grpSetPF As Janus.Windows.GridEX.GridEX

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        If MessageBox.Show("ต้องการลบการตั้งค่ากองทุน? " & vbCrLf & "", "ยืนยัน", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
            Try
                DeleteRound()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    Private Sub DeleteRound()
        ' The loop reads the grid's current row and advances with MoveNext, so it must start at
        ' the first row or earlier rows would be skipped.
        grpSetPF.MoveFirst()

        Dim i As Integer
        Dim auditLog As New Log
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            cExecute.sqlStr = ""
            cExecute.cmdConnection()
            cExecute.Transaction()
            For i = 0 To grpSetPF.RowCount - 1
                If grpSetPF.GetValue("chk") = True Then
                    ' Any single quote in the ID is doubled so that it stays inside the SQL string
                    ' literal.
                    cmdsqlStr = "Delete PR_ConfigPF  where ConfigPF_ID=  '" & Convert.ToString(grpSetPF.GetValue("ConfigPF_ID")).Replace("'", "''") & "'"

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdTxt()
                    cExecute.ExecuteNonQuery("")
                End If
                grpSetPF.MoveNext()
            Next

            cExecute.cmdTxt()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
            LoadgrpPFLevel()
            App.msgBoxNew.msgSaveComplete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            MessageBox.Show("ไม่สามารถลบข้อมูลได้", "ผลการทำงาน")
            ' Undoes every delete made in this call.
            cExecute.Rollback()
        End Try
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim frm As New frmDepartmentAxapta
        frm.ShowDialog()
    End Sub
End Class

Public Class PR_ConfigPF
    Dim DaConfigSetPF As Mydata
    Dim Ds As DataSet
    Public Sub New()
        DaConfigSetPF = New Mydata(adoConn)
        Ds = New DataSet
        ' Top 1 loads at most one row, enough to give the dataset the table's columns.
        DaConfigSetPF.GetDataset(Ds, "Select Top 1 * From PR_ConfigPF", "table1")
    End Sub

    Public Sub Update(ByVal xDs As DataSet, ByVal xTableName As String)
        DaConfigSetPF.UpdateNoTry(xDs, xTableName)
    End Sub
End Class
