' Stand-in for Janus.Windows.GridEX.EditControls.MultiColumnCombo (Janus GridEX edit controls),
' built on a ComboBox. The list comes from DropDownList (a GridEXDropDown: DataSource/DataMember
' or SetDataBinding, DisplayMember, ValueMember); Value is the ValueMember field of the selected
' row, bindable through DataBindings with ValueChanged. DropDownList.GetValue reads the selected row;
' DesignTimeLayout goes to DropDownList (GridEX.DesignTimeLayout).
Namespace Janus.Windows.GridEX.EditControls

    Public Class MultiColumnCombo
        Inherits Control

        Private WithEvents _combo As New ComboBox
        Private ReadOnly _list As New GridEXDropDown("DropDownList")
        Private _view As IList
        Private _value As Object
        Private _syncing As Boolean

        Public Event ValueChanged As EventHandler
        Public Event CloseUp As EventHandler
        Public Event DropDown As EventHandler

        Public Sub New()
            _combo.Dock = DockStyle.Fill
            _combo.DropDownStyle = ComboBoxStyle.DropDown
            _combo.BindingContext = New BindingContext
            Controls.Add(_combo)
            Height = _combo.Height
            _list.ListChanged = AddressOf RebindCombo
            _list.RowSource = AddressOf SelectedRow
        End Sub

        Public ReadOnly Property DropDownList As GridEXDropDown
            Get
                Return _list
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return _list.DataSource
            End Get
            Set(value As Object)
                _list.DataSource = value
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return _list.DataMember
            End Get
            Set(value As String)
                _list.DataMember = value
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return _list.DisplayMember
            End Get
            Set(value As String)
                _list.DisplayMember = value
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return _list.ValueMember
            End Get
            Set(value As String)
                _list.ValueMember = value
            End Set
        End Property

        Public Sub SetDataBinding(dataSource As Object, dataMember As String)
            _list.SetDataBinding(dataSource, dataMember)
        End Sub

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                If TypeOf value Is DBNull Then value = Nothing
                Dim changed = Not DataHelp.SameValue(_value, value)
                _value = value
                _syncing = True
                SelectValue()
                _syncing = False
                If changed Then OnValueChanged(EventArgs.Empty)
                ' .NET's EndCurrentEdit writes a bound control's changed value to the record; Mono's doesn't, so a
                ' value the code sets (a new loan's first loan type) is written at once where the record differs.
                For Each b As Binding In DataBindings
                    Dim record = TryCast(If(b.IsBinding, b.BindingManagerBase.Current, Nothing), DataRowView)
                    If String.Equals(b.PropertyName, "Value", StringComparison.OrdinalIgnoreCase) AndAlso record IsNot Nothing AndAlso Not DataHelp.SameValue(DataHelp.ValueOf(record, b.BindingMemberInfo.BindingField), value) Then b.WriteValue()
                Next
            End Set
        End Property

        Protected Overridable Sub OnValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Public Overrides Property Text As String
            Get
                Return _combo.Text
            End Get
            Set(value As String)
                value = If(value, "")
                Dim i = If(_view Is Nothing OrElse value = "", -1, _combo.FindStringExact(value))
                If i >= 0 Then
                    ' A row that came into the bound table after binding can stand selected with no text shown: it is selected afresh.
                    If _combo.SelectedIndex = i AndAlso _combo.Text <> value Then
                        _syncing = True
                        _combo.SelectedIndex = -1
                        _syncing = False
                    End If
                    _combo.SelectedIndex = i
                Else
                    _syncing = True
                    _combo.SelectedIndex = -1
                    If value <> "" Then _combo.Text = value
                    _syncing = False
                    If _value IsNot Nothing Then
                        _value = Nothing
                        OnValueChanged(EventArgs.Empty)
                    End If
                End If
            End Set
        End Property

        ' The layout gives the DropDownList's columns (the "ColumnN" keys GetValue reads).
        Public Property DesignTimeLayout As GridEXLayout
            Get
                Return _list.DesignTimeLayout
            End Get
            Set(value As GridEXLayout)
                _list.DesignTimeLayout = value
            End Set
        End Property
        Public ReadOnly Property ControlStyle As New EditorsControlStyle
        Public Property ImageVerticalAlignment As ImageVerticalAlignment

        Private Function Field(name As String) As String
            Dim t = _list.BoundTable()
            If t IsNot Nothing AndAlso Not String.IsNullOrEmpty(name) AndAlso t.Columns.Contains(name) Then Return name
            Return ""
        End Function

        Private Function DisplayField() As String
            Dim f = Field(_list.DisplayMember)
            If f = "" Then f = Field(_list.ValueMember)
            Return f
        End Function

        Private Function ValueField() As String
            Dim f = Field(_list.ValueMember)
            If f = "" Then f = DisplayField()
            Return f
        End Function

        Private Function SelectedRow() As DataRowView
            If _view Is Nothing OrElse _combo.SelectedIndex < 0 OrElse _combo.SelectedIndex >= _view.Count Then Return Nothing
            Return TryCast(_view(_combo.SelectedIndex), DataRowView)
        End Function

        ' The combo shows the drop-down's list (the rows its GridEX holds).
        Private Sub RebindCombo()
            _syncing = True
            Try
                _combo.DataSource = Nothing
                _view = Nothing
                If _list.BoundTable() IsNot Nothing Then
                    _view = DirectCast(_list.BindingContext(_list.DataSource, _list.DataMember), CurrencyManager).List
                    If DisplayField() <> "" Then _combo.DisplayMember = DisplayField()
                    If ValueField() <> "" Then _combo.ValueMember = ValueField()
                    _combo.DataSource = _view
                End If
                SelectValue()
            Finally
                _syncing = False
            End Try
        End Sub

        ' Selects the row whose value field equals Value (none when there is no such row).
        Private Sub SelectValue()
            Dim index = -1
            Dim f = ValueField()
            If _view IsNot Nothing AndAlso f <> "" AndAlso _value IsNot Nothing Then
                For i = 0 To _view.Count - 1
                    If DataHelp.SameValue(DataHelp.ValueOf(TryCast(_view(i), DataRowView), f), _value) Then
                        index = i
                        Exit For
                    End If
                Next
            End If
            _combo.SelectedIndex = index
        End Sub

        Private Sub Combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _combo.SelectedIndexChanged
            If _syncing Then Return
            Dim row = SelectedRow()
            Dim v = If(row Is Nothing, Nothing, DataHelp.ValueOf(row, ValueField()))
            If TypeOf v Is DBNull Then v = Nothing
            If Not DataHelp.SameValue(_value, v) Then
                _value = v
                OnValueChanged(EventArgs.Empty)
            End If
        End Sub

        ' Typed text selects the row it names, or clears the value.
        Private Sub Combo_Leave(sender As Object, e As EventArgs) Handles _combo.Leave
            If _combo.SelectedIndex < 0 OrElse _combo.Text <> _combo.GetItemText(_combo.SelectedItem) Then Text = _combo.Text
        End Sub

        Private Sub Combo_TextChanged(sender As Object, e As EventArgs) Handles _combo.TextChanged
            OnTextChanged(e)
        End Sub

        Private Sub Combo_Click(sender As Object, e As EventArgs) Handles _combo.Click
            OnClick(e)
        End Sub

        Private Sub Combo_DropDown(sender As Object, e As EventArgs) Handles _combo.DropDown
            RaiseEvent DropDown(Me, e)
        End Sub

        Private Sub Combo_DropDownClosed(sender As Object, e As EventArgs) Handles _combo.DropDownClosed
            RaiseEvent CloseUp(Me, e)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            _combo.Focus()
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            _combo.BackColor = BackColor
        End Sub

        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            MyBase.OnForeColorChanged(e)
            _combo.ForeColor = ForeColor
        End Sub
    End Class

End Namespace
