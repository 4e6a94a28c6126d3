Namespace Global.Tiger.Mydata
    ''' <summary>
    ''' The small ORM of the welfare and accident screens: named adapters (CreateAdapter, Item) bound
    ''' to the screen's DataSet, on one connection that the screen also uses for its transaction.
    ''' GetDataset takes the table name before the SQL.
    ''' </summary>
    Public Class Mydata
        Private ds As DataSet
        Private cn As SqlClient.SqlConnection
        Private DaList As New Hashtable(StringComparer.OrdinalIgnoreCase)

        ' sender is the table name; raised after each row an adapter's Update sends.
        Public Event m_OnRowUpdated(ByVal sender As Object, ByVal e As OrmEventArgs)

        Public Sub New(ByVal dataDS As DataSet, Optional ByVal strcon As String = "")
            ds = dataDS
            cn = New SqlClient.SqlConnection(If(strcon <> "", strcon, PayrollNet.ModulClass.sqlcon))
        End Sub

        Public ReadOnly Property IConnection() As IDbConnection
            Get
                Return cn
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal tbName As String) As OrmAdapter
            Get
                Return DaList(tbName)
            End Get
        End Property

        Public Sub CreateAdapter(ByVal strsql As String, ByVal tbName As String)
            ' The first adapter made under a name is kept.
            If DaList.ContainsKey(tbName) Then Exit Sub
            DaList.Add(tbName, New OrmAdapter(Me, ds, tbName, New SqlClient.SqlCommand(sqlStrFormat(strsql), cn)))
        End Sub

        ''' <summary>
        ''' Fills dataDS.Tables(tbName) from strsql, appending to its rows. A caller that passes the
        ''' SQL first (GetMaster's late-bound getDataset(ds, sql, name)) is served too.
        ''' </summary>
        Public Function GetDataset(ByVal dataDS As DataSet, ByVal tbName As String, ByVal strsql As String) As DataSet
            If tbName.Trim.Contains(" ") AndAlso Not strsql.Trim.Contains(" ") Then
                Dim tmp As String = tbName
                tbName = strsql
                strsql = tmp
            End If
            Dim da As New SqlClient.SqlDataAdapter(strsql, cn.ConnectionString)
            da.Fill(dataDS, tbName)
            Return dataDS
        End Function

        Friend Sub OnRowUpdated(ByVal tbName As String, ByVal e As OrmEventArgs)
            RaiseEvent m_OnRowUpdated(tbName, e)
        End Sub

        ' "?" marks become @p1, @p2 ... in order, as connExecute does.
        Private Function sqlStrFormat(ByVal strsql As String) As String
            Dim parts() As String = strsql.Split("?"c)
            Dim result As String = parts(0)
            For i As Integer = 1 To parts.Length - 1
                result &= "@p" & i & parts(i)
            Next
            Return result
        End Function
    End Class
End Namespace
