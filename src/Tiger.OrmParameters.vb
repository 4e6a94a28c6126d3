Namespace Global.Tiger.Mydata
    ''' <summary>
    ''' The parameters of an OrmAdapter's select: Add(name, DbType, value) and the value by name.
    ''' </summary>
    Public Class OrmParameters
        Private cmd As SqlClient.SqlCommand

        Friend Sub New(ByVal xCmd As SqlClient.SqlCommand)
            cmd = xCmd
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As IDataParameter
            Get
                Return cmd.Parameters(name)
            End Get
        End Property

        Public Sub Add(ByVal name As String, ByVal type As DbType, ByVal value As Object)
            Dim p As New SqlClient.SqlParameter
            p.ParameterName = name
            p.DbType = type
            p.Value = If(value, DBNull.Value)
            cmd.Parameters.Add(p)
        End Sub
    End Class
End Namespace
