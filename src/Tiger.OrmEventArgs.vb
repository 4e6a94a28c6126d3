Namespace Global.Tiger.Mydata
    ''' <summary>
    ''' A row that OrmAdapter.Update has sent: the statement, the row, and for an insert the
    ''' identity the server gave it.
    ''' </summary>
    Public Class OrmEventArgs
        Inherits EventArgs
        Public m_StatementType As StatementType
        Public m_Row As DataRow
        Public m_NewID As Object

        Public Sub New(ByVal xStatementType As StatementType, ByVal xRow As DataRow, ByVal xNewID As Object)
            m_StatementType = xStatementType
            m_Row = xRow
            m_NewID = xNewID
        End Sub
    End Class
End Namespace
