' Stand-in for Janus.Windows.GridEX (Janus GridEX control library): GridEXColumn and its
' collection. A grid with a layout string (Styles.vb) has the layout's columns, which binding
' keeps. Without one a column comes from the bound table (RetrieveStructure or automatically on
' binding) or is made when the code first names it: by index (key "ColumnN") or by key. A key
' "ColumnN" that names no column and no field means the table's field N. A layout column with no
' DataMember is unbound: it keeps one value per data row (a tick box when its ColumnType is CheckBox).
Imports System.Text.RegularExpressions

Namespace Janus.Windows.GridEX

    Friend Interface IColumnOwner
        Sub ColumnsChanged()
        Sub ColumnChanged(column As GridEXColumn)
        Function BoundTable() As DataTable
    End Interface

    Public Class GridEXColumn
        Friend Owner As GridEXColumnCollection
        Friend ViewColumn As DataGridViewColumn
        ' Made because the code named it, not from the table or the layout.
        Friend Implicit As Boolean
        ' From the layout: the drop-down whose display text the column shows.
        Friend DropDown As GridEXDropDown
        ' From the layout. A layout column with no field is unbound: it keeps a value per data row.
        Friend InLayout As Boolean
        Friend ReadOnly Values As New Dictionary(Of DataRow, Object)
        Private _dataMember As String = ""
        Private _caption As String = ""
        Private _visible As Boolean = True
        Private _width As Integer = 100
        Private _editType As EditType = EditType.Default
        Private _formatString As String = ""
        Private ReadOnly _cellStyle As New GridEXFormatStyle

        Friend Sub New(key As String, dataMember As String, caption As String)
            Me.Key = key
            _dataMember = dataMember
            _caption = caption
            _cellStyle.Changed = AddressOf Changed
        End Sub

        Private Sub Changed()
            If Owner IsNot Nothing AndAlso Owner.Owner IsNot Nothing Then Owner.Owner.ColumnChanged(Me)
        End Sub

        Public ReadOnly Property Key As String

        Public ReadOnly Property Index As Integer
            Get
                If Owner Is Nothing Then Return -1
                Return Owner.IndexOf(Me)
            End Get
        End Property

        Public Property DataMember As String
            Get
                Return _dataMember
            End Get
            Set(value As String)
                _dataMember = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Changed()
            End Set
        End Property

        Public Property EditType As EditType
            Get
                Return _editType
            End Get
            Set(value As EditType)
                _editType = value
                Changed()
            End Set
        End Property

        Public Property FormatString As String
            Get
                Return _formatString
            End Get
            Set(value As String)
                _formatString = If(value, "")
                Changed()
            End Set
        End Property

        Public ReadOnly Property CellStyle As GridEXFormatStyle
            Get
                Return _cellStyle
            End Get
        End Property

        Friend ReadOnly Property Unbound As Boolean
            Get
                Return InLayout AndAlso _dataMember = ""
            End Get
        End Property

        ' The unbound value of a data row (Nothing when none was set).
        Friend Function ValueOf(row As DataRowView) As Object
            Dim v As Object = Nothing
            If row IsNot Nothing Then Values.TryGetValue(row.Row, v)
            Return v
        End Function

        Public Property Selectable As Boolean = True
        Public Property AggregateFunction As AggregateFunction
        Public Property ColumnType As ColumnType
    End Class

    Public Class GridEXColumnCollection
        Implements IEnumerable

        Friend Owner As IColumnOwner
        ' The columns come from a layout: binding adds none for the table's other fields.
        Friend FromLayout As Boolean
        Private ReadOnly _list As New List(Of GridEXColumn)
        Private Shared ReadOnly ColumnN As New Regex("^Column(\d+)$", RegexOptions.IgnoreCase)

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As GridEXColumn
            Get
                If index < 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
                If index >= _list.Count Then
                    Dim table = If(Owner Is Nothing, Nothing, Owner.BoundTable())
                    While _list.Count <= index
                        Dim i = _list.Count
                        If table IsNot Nothing AndAlso i < table.Columns.Count Then
                            Dim f = table.Columns(i).ColumnName
                            AddColumn(New GridEXColumn(f, f, f))
                        Else
                            AddColumn(New GridEXColumn("Column" & i, "", "")).Implicit = True
                        End If
                    End While
                End If
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As GridEXColumn
            Get
                Dim c = Find(key)
                If c IsNot Nothing Then Return c
                Dim m = ColumnN.Match(If(key, ""))
                Dim table = If(Owner Is Nothing, Nothing, Owner.BoundTable())
                If m.Success AndAlso (table Is Nothing OrElse Not table.Columns.Contains(key)) Then
                    Return Item(CInt(m.Groups(1).Value))
                End If
                c = AddColumn(New GridEXColumn(key, key, key))
                c.Implicit = table Is Nothing
                Return c
            End Get
        End Property

        Friend Function Find(key As String) As GridEXColumn
            For Each c In _list
                If String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            For Each c In _list
                If String.Equals(c.DataMember, key, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        ' The column a key means, without making one: the column of that key or field, else for
        ' "ColumnN" the Nth column, else a column (not added) on the table's field of that name or,
        ' for "ColumnN", its field N.
        Friend Function Lookup(key As String) As GridEXColumn
            Dim c = Find(key)
            If c IsNot Nothing AndAlso (c.DataMember <> "" OrElse c.Unbound) Then Return c
            Dim m = ColumnN.Match(If(key, ""))
            If m.Success AndAlso CInt(m.Groups(1).Value) < _list.Count AndAlso _list(CInt(m.Groups(1).Value)).DataMember <> "" Then Return _list(CInt(m.Groups(1).Value))
            Dim table = If(Owner Is Nothing, Nothing, Owner.BoundTable())
            Dim field = ""
            If table IsNot Nothing Then
                If table.Columns.Contains(key) Then
                    field = key
                ElseIf m.Success AndAlso CInt(m.Groups(1).Value) < table.Columns.Count Then
                    field = table.Columns(CInt(m.Groups(1).Value)).ColumnName
                End If
            End If
            Return New GridEXColumn(key, field, key)
        End Function

        Friend Function IndexOf(c As GridEXColumn) As Integer
            Return _list.IndexOf(c)
        End Function

        Friend ReadOnly Property List As List(Of GridEXColumn)
            Get
                Return _list
            End Get
        End Property

        Friend Function AddColumn(c As GridEXColumn) As GridEXColumn
            c.Owner = Me
            _list.Add(c)
            If Owner IsNot Nothing Then Owner.ColumnsChanged()
            Return c
        End Function

        Friend Sub Clear()
            FromLayout = False
            _list.Clear()
            If Owner IsNot Nothing Then Owner.ColumnsChanged()
        End Sub

        ' On binding: columns the code named by index take the table's fields in order where they
        ' have none; fields no column shows are added after them (not on a layout's columns). With
        ' no columns at all the structure comes from the table.
        Friend Sub Fill(table As DataTable)
            If table Is Nothing Then Return
            Dim i = 0
            For Each c In _list
                If c.Implicit AndAlso c.DataMember = "" AndAlso i < table.Columns.Count Then c.DataMember = table.Columns(i).ColumnName
                If c.Caption = "" Then c.Caption = c.DataMember
                i += 1
            Next
            For Each c In _list
                c.Implicit = False
            Next
            If FromLayout Then
            ElseIf _list.Count > 0 Then
                For Each dc As DataColumn In table.Columns
                    If Find(dc.ColumnName) Is Nothing AndAlso Not Shown(dc.ColumnName) Then
                        Dim n = New GridEXColumn(dc.ColumnName, dc.ColumnName, dc.ColumnName)
                        n.Owner = Me
                        _list.Add(n)
                    End If
                Next
            Else
                For Each dc As DataColumn In table.Columns
                    Dim n = New GridEXColumn(dc.ColumnName, dc.ColumnName, dc.ColumnName)
                    n.Owner = Me
                    _list.Add(n)
                Next
            End If
            If Owner IsNot Nothing Then Owner.ColumnsChanged()
        End Sub

        Private Function Shown(field As String) As Boolean
            For Each c In _list
                If String.Equals(c.DataMember, field, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
