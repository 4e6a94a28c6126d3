Namespace Global.Tiger.Mydata
    ''' <summary>
    ''' The connection and transaction that OrmAdapter.Update saves in.
    ''' </summary>
    Public Class OrmTransection
        Private _Connection As IDbConnection
        Private _Transaction As IDbTransaction

        Public Sub New(ByVal cn As IDbConnection, ByVal tran As IDbTransaction)
            _Connection = cn
            _Transaction = tran
        End Sub

        Public ReadOnly Property Connection() As IDbConnection
            Get
                Return _Connection
            End Get
        End Property

        Public ReadOnly Property Transaction() As IDbTransaction
            Get
                Return _Transaction
            End Get
        End Property
    End Class
End Namespace
