Option Compare Text
Imports System.Data.SqlClient
Public Class Mydata2
    Private da As New SqlDataAdapter
    Private CCn As New SqlConnection(ModulClass.sqlcon)
    Private Cmdbuilder As SqlCommandBuilder
    Private CTR As SqlTransaction
    Private dv_Navigation As DataView
    Public Sub New(ByVal xType As Byte, Optional ByVal strcon As String = "")
        Select Case xType
            Case 1 'Sql server ADO Connect
                ' An empty strcon keeps the current shared connection string. Each method opens a
                ' new connection from ModulClass.sqlcon, so a new value applies to later calls.
                If strcon <> "" Then ModulClass.sqlcon = strcon
            Case 2 'Access oleConnect
                If strcon <> "" Then ModulClass.sycon = strcon
        End Select
    End Sub
    ''' <summary>
    ''' Returns False on success and True on failure. Leaves the connection open and the transaction
    ''' pending, so TransactionCommit or TransactionRollback must follow. Rows are not accepted here
    ''' and keep their pending state.
    ''' </summary>
    Public Function BeginTransactionUpdate(ByVal ds As DataSet, Optional ByVal tbName As String = "table1") As Boolean
        Select Case ModulClass.adoConn
            Case 1 'ConnectType is ADO
                CCn = New SqlConnection(ModulClass.sqlcon)
                If CCn.State = ConnectionState.Closed Then CCn.Open()
                Cmdbuilder = New SqlCommandBuilder(da)
                CTR = CCn.BeginTransaction(IsolationLevel.ReadCommitted)
                ' The command builder's generated commands take their transaction from the select
                ' command.
                da.SelectCommand.Transaction = CTR
                Try
                    da.Update(ds, tbName)
                    Return False
                Catch ex As Exception
                    MessageBox.Show(ex.Message & " " & ex.Message.GetHashCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return True
                End Try
        End Select
    End Function
    Public Function TransactionCommit() As Boolean
        Select Case ModulClass.adoConn
            Case 1 'ConnectType is ADO
                Try
                    CTR.Commit()
                    CCn.Close()
                    Return False
                Catch ex As Exception
                    Return True
                End Try
        End Select
    End Function
    Public Function TransactionRollback() As Boolean
        Select Case ModulClass.adoConn
            Case 1 'ConnectType is ADO
                Try
                    CTR.Rollback()
                    CCn.Close()
                    Return False
                Catch ex As Exception
                    Return True
                End Try
        End Select
    End Function
    ''' <summary>
    ''' P_ID is added before filling so it numbers the filled rows 1, 2, 3 in fill order. If the
    ''' table already exists, Tables.Add throws, the error is ignored and the existing table is
    ''' filled again.
    ''' </summary>
    Function GetDataset(ByVal dataDS As DataSet, ByVal strsql As String, Optional ByVal tbName As String = "table1", Optional ByVal _GetID As Boolean = False) As DataSet
        Try
            Dim Table As DataTable = New DataTable
            Table.TableName = tbName
            Table.Columns.Add(New DataColumn("P_ID", GetType(Long)))
            Table.Columns(0).AutoIncrement = True
            Table.Columns(0).AutoIncrementStep = 1
            Table.Columns(0).AutoIncrementSeed = 1
            dataDS.Tables.Add(Table)
        Catch ex As Exception
        End Try

        Select Case ModulClass.adoConn
            Case 1 'ConnectType is ADO
                CCn = New SqlConnection(ModulClass.sqlcon)
                If CCn.State = ConnectionState.Closed Then CCn.Open()
                da = New SqlDataAdapter(strsql, CCn)
                If _GetID Then
                    da.SelectCommand.Transaction = CCn.BeginTransaction(IsolationLevel.ReadUncommitted)
                End If
                da.Fill(dataDS, tbName)
                CCn.Close()
                Return dataDS
        End Select
    End Function
    ''' <summary>
    ''' Returns False on success and True on failure. Precondition: da holds the select command from
    ''' the last GetDataset call, from which the command builder derives insert, update and delete
    ''' commands.
    ''' </summary>
    Function Update(ByVal ds As DataSet, Optional ByVal tbName As String = "table1") As Boolean
        Select Case ModulClass.adoConn
            Case 1 'ConnectType is ADO
                CCn = New SqlConnection(ModulClass.sqlcon)
                If CCn.State = ConnectionState.Closed Then CCn.Open()
                Dim Cmdbuilder As SqlCommandBuilder = New SqlCommandBuilder(da)
                Try
                    da.Update(ds, tbName)
                    ' Marks the saved rows unchanged so the next Update does not send them again.
                    ds.Tables(tbName).AcceptChanges()
                    Return False
                Catch ex As Exception
                    Return True
                Finally
                    CCn.Close()
                End Try
        End Select
    End Function
    ''' <summary>
    ''' Errors are not caught here and reach the caller.
    ''' </summary>
    Function UpdateNoTry(ByVal ds As DataSet, Optional ByVal tbName As String = "table1") As Boolean
        Select Case ModulClass.adoConn
            Case 1 'ConnectType is ADO
                CCn = New SqlConnection(ModulClass.sqlcon)
                If CCn.State = ConnectionState.Closed Then CCn.Open()
                Dim Cmdbuilder As SqlCommandBuilder = New SqlCommandBuilder(da)
                da.Update(ds, tbName)
                ' Accepts changes in every table of the data set, not only tbName.
                ds.AcceptChanges()
                CCn.Close()
        End Select
    End Function

    Function DS_GetColum(ByVal M As System.Windows.Forms.Form, ByVal Ds As DataSet, ByVal xColum As String, Optional ByVal tbName As String = "table1")
        ' The form's binding position is used directly as the row index.
        Dim intIndex As Integer = M.BindingContext(Ds, tbName).Position
        Return Ds.Tables(tbName).Rows(intIndex)(xColum)
    End Function
    Function DS_MoveNext(ByVal M As System.Windows.Forms.Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
        M.BindingContext(Ds, tbName).Position += 1
        Return Ds
    End Function
    Function DS_MovePervious(ByVal M As System.Windows.Forms.Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
        M.BindingContext(Ds, tbName).Position -= 1
        Return Ds
    End Function
    Function DS_MoveFirst(ByVal M As System.Windows.Forms.Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
        M.BindingContext(Ds, tbName).Position = 0
        Return Ds
    End Function
    Function DS_MoveLast(ByVal M As System.Windows.Forms.Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
        ' An empty table sets the position to -1.
        M.BindingContext(Ds, tbName).Position = Ds.Tables(tbName).Rows.Count - 1
        Return Ds
    End Function
    Function FindNavigation(ByVal M As System.Windows.Forms.Form, ByVal sFind As String, ByVal colName As String, ByVal tblTable As String, ByVal ds_Navigation As Object, Optional ByRef ckFind As Boolean = False) As DataSet
        dv_Navigation = New DataView(ds_Navigation.Tables(tblTable))
        dv_Navigation.Sort = colName
        ' Find searches the sorted column and returns -1 when there is no match.
        Dim intI As Double = dv_Navigation.Find(sFind)
        If intI >= 0 Then
            ' Relies on P_ID matching row order: a row with P_ID 5 is bound at position 4.
            M.BindingContext(ds_Navigation, tblTable).Position = dv_Navigation(intI)("P_ID") - 1
            ckFind = True

        Else
            ckFind = False
        End If
        Return ds_Navigation
    End Function
End Class
