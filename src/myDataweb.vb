' Loads SQL Server query results into DataSet tables, writes changes back through command-builder
' adapters, and moves a form's binding position over the loaded rows. GetDataset must run first,
' because it creates the adapter da that Update, UpdateNoTry and BeginTransactionUpdate reuse. It
' also gives each new table the auto-incrementing P_ID column that FindNavigation relies on.
' BeginTransactionUpdate leaves the connection open and the transaction in CTR until
' TransactionCommit or TransactionRollback runs. The Boolean update and transaction methods return
' False on success and True on failure, and Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Public Class Mydataweb

	Dim da As SqlDataAdapter
	Dim DaForCRUD As SqlDataAdapter
	Dim CCn As SqlConnection
	Dim Cmdbuilder As SqlCommandBuilder
	Dim CTR As SqlTransaction
	Dim dv_Navigation As DataView

	''' <summary>
	''' Only xType 1 creates the connection; any other value leaves CCn as Nothing.
	''' </summary>
	Sub New(ByVal xType As Byte, Optional ByVal strcon As String = "")

		'construktor
		Select Case xType
			Case 1
				'SQL SERVER 
				If strcon <> "" Then
					sqlcon = strcon
					CCn = New SqlConnection(strcon)
				Else
					CCn = New SqlConnection(sqlcon)

				End If

		End Select

	End Sub
#Region "TRANSACTION"

#Region "TRANSACTION"
	''' <summary>
	''' Both outcomes leave the connection open and CTR pending, so TransactionCommit or
	''' TransactionRollback must follow; errors are shown in a message box, not thrown.
	''' </summary>
	Public Function BeginTransactionUpdate(ByVal ds As DataSet, Optional ByVal tbName As String = "table1") As Boolean
		Select Case adoConn
			Case 1
				If CCn.State = ConnectionState.Closed Then CCn.Open()
				Cmdbuilder = New SqlCommandBuilder(da)

				CTR = CCn.BeginTransaction(IsolationLevel.ReadCommitted)
				da.SelectCommand.Transaction = CTR
				Try
					da.Update(ds, tbName)
					BeginTransactionUpdate = False
				Catch ex As Exception
					MessageBox.Show(ex.Message & " " & ex.Message.GetHashCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

					BeginTransactionUpdate = True
				End Try
		End Select
	End Function
	''' <summary>
	''' The connection is closed only after a successful commit.
	''' </summary>
	Public Function TransactionCommit() As Boolean
		Select Case adoConn
			Case 1
				Try
					CTR.Commit()
					CCn.Close()
					TransactionCommit = False
				Catch ex As Exception
					MessageBox.Show(ex.Message)
					TransactionCommit = True
				End Try
		End Select

	End Function
	Public Function TransactionRollback() As Boolean
		Select Case adoConn
			Case 1
				Try
					CTR.Rollback()
					TransactionRollback = False
				Catch ex As Exception
					TransactionRollback = True
				Finally
					' Runs even if the rollback itself fails.
					CCn.Close()
				End Try
		End Select
	End Function
#End Region

#End Region

	Function GetDataset(ByVal dataDS As DataSet, ByVal strsql As String, Optional ByVal tbName As String = "table1") As DataSet
		Dim dt As DataTable
		Try
			dt = New DataTable
			dt.TableName = tbName
			dt.Columns.Add(New DataColumn("P_ID", GetType(Long)))
			dt.Columns(0).AutoIncrement = True
			dt.Columns(0).AutoIncrementStep = 1
			dt.Columns(0).AutoIncrementSeed = 1
			' If a table named tbName already exists, Add throws and the error is swallowed, so
			' the existing table is filled instead. In a new table, three fetched rows get P_ID 1,
			' 2 and 3.
			dataDS.Tables.Add(dt)
		Catch ex As Exception

		End Try

		Select Case adoConn
			Case 1	 'sql
				If CCn.State = ConnectionState.Closed Then CCn.Open()
				da = New SqlDataAdapter(strsql, CCn)
				Try
					da.Fill(dataDS, tbName)
				Catch ex As Exception
					Throw ex
				Finally
					CCn.Close()
				End Try

				GetDataset = dataDS


		End Select
	End Function
	''' <summary>
	''' With no xSelectCommand, the adapter from the last GetDataset is used; otherwise a separate
	''' adapter is built from xSelectCommand.
	''' </summary>
	Public Function Update(ByVal ds As DataSet, Optional ByVal tbName As String = "table1", Optional ByVal xSelectCommand As String = "") As Boolean
		Dim builder As SqlCommandBuilder
		Dim AdapterUpdate As SqlDataAdapter

		Select Case adoConn
			Case 1
				If xSelectCommand = "" Then

					builder = New SqlCommandBuilder(da)
					AdapterUpdate = da

				Else
					' This adapter is rebuilt whenever xSelectCommand changes; otherwise later
					' calls reuse it.
					If DaForCRUD Is Nothing OrElse DaForCRUD.SelectCommand.CommandText <> xSelectCommand Then
						DaForCRUD = New SqlDataAdapter(xSelectCommand, da.SelectCommand.Connection)
						Dim dt As DataTable = New DataTable
						da.Fill(dt)
					End If

					builder = New SqlCommandBuilder(DaForCRUD)
					AdapterUpdate = DaForCRUD
				End If

				Try
					AdapterUpdate.Update(ds, tbName)
					' Marks the rows unchanged so that a repeated call does not resend them.
					ds.Tables(tbName).AcceptChanges()
					Update = False
				Catch ex As Exception
					Update = True
				End Try
		End Select
	End Function
	Public Function UpdateNoTry(ByVal ds As DataSet, Optional ByVal tbName As String = "table1") As Boolean
		Dim builder As SqlCommandBuilder
		Select Case adoConn
			Case 1
				builder = New SqlCommandBuilder(da)
				da.Update(ds, tbName)
				ds.AcceptChanges()
		End Select
	End Function
	''' <summary>
	''' The binding position indexes Rows directly, so the bound list is taken to be in table row
	''' order.
	''' </summary>
	Function DS_GetColum(ByVal M As Form, ByVal Ds As DataSet, ByVal xColum As String, Optional ByVal tbName As String = "table1")
		Dim pos As Integer
		pos = M.BindingContext(Ds, tbName).Position
		Return Ds.Tables(tbName).Rows(pos)(xColum)
	End Function
	Function DS_MoveNext(ByVal M As Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
		M.BindingContext(Ds, tbName).Position = M.BindingContext(Ds, tbName).Position + 1
		Return Ds
	End Function
	Function DS_MovePrevious(ByVal M As Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
		M.BindingContext(Ds, tbName).Position = M.BindingContext(Ds, tbName).Position - 1
		Return Ds
	End Function
	Function DS_MoveFirst(ByVal M As Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
		M.BindingContext(Ds, tbName).Position = 0
		Return Ds
	End Function
	Function DS_MoveLast(ByVal M As Form, ByVal Ds As DataSet, Optional ByVal tbName As String = "table1") As DataSet
		' On an empty table this sets the position to -1.
		M.BindingContext(Ds, tbName).Position = Ds.Tables(tbName).Rows.Count - 1
		Return Ds
	End Function

	Function FindNavigation(ByVal M As Form, ByVal sFind As String, ByVal colName As String, ByVal tblTable As String, ByVal ds_Navigation As DataSet) As DataSet
		dv_Navigation = New DataView(ds_Navigation.Tables(tblTable))
		Dim foundIndex As Double
		Dim firstPID As String
		dv_Navigation.Sort = "P_id"
		Try
			firstPID = dv_Navigation(0)("p_id") & ""
		Catch ex As Exception
			firstPID = "0"
		End Try

		dv_Navigation.Sort = colName
		foundIndex = dv_Navigation.Find(sFind)

		' Sets the position to the found row's P_ID minus the smallest P_ID. With P_IDs 1 to 5 and
		' the match at P_ID 4, Position becomes 3. When Find returns -1, the position is left
		' unchanged.
		If foundIndex >= 0 Then M.BindingContext(ds_Navigation, tblTable).Position = dv_Navigation(foundIndex)("P_ID") - Val(firstPID)
		Return ds_Navigation
	End Function

End Class
