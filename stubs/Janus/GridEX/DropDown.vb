' Stand-in for Janus.Windows.GridEX (Janus GridEX control library): GridEXDropDown, a GridEX
' (the program casts it to GridEX) used as a grid's DropDowns(i) and as a MultiColumnCombo's
' DropDownList. It keeps its own BindingContext, so its current row is its own; GetValue reads it.
Namespace Janus.Windows.GridEX

    Public Class GridEXDropDown
        Inherits GridEX

        Private _displayMember As String = ""
        Private _valueMember As String = ""
        ' Set when the drop-down belongs to a MultiColumnCombo: told when the list or its members change.
        Friend ListChanged As Action

        Friend Sub New(key As String)
            Me.Key = key
            BindingContext = New BindingContext
        End Sub

        Friend ReadOnly Property Key As String

        Public ReadOnly Property Columns As GridEXColumnCollection
            Get
                Return RootTable.Columns
            End Get
        End Property

        Public ReadOnly Property FormatConditions As GridEXFormatConditionCollection
            Get
                Return RootTable.FormatConditions
            End Get
        End Property

        Public Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(value As String)
                _displayMember = If(value, "")
                Rebound()
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(value As String)
                _valueMember = If(value, "")
                Rebound()
            End Set
        End Property

        ' The DisplayMember field of the row whose ValueMember field holds value (Nothing when none).
        Friend Function DisplayText(value As Object) As String
            Dim t = BoundTable()
            If t Is Nothing OrElse value Is Nothing OrElse TypeOf value Is DBNull OrElse Not t.Columns.Contains(_valueMember) OrElse Not t.Columns.Contains(_displayMember) Then Return Nothing
            For Each r As DataRow In t.Rows
                If r.RowState <> DataRowState.Deleted AndAlso DataHelp.SameValue(r(_valueMember), value) Then Return r(_displayMember) & ""
            Next
            Return Nothing
        End Function

        Friend Overrides Sub Rebound()
            If ListChanged IsNot Nothing Then ListChanged()
        End Sub
    End Class

    Public Class GridEXDropDownCollection
        Implements IEnumerable

        Private ReadOnly _list As New List(Of GridEXDropDown)

        ' Drop-downs were defined in the lost layouts; one is made when the code first names it.
        Default Public ReadOnly Property Item(index As Integer) As GridEXDropDown
            Get
                While _list.Count <= index
                    _list.Add(New GridEXDropDown("DropDown" & _list.Count))
                End While
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As GridEXDropDown
            Get
                For Each d In _list
                    If String.Equals(d.Key, key, StringComparison.OrdinalIgnoreCase) Then Return d
                Next
                Dim n = New GridEXDropDown(key)
                _list.Add(n)
                Return n
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
