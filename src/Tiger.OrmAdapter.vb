Namespace Global.Tiger.Mydata
    ''' <summary>
    ''' One named adapter of Tiger.Mydata.Mydata: fills its table of the bound DataSet and saves it
    ''' back inside the caller's transaction, handing the server's identity of each inserted row to
    ''' m_OnRowUpdated.
    ''' </summary>
    Public Class OrmAdapter
        Private owner As Mydata
        Private ds As DataSet
        Private tbName As String
        Private WithEvents da As SqlClient.SqlDataAdapter
        Private _IParameters As OrmParameters

        Friend Sub New(ByVal xOwner As Mydata, ByVal dataDS As DataSet, ByVal xTbName As String, ByVal cmd As SqlClient.SqlCommand)
            owner = xOwner
            ds = dataDS
            tbName = xTbName
            da = New SqlClient.SqlDataAdapter(cmd)
            _IParameters = New OrmParameters(cmd)
        End Sub

        Public ReadOnly Property IParameters() As OrmParameters
            Get
                Return _IParameters
            End Get
        End Property

        ' Loads the table afresh with the current parameter values. A table already there is filled
        ' apart and its rows added once the reader is closed: its currency manager moves to the first
        ' row as the first one comes (a load's reset moves it under Mono only after a PositionChanged
        ' at -1), while the connection is free for the loads its PositionChanged handlers start.
        Public Sub Fill()
            If Not ds.Tables.Contains(tbName) Then
                da.Fill(ds, tbName)
                Exit Sub
            End If
            Dim rows As DataTable = ds.Tables(tbName).Clone()
            da.Fill(rows)
            ds.Tables(tbName).Clear()
            For Each row As DataRow In rows.Rows
                ds.Tables(tbName).ImportRow(row)
            Next
        End Sub

        Public Sub Update(ByVal tran As OrmTransection)
            ' The command builder derives its commands, connection and transaction from the select.
            da.SelectCommand.Connection = tran.Connection
            da.SelectCommand.Transaction = tran.Transaction
            Dim builder As New SqlClient.SqlCommandBuilder(da)
            da.Update(ds, tbName)
        End Sub

        Private Sub da_RowUpdated(ByVal sender As Object, ByVal e As SqlClient.SqlRowUpdatedEventArgs) Handles da.RowUpdated
            If e.Status <> UpdateStatus.Continue Then Exit Sub
            Dim newID As Object = Nothing
            If e.StatementType = StatementType.Insert Then
                Dim Identity As New SqlClient.SqlCommand("select @@identity", e.Command.Connection, e.Command.Transaction)
                newID = Identity.ExecuteScalar
            End If
            owner.OnRowUpdated(tbName, New OrmEventArgs(e.StatementType, e.Row, newID))
        End Sub
    End Class
End Namespace
