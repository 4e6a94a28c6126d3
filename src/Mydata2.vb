' Runs queries against SQL Server or Access, chosen by ModulClass.adoConn (1 or 2), and moves a
' form's binding position over the filled DataSet. GetDataset must run first. It opens a
' connection, builds the adapter kept in da, fills a table that starts with an auto-numbered P_ID
' column, and then closes the connection. Update, UpdateNoTry and BeginTransactionUpdate reuse
' that adapter and its connection to write changes back. A BeginTransactionUpdate call is finished
' by TransactionCommit or TransactionRollback, which share the CCn and CTR fields with it. Except
' for UpdateNoTry, which lets errors through, the update and transaction methods return True on
' failure and False on success.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Common
Namespace DataClass
Public Class Mydata
    ''' <summary>
    ''' This starts as an SqlDataAdapter with no select command. GetDataset replaces it, and the
    ''' update methods read da.SelectCommand, so on a new instance they need a GetDataset call
    ''' first.
    ''' </summary>
    Private da As DbDataAdapter = New SqlDataAdapter
    Private CCn As DbConnection
    Private Cmdbuilder As DbCommandBuilder
    ''' <summary>
    ''' BeginTransactionUpdate opens this transaction and TransactionCommit or TransactionRollback
    ''' ends it, so those calls must be made on the same instance.
    ''' </summary>
    Private CTR As DbTransaction
    Private dv_Navigation As DataView
    Private strConnect As String
    Public Sub New(ByVal xType As Byte, Optional ByVal strcon As String = "")
        ' A non-empty strcon (sqlweb, sqlEn) serves this instance only. An empty one means the
        ' shared ModulClass.sqlcon (sycon for Access), read at each call.
        strConnect = strcon
    End Sub
    ''' <summary>
    ''' Provider choice: adoConn 1 gives an SqlConnection, 2 gives an OleDbConnection, and any other
    ''' value gives Nothing.
    ''' </summary>
    Private Function NewConnection() As DbConnection
        Select Case ModulClass.adoConn
            Case 1 'Sql server ADO Connect
                Return New SqlConnection(If(strConnect <> "", strConnect, ModulClass.sqlcon))
            Case 2 'Access oleConnect
                Return New OleDbConnection(If(strConnect <> "", strConnect, ModulClass.sycon))
        End Select
        Return Nothing
    End Function
    Private Function NewBuilder() As DbCommandBuilder
        ' Creating the builder attaches it to da, which lets da.Update generate insert, update and
        ' delete commands from the select text. That is why callers create one and never use the
        ' variable.
        If TypeOf da Is OleDbDataAdapter Then Return New OleDbCommandBuilder(da)
        Return New SqlCommandBuilder(da)
    End Function
    Public Function BeginTransactionUpdate(ByVal ds As DataSet, Optional ByVal tbName As String = "table1") As Boolean
        Select Case ModulClass.adoConn
            Case 1, 2 'ConnectType is ADO
                ' The connection of the last GetDataset, which the select command uses.
                CCn = da.SelectCommand.Connection
                If CCn.State = ConnectionState.Closed Then CCn.Open()
                Cmdbuilder = NewBuilder()
                CTR = CCn.BeginTransaction(IsolationLevel.ReadCommitted)
                da.SelectCommand.Transaction = CTR
                Try
                    da.Update(ds, tbName)
                    ' On success CCn stays open and CTR stays pending until TransactionCommit or
                    ' TransactionRollback is called; both of those close the connection.
                    Return False
                Catch ex As Exception
                    ' The message shows the error text followed by the hash code of that text. The
                    ' transaction is still open when True is returned.
                    MessageBox.Show(ex.Message & " " & ex.Message.GetHashCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return True
                End Try
        End Select
    End Function
    Public Function TransactionCommit() As Boolean
        Select Case ModulClass.adoConn
            Case 1, 2 'ConnectType is ADO
                Try
                    ' If Commit throws, the result is True and CCn is not closed by this method.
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
            Case 1, 2 'ConnectType is ADO
                Try
                    ' The connection is closed in Finally whether or not the rollback succeeds.
                    CTR.Rollback()
                    Return False
                Catch ex As Exception
                    Return True
                Finally
                    CCn.Close()
                End Try
        End Select
    End Function
    Function GetDataset(ByVal dataDS As DataSet, ByVal strsql As String, Optional ByVal tbName As String = "table1", Optional ByVal _GetID As Boolean = False) As DataSet
        ' If dataDS already holds a table named tbName, Add throws and the empty Catch skips it,
        ' so Fill then adds rows to the existing table.
        Try
            Dim Table As DataTable = New DataTable
            Table.TableName = tbName
            ' P_ID comes before the query's columns and numbers rows 1, 2, 3 in fill order;
            ' FindNavigation depends on this numbering.
            Table.Columns.Add(New DataColumn("P_ID", GetType(Long)))
            Table.Columns(0).AutoIncrement = True
            Table.Columns(0).AutoIncrementStep = 1
            Table.Columns(0).AutoIncrementSeed = 1
            dataDS.Tables.Add(Table)
        Catch ex As Exception
        End Try

        Select Case ModulClass.adoConn
            Case 1, 2 'ConnectType is ADO
                CCn = NewConnection()
                If CCn.State = ConnectionState.Closed Then CCn.Open()
                If ModulClass.adoConn = 1 Then
                    da = New SqlDataAdapter(strsql, CCn)
                Else
                    da = New OleDbDataAdapter(strsql, CCn)
                End If
                Try
                    If _GetID Then
                        ' With _GetID set, the fill runs inside a ReadUncommitted transaction and
                        ' can read rows that other transactions have not committed. This
                        ' transaction is not committed and ends when Finally closes the
                        ' connection.
                        da.SelectCommand.Transaction = CCn.BeginTransaction(IsolationLevel.ReadUncommitted)
                    End If
                    da.Fill(dataDS, tbName)
                Finally
                    CCn.Close()
                End Try
                ' When adoConn is neither 1 nor 2, the function returns Nothing.
                Return dataDS
        End Select
    End Function
    ''' <summary>
    ''' GetDataset on the connection string this instance was given (the web database).
    ''' </summary>
    Function GetDatasetweb(ByVal dataDS As DataSet, ByVal strsql As String, Optional ByVal tbName As String = "table1") As DataSet
        Return GetDataset(dataDS, strsql, tbName)
    End Function
    Function Update(ByVal ds As DataSet, Optional ByVal tbName As String = "table1") As Boolean
        Select Case ModulClass.adoConn
            Case 1, 2 'ConnectType is ADO
                ' GetDataset closed this connection after filling, so it is reopened here.
                CCn = da.SelectCommand.Connection
                If CCn.State = ConnectionState.Closed Then CCn.Open()
                Dim Cmdbuilder As DbCommandBuilder = NewBuilder()
                Try
                    da.Update(ds, tbName)
                    ' AcceptChanges marks the written rows Unchanged so a later Update does not
                    ' send them again. Any exception gives True, with no message.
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
    ''' Works like Update, with three differences: exceptions reach the caller, AcceptChanges covers
    ''' every table in ds and runs only after a successful write, and the result is always False.
    ''' </summary>
    Function UpdateNoTry(ByVal ds As DataSet, Optional ByVal tbName As String = "table1") As Boolean
        Select Case ModulClass.adoConn
            Case 1, 2 'ConnectType is ADO
                CCn = da.SelectCommand.Connection
                If CCn.State = ConnectionState.Closed Then CCn.Open()
                Dim Cmdbuilder As DbCommandBuilder = NewBuilder()
                Try
                    da.Update(ds, tbName)
                Finally
                    CCn.Close()
                End Try
                ds.AcceptChanges()
        End Select
    End Function

    Function DS_GetColum(ByVal M As System.Windows.Forms.Form, ByVal Ds As DataSet, ByVal xColum As String, Optional ByVal tbName As String = "table1")
        ' The form's currency-manager position for this table is used directly as the index into
        ' Rows.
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
        ' For an empty table this sets the position to -1.
        M.BindingContext(Ds, tbName).Position = Ds.Tables(tbName).Rows.Count - 1
        Return Ds
    End Function
    Function FindNavigation(ByVal M As System.Windows.Forms.Form, ByVal sFind As String, ByVal colName As String, ByVal tblTable As String, ByVal ds_Navigation As Object, Optional ByRef ckFind As Boolean = False) As DataSet
        ' ds_Navigation is typed Object, so the Tables lookups and P_ID reads are late-bound.
        dv_Navigation = New DataView(ds_Navigation.Tables(tblTable))
        dv_Navigation.Sort = colName
        ' Find searches the sort key colName and returns the row's index in the sorted view, or -1
        ' if no row matches.
        Dim foundIndex As Double = dv_Navigation.Find(sFind)
        ' For example, if P_IDs start at 1, a match whose P_ID is 5 moves the form to position 4,
        ' wherever that row sits in the sorted view.
        If foundIndex >= 0 Then
            ' P_ID follows row order: the found row's P_ID minus the first row's gives its position.
            M.BindingContext(ds_Navigation, tblTable).Position = dv_Navigation(foundIndex)("P_ID") - ds_Navigation.Tables(tblTable).Rows(0)("P_ID")
            ckFind = True

        Else
            ckFind = False
        End If
        Return ds_Navigation
    End Function
End Class
End Namespace
