' Stand-in for Janus.Windows.GridEX (Janus GridEX control library): GridEXRow, GridEXCell and the
' event argument classes, plus the shared helpers that read the bound DataTable.
Imports System.ComponentModel

Namespace Janus.Windows.GridEX

    Friend Module DataHelp
        ' The DataTable behind a DataSource/DataMember pair (DataSet + table name, DataTable, DataView).
        Function TableOf(source As Object, member As String) As DataTable
            If TypeOf source Is DataSet Then
                Dim ds = DirectCast(source, DataSet)
                If String.IsNullOrEmpty(member) Then Return If(ds.Tables.Count > 0, ds.Tables(0), Nothing)
                Return If(ds.Tables.Contains(member), ds.Tables(member), Nothing)
            End If
            If TypeOf source Is DataTable Then Return DirectCast(source, DataTable)
            If TypeOf source Is DataView Then Return DirectCast(source, DataView).Table
            Return Nothing
        End Function

        Function ValueOf(row As DataRowView, field As String) As Object
            If row Is Nothing OrElse String.IsNullOrEmpty(field) Then Return Nothing
            If Not row.DataView.Table.Columns.Contains(field) Then Return Nothing
            If row.Row.RowState = DataRowState.Detached AndAlso Not row.IsNew Then Return Nothing
            Return row(field)
        End Function

        Function SameValue(a As Object, b As Object) As Boolean
            Dim an = a Is Nothing OrElse TypeOf a Is DBNull
            Dim bn = b Is Nothing OrElse TypeOf b Is DBNull
            If an OrElse bn Then Return an AndAlso bn
            If IsNumeric(a) AndAlso IsNumeric(b) AndAlso Not (TypeOf a Is String AndAlso TypeOf b Is String) Then
                Return CDec(a) = CDec(b)
            End If
            Return String.Equals(CStr(a), CStr(b))
        End Function
    End Module

    Public Class GridEXCell
        Friend Sub New(column As GridEXColumn, value As Object)
            Me.Column = column
            Me.Value = value
            Text = If(value Is Nothing OrElse TypeOf value Is DBNull, "", CStr(value))
        End Sub
        Friend ReadOnly Property Column As GridEXColumn
        Friend TextSet As Boolean
        Private _text As String

        Public ReadOnly Property Value As Object

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                If _text IsNot Nothing Then TextSet = True
                _text = value
            End Set
        End Property

        Public Property ImageIndex As Integer = -1
    End Class

    Public Class GridEXCellCollection
        Private ReadOnly _row As GridEXRow
        Friend ReadOnly Cells As New Dictionary(Of String, GridEXCell)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(row As GridEXRow)
            _row = row
        End Sub

        Default Public ReadOnly Property Item(key As String) As GridEXCell
            Get
                Dim cell As GridEXCell = Nothing
                If Not Cells.TryGetValue(key, cell) Then
                    Dim col = _row.Table.Columns.Lookup(key)
                    cell = New GridEXCell(col, If(col.Unbound, col.ValueOf(_row.DataRow), DataHelp.ValueOf(_row.DataRow, col.DataMember)))
                    Cells(key) = cell
                End If
                Return cell
            End Get
        End Property
    End Class

    Public Class GridEXRow
        Friend Sub New(table As GridEXTable, dataRow As DataRowView, rowType As RowType)
            Me.Table = table
            Me.DataRow = dataRow
            Me.RowType = rowType
            Cells = New GridEXCellCollection(Me)
        End Sub

        Friend ReadOnly Property DataRow As DataRowView
        Friend GroupRecords As Integer

        Public ReadOnly Property Table As GridEXTable
        Public ReadOnly Property RowType As RowType
        Public ReadOnly Property Cells As GridEXCellCollection
        Public Property GroupCaption As String = ""

        Public Function GetRecordCount(table As GridEXTable) As Integer
            Return If(RowType = RowType.Record OrElse RowType = RowType.NewRecord, 1, GroupRecords)
        End Function
    End Class

    Public Class RowLoadEventArgs
        Inherits EventArgs
        Friend Sub New(row As GridEXRow)
            Me.Row = row
        End Sub
        Public ReadOnly Property Row As GridEXRow
    End Class

    Public Class ColumnActionEventArgs
        Inherits EventArgs
        Friend Sub New(column As GridEXColumn)
            Me.Column = column
        End Sub
        Public ReadOnly Property Column As GridEXColumn
    End Class

    Public Class InitCustomEditEventArgs
        Inherits EventArgs
        Friend Sub New(column As GridEXColumn)
            Me.Column = column
        End Sub
        Public ReadOnly Property Column As GridEXColumn
        Public Property EditControl As Control
    End Class

    Public Class EndCustomEditEventArgs
        Inherits EventArgs
        Friend Sub New(column As GridEXColumn)
            Me.Column = column
        End Sub
        Public ReadOnly Property Column As GridEXColumn
    End Class

    Public Class UpdatingCellEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class RowActionCancelEventArgs
        Inherits CancelEventArgs
    End Class

End Namespace
