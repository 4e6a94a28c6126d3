' Stand-in for Janus.Windows.GridEX (Janus GridEX control library): GridEXTable (the grid's
' RootTable) with its groups, sort keys and format conditions, and GridEXFilterCondition.
Namespace Janus.Windows.GridEX

    Public Class GridEXTable
        Friend Changed As Action
        Private _allowEdit As InheritableBoolean = InheritableBoolean.Default
        Private _allowDelete As InheritableBoolean = InheritableBoolean.Default
        Private _allowAddNew As InheritableBoolean = InheritableBoolean.Default

        Friend Sub New()
            Groups.Changed = Sub() Raise()
            SortKeys.Changed = Sub() Raise()
        End Sub

        Private Sub Raise()
            If Changed IsNot Nothing Then Changed()
        End Sub

        Public ReadOnly Property Columns As New GridEXColumnCollection
        Public ReadOnly Property Groups As New GridEXGroupCollection
        Public ReadOnly Property SortKeys As New GridEXSortKeyCollection
        Public ReadOnly Property FormatConditions As New GridEXFormatConditionCollection
        Public ReadOnly Property HeaderFormatStyle As New GridEXFormatStyle

        Public Property AllowEdit As InheritableBoolean
            Get
                Return _allowEdit
            End Get
            Set(value As InheritableBoolean)
                _allowEdit = value
                Raise()
            End Set
        End Property

        Public Property AllowDelete As InheritableBoolean
            Get
                Return _allowDelete
            End Get
            Set(value As InheritableBoolean)
                _allowDelete = value
                Raise()
            End Set
        End Property

        Public Property AllowAddNew As InheritableBoolean
            Get
                Return _allowAddNew
            End Get
            Set(value As InheritableBoolean)
                _allowAddNew = value
                Raise()
            End Set
        End Property
    End Class

    Public Class GridEXGroup
        Public Property Column As GridEXColumn
        Public Property GroupPrefix As String = ""
        Public Property GroupInterval As GroupInterval
    End Class

    Public Class GridEXGroupCollection
        Friend Changed As Action
        Private ReadOnly _list As New List(Of GridEXGroup)

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As GridEXGroup
            Get
                Return _list(index)
            End Get
        End Property

        Public Sub Add(group As GridEXGroup)
            _list.Add(group)
            If Changed IsNot Nothing Then Changed()
        End Sub

        Public Sub Clear()
            _list.Clear()
            If Changed IsNot Nothing Then Changed()
        End Sub

        Friend ReadOnly Property List As List(Of GridEXGroup)
            Get
                Return _list
            End Get
        End Property
    End Class

    Public Class GridEXSortKey
        Public Sub New(column As GridEXColumn, sortOrder As SortOrder)
            Me.Column = column
            Me.SortOrder = sortOrder
        End Sub
        Friend ReadOnly Property Column As GridEXColumn
        Friend ReadOnly Property SortOrder As SortOrder
    End Class

    Public Class GridEXSortKeyCollection
        Friend Changed As Action
        Private ReadOnly _list As New List(Of GridEXSortKey)

        Public Sub Add(sortKey As GridEXSortKey)
            _list.Add(sortKey)
            If Changed IsNot Nothing Then Changed()
        End Sub

        Public Sub Clear()
            _list.Clear()
            If Changed IsNot Nothing Then Changed()
        End Sub

        Friend ReadOnly Property List As List(Of GridEXSortKey)
            Get
                Return _list
            End Get
        End Property
    End Class

    Public Class GridEXFormatCondition
        Public Sub New(column As GridEXColumn, conditionOperator As ConditionOperator, value1 As Object)
            Me.Column = column
            Me.ConditionOperator = conditionOperator
            Me.Value1 = value1
        End Sub
        Friend ReadOnly Property Column As GridEXColumn
        Friend ReadOnly Property ConditionOperator As ConditionOperator
        Friend ReadOnly Property Value1 As Object
        Public ReadOnly Property FormatStyle As New GridEXFormatStyle

        ' True when the row's value of the column meets the condition (only Equal is used).
        Friend Function Matches(row As DataRowView) As Boolean
            If Column Is Nothing OrElse row Is Nothing Then Return False
            Return DataHelp.SameValue(DataHelp.ValueOf(row, Column.DataMember), Value1)
        End Function
    End Class

    Public Class GridEXFormatConditionCollection
        Private ReadOnly _list As New List(Of GridEXFormatCondition)

        Public Sub Add(condition As GridEXFormatCondition)
            _list.Add(condition)
        End Sub

        Friend ReadOnly Property List As List(Of GridEXFormatCondition)
            Get
                Return _list
            End Get
        End Property
    End Class

    ' The program makes these and sets Column, but never applies them.
    Public Class GridEXFilterCondition
        Public Property Column As GridEXColumn
    End Class

End Namespace
