' Stand-in for Janus.Windows.GridEX.GridEX (Janus GridEX grid control), built on a DataGridView.
' It binds to a DataSet table or DataTable through the form's BindingContext (so controls bound to
' the same table follow its current row), shows the RootTable columns, and offers the current-row
' API the program uses (GetValue/SetValue, Move*, RowCount, Delete, UpdateData, GetTotal, Find).
' Row formatting comes from the FormattingRow event and the RootTable's format conditions.
' With TotalRow on, a bar under the grid shows the sums of the columns whose AggregateFunction is
' Sum. Groups and card view are accepted and not shown; sorted or grouped, the grid shows its own view
' of the table in that order, while the form's list keeps the table's order (ShowSorted). Columns and
' drop-downs come from the DesignTimeLayout's string where the form has one (this stand-in's own
' format, Styles.vb); its unbound columns keep their values here per data row (GetValue/SetValue, a
' tick box the user sets).
Imports System.ComponentModel

Namespace Janus.Windows.GridEX

    Public Class GridEX
        Inherits Control
        Implements ISupportInitialize, IColumnOwner

        Private WithEvents _grid As New GridView
        Private _dataSource As Object
        Private _dataMember As String = ""
        Private ReadOnly _ownContext As New BindingContext
        Private ReadOnly _root As New GridEXTable
        Private ReadOnly _formatted As New Dictionary(Of Integer, GridEXRow)
        Private _loaded As IBindingList
        Private _validated As String
        Private _sorted As Boolean
        Private _ownView As DataView
        Private _moving As Boolean
        Private _allowEdit As InheritableBoolean = InheritableBoolean.Default
        Private _allowDelete As InheritableBoolean = InheritableBoolean.Default
        Private _allowAddNew As InheritableBoolean = InheritableBoolean.Default
        Private _borderStyle As BorderStyle = BorderStyle.Sunken
        Private _gridLines As GridLines = GridLines.Both
        Private _rowHeaders As InheritableBoolean = InheritableBoolean.Default
        Private _columnHeaders As InheritableBoolean = InheritableBoolean.Default
        Private _selectionMode As SelectionMode = SelectionMode.SingleSelection
        Private _columnAutoResize As Boolean
        Private _alternatingColors As Boolean
        Private _gridLineColor As Color = Color.Empty
        Private _totalRow As InheritableBoolean = InheritableBoolean.Default
        Private _pushing As Boolean
        Private _inCell As Boolean
        Private _selected As DataRow
        Private _lineFont As Font
        Private ReadOnly _totals As New TotalBar With {.Dock = DockStyle.Bottom, .Height = 20, .Visible = False}

        ' The DataGridView underneath; redraws the total bar with each paint, and asks RowLeaving before
        ' the current row changes (Mono's grid raises no RowValidating then).
        Private Class GridView
            Inherits DataGridView
            Friend Painting As Action
            Friend RowLeaving As Func(Of Boolean)
            Friend Committing As Boolean
            Friend Owner As GridEX
            ' A click on a column header sorts the grid's own view of the table (ShowSorted), not the form's list.
            Public Overrides Sub Sort(dataGridViewColumn As DataGridViewColumn, direction As ListSortDirection)
                Owner.ShowSorted(Sub() MyBase.Sort(dataGridViewColumn, direction))
            End Sub
            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                If Painting IsNot Nothing Then Painting()
                MyBase.OnPaint(e)
            End Sub
            ' Mono's grid makes its new-row line current when its list is emptied, and adds a record for it
            ' (a refill then leaves the current row on that blank record); as in Janus, that line becomes
            ' current only when the user goes to it (not while a handler of a commit reloads the grid).
            Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCellAddress As Boolean, throughMouseClick As Boolean) As Boolean
                Dim toNewRow = AllowUserToAddRows AndAlso rowIndex >= 0 AndAlso rowIndex = NewRowIndex
                If toNewRow AndAlso (Committing OrElse Not ContainsFocus) Then Return False
                If CurrentCell IsNot Nothing AndAlso rowIndex <> CurrentCell.RowIndex AndAlso Not RowLeaving() Then Return False
                ' Going there, Mono's grid puts its list at the line's position, which the list takes as its last
                ' record, and moves to that record: the last record is made current first.
                If toNewRow AndAlso rowIndex > 0 AndAlso DataSource IsNot Nothing Then BindingContext(DataSource, DataMember).Position = rowIndex - 1
                Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCellAddress, throughMouseClick)
            End Function
            ' As in Janus, the new-row line holds no record until the user types into it (Grid_CellBeginEdit
            ' starts one); Mono's grid adds one as soon as the line is current.
            Protected Overrides Sub OnUserAddedRow(e As DataGridViewRowEventArgs)
            End Sub
            ' Mono's grid hands Enter and Tab typed in a cell's editor to the editor alone: as in Janus, they
            ' end the cell and go down or to the next cell.
            Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
                If m.Msg = &H100 AndAlso (CInt(m.WParam) = Keys.Enter OrElse CInt(m.WParam) = Keys.Tab) AndAlso IsCurrentCellInEditMode Then Return ProcessDataGridViewKey(New KeyEventArgs(CType(CInt(m.WParam), Keys) Or ModifierKeys))
                Return MyBase.ProcessKeyPreview(m)
            End Function
            ' As in Janus, the user leaving the grid (for a button) leaves its row too. Mono's grid drops its cell's editor here
            ' while that still has the focus, which leaves the form with none and the control gone to without it: as in Windows,
            ' that control (the form's active one by now) takes the focus first.
            Protected Overrides Sub OnLeave(e As EventArgs)
                If EditingControl IsNot Nothing AndAlso EditingControl.ContainsFocus Then GetContainerControl().ActiveControl.Focus()
                MyBase.OnLeave(e)
                If CurrentCell IsNot Nothing Then RowLeaving()
            End Sub
            ' Mono's grid stays on the column it was scrolled to when its columns go (and fails to draw when that
            ' column is gone): its scroll bar is put back at the start, which its resize reads.
            Friend Sub ScrollToStart()
                Controls.OfType(Of HScrollBar)().Single().Value = 0
                OnResize(EventArgs.Empty)
            End Sub
        End Class

        ' The total row: each summed column's total drawn under that column.
        Private Class TotalBar
            Inherits Control
            Friend Owner As GridEX
            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                MyBase.OnPaint(e)
                e.Graphics.DrawLine(SystemPens.ControlDark, 0, 0, Width, 0)
                For Each c In Owner._root.Columns.List
                    If c.AggregateFunction <> AggregateFunction.Sum OrElse c.ViewColumn Is Nothing OrElse Not c.ViewColumn.Visible Then Continue For
                    Dim r = Owner._grid.GetColumnDisplayRectangle(c.ViewColumn.Index, False)
                    If r.Width <= 0 Then Continue For
                    Dim total = CDec(Owner.GetTotal(c, AggregateFunction.Sum))
                    Dim text = total.ToString(If(c.FormatString = "", "#,##0.00", c.FormatString))
                    Dim border = (Owner._grid.Width - Owner._grid.ClientSize.Width) \ 2
                    TextRenderer.DrawText(e.Graphics, text, Font, New Rectangle(r.X + border, 0, r.Width - 2, Height), ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
                Next
            End Sub
        End Class

        ' A text cell; as in Janus, one the user empties gives its row DBNull (Mono's grid parses "" as a
        ' value, refuses it for a number and keeps the old one).
        Private Class TextCell
            Inherits DataGridViewTextBoxCell
            Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As DataGridViewCellStyle, formattedValueTypeConverter As TypeConverter, valueTypeConverter As TypeConverter) As Object
                If Equals(formattedValue, "") Then Return cellStyle.DataSourceNullValue
                Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
            End Function
        End Class

        Public Sub New()
            _grid.Dock = DockStyle.Fill
            _grid.AutoGenerateColumns = False
            _grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            _grid.MultiSelect = False
            _grid.RowHeadersWidth = 22
            _grid.BackgroundColor = SystemColors.Window
            _grid.Painting = Sub() If _totals.Visible Then _totals.Invalidate()
            _grid.RowLeaving = AddressOf LeavingRow
            _totals.Owner = Me
            _grid.Owner = Me
            Controls.Add(_grid)
            Controls.Add(_totals)
            _root.Columns.Owner = Me
            _root.Changed = Sub()
                                ApplySettings()
                                ApplySort()
                            End Sub
            For Each s In New GridEXFormatStyle() {AlternatingRowFormatStyle, HeaderFormatStyle, RowFormatStyle, SelectedFormatStyle}
                s.Changed = AddressOf ApplySettings
            Next
            ApplySettings()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region "Binding"
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                Rebind()
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return _dataMember
            End Get
            Set(value As String)
                _dataMember = If(value, "")
                Rebind()
            End Set
        End Property

        Public Sub SetDataBinding(dataSource As Object, dataMember As String)
            _dataSource = dataSource
            _dataMember = If(dataMember, "")
            Rebind()
        End Sub

        Private Sub Rebind()
            _selected = Nothing
            _ownView = Nothing
            _grid.DataSource = Nothing
            _grid.DataMember = ""
            For Each c In _root.Columns.List
                c.Values.Clear()
            Next
            _root.Columns.Fill(BoundTable())
            ' A DataSet table that isn't there (yet) shows no rows instead of failing.
            If Manager() IsNot Nothing Then
                ' (Mono's DataGridView empties its DataMember when a shown grid gets a DataSource: set it after.)
                _grid.DataSource = _dataSource
                _grid.DataMember = _dataMember
                ApplySort()
            End If
            Loading()
            Rebound()
        End Sub

        ' Told after every change of the binding (a MultiColumnCombo's list follows it).
        Friend Overridable Sub Rebound()
        End Sub

        Public Sub RetrieveStructure()
            _root.Columns.Clear()
            _root.Columns.Fill(BoundTable())
        End Sub

        ' As in Janus, a grid built again shows its new columns from the first.
        Public Sub ClearStructure()
            _grid.ScrollToStart()
            _root.Columns.Clear()
        End Sub

        ' As in Janus, the current row's pending edit is dropped and the rows are read again.
        Public Sub Refetch()
            _grid.CancelEdit()
            Dim cm = Manager()
            If cm Is Nothing Then Return
            cm.CancelCurrentEdit()
            cm.Refresh()
            If Shown() IsNot cm Then Shown().Refresh()
            _formatted.Clear()
        End Sub

        Public Function UpdateData() As Boolean
            Try
                _grid.EndEdit()
                Dim cm = Shown()
                ' As in Janus, a record being added or with changed values raises AddingRecord or
                ' UpdatingRecord before it is committed; a cancel keeps it uncommitted.
                Dim row = If(cm Is Nothing OrElse cm.Count = 0 OrElse cm.Position < 0, Nothing, TryCast(cm.Current, DataRowView))
                Dim added = row IsNot Nothing AndAlso row.IsNew
                Dim updated = row IsNot Nothing AndAlso Not added AndAlso Changed(row)
                If added OrElse updated Then
                    Dim c As New CancelEventArgs
                    If added Then RaiseEvent AddingRecord(Me, c) Else RaiseEvent UpdatingRecord(Me, c)
                    If c.Cancel Then Return False
                End If
                If cm IsNot Nothing Then cm.EndCurrentEdit()
                If added OrElse updated Then Committed(added)
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Return False
            End Try
        End Function

        ' The CurrencyManager of the bound list, shared with the form's other bindings. A DataMember naming
        ' a field (a drop-down's, as its DisplayMember) is no list: none, and its texts come from the table.
        Private Function Manager() As CurrencyManager
            If _dataSource Is Nothing Then Return Nothing
            Dim bc = If(BindingContext, _ownContext)
            Try
                Return TryCast(bc(_dataSource, _dataMember), CurrencyManager)
            Catch ex As ArgumentException
                Return Nothing
            End Try
        End Function

        ' The CurrencyManager of the rows the grid shows: the form's, or while sorted the grid's own view's.
        Private Function Shown() As CurrencyManager
            If _ownView Is Nothing Then Return Manager()
            Return DirectCast(If(BindingContext, _ownContext)(_ownView, ""), CurrencyManager)
        End Function

        Friend Function BoundTable() As DataTable Implements IColumnOwner.BoundTable
            Return DataHelp.TableOf(_dataSource, _dataMember)
        End Function

        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            If _dataSource IsNot Nothing AndAlso BindingContext IsNot Nothing Then Rebind()
        End Sub
#End Region

#Region "Current row"
        ' Set by a MultiColumnCombo: its selected row instead of the current row (Nothing when none).
        Friend RowSource As Func(Of DataRowView)

        Private Function CurrentRowView() As DataRowView
            If RowSource IsNot Nothing Then Return RowSource()
            If _grid.CurrentRow IsNot Nothing AndAlso _grid.CurrentRow.IsNewRow Then Return Nothing
            Dim cm = Shown()
            If cm Is Nothing OrElse cm.Count = 0 OrElse cm.Position < 0 Then Return Nothing
            Return TryCast(cm.Current, DataRowView)
        End Function

        Public Function GetValue(column As Object) As Object
            Dim u = UnboundColumn(column)
            If u Is Nothing Then Return DataHelp.ValueOf(CurrentRowView(), FieldOf(column))
            ' A tick the user is still making in the current cell counts.
            If _grid.IsCurrentCellInEditMode Then _grid.EndEdit()
            Return u.ValueOf(CurrentRowView())
        End Function

        ' The unbound column (Columns.vb) a column given as GridEXColumn, index or key means, else Nothing.
        Private Function UnboundColumn(column As Object) As GridEXColumn
            Dim c = TryCast(column, GridEXColumn)
            If TypeOf column Is String Then
                c = _root.Columns.Find(CStr(column))
            ElseIf c Is Nothing Then
                Dim n = CInt(column)
                If n >= 0 AndAlso n < _root.Columns.List.Count Then c = _root.Columns.List(n)
            End If
            Return If(c IsNot Nothing AndAlso c.Unbound, c, Nothing)
        End Function

        ' The unbound column shown in the DataGridView's column of that index, else Nothing.
        Private Function UnboundAt(viewIndex As Integer) As GridEXColumn
            For Each c In _root.Columns.List
                If c.Unbound AndAlso c.ViewColumn IsNot Nothing AndAlso c.ViewColumn.Index = viewIndex Then Return c
            Next
            Return Nothing
        End Function

        ' The field behind a column given as GridEXColumn, index, key, field name or "ColumnN".
        Private Function FieldOf(column As Object) As String
            If TypeOf column Is GridEXColumn Then Return DirectCast(column, GridEXColumn).DataMember
            If TypeOf column Is String Then Return _root.Columns.Lookup(CStr(column)).DataMember
            Dim n = CInt(column)
            If n >= 0 AndAlso n < _root.Columns.List.Count AndAlso _root.Columns.List(n).DataMember <> "" Then Return _root.Columns.List(n).DataMember
            Return _root.Columns.Lookup("Column" & n).DataMember
        End Function

        Public Sub SetValue(column As Object, value As Object)
            Dim row = CurrentRowView()
            Dim u = UnboundColumn(column)
            If u IsNot Nothing Then
                If row Is Nothing Then Return
                u.Values(row.Row) = value
                ' The shown cell keeps a copy of what was last put in it: put the new value there too.
                For Each r As DataGridViewRow In _grid.Rows
                    Dim v = TryCast(r.DataBoundItem, DataRowView)
                    If v Is Nothing OrElse v.Row IsNot row.Row OrElse u.ViewColumn Is Nothing Then Continue For
                    _pushing = True
                    Try
                        r.Cells(u.ViewColumn.Index).Value = value
                    Finally
                        _pushing = False
                    End Try
                Next
                Return
            End If
            Dim field = FieldOf(column)
            If row Is Nothing OrElse field = "" OrElse Not row.DataView.Table.Columns.Contains(field) Then Return
            row(field) = If(value, DBNull.Value)
            _grid.Invalidate()
        End Sub

        Public ReadOnly Property RowCount As Integer
            Get
                Dim cm = Shown()
                Return If(cm Is Nothing, 0, cm.Count)
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return RowCount
            End Get
        End Property

        Public Sub MoveTo(position As Integer)
            Dim cm = Shown()
            If cm Is Nothing OrElse cm.Count = 0 Then Return
            cm.Position = Math.Max(0, Math.Min(position, cm.Count - 1))
            ' (On the new-row line the list is at its last record already: the grid goes to the record too.)
            If _grid.CurrentRow IsNot Nothing AndAlso _grid.CurrentRow.IsNewRow Then _grid.CurrentCell = _grid.Rows(cm.Position).Cells(_grid.CurrentCell.ColumnIndex)
        End Sub

        Public Sub MoveFirst()
            MoveTo(0)
        End Sub

        Public Sub MoveLast()
            MoveTo(RowCount - 1)
        End Sub

        Public Sub MoveNext()
            Dim cm = Shown()
            If cm IsNot Nothing Then MoveTo(cm.Position + 1)
        End Sub

        Public Sub MovePrevious()
            Dim cm = Shown()
            If cm IsNot Nothing Then MoveTo(cm.Position - 1)
        End Sub

        ' Starts a new record (when adding is allowed) and makes it the current row; it is
        ' committed to the table when the row is left or UpdateData is called.
        Public Sub MoveToNewRecord()
            Dim cm = Shown()
            If cm Is Nothing OrElse Not _grid.AllowUserToAddRows Then Return
            ' (Mono's DataGridView fails on AddNew while it shows its own new-row line.)
            _grid.AllowUserToAddRows = False
            Try
                cm.AddNew()
            Finally
                ApplySettings()
            End Try
        End Sub

        ' As in Janus, the record current after a delete is the highlighted row. Mono's grid moves its
        ' current cell off a removed row after the list has lost it (the list then stands one record past
        ' the highlighted row) or, towards the new-row line, not at all (the cell stays on the removed
        ' row): the cell is let go before the remove and taken again on the list's current record.
        Public Sub Delete()
            Dim cm = Shown()
            If cm Is Nothing OrElse cm.Count = 0 OrElse cm.Position < 0 Then Return
            Dim col = _grid.CurrentCellAddress.X
            _grid.CurrentCell = Nothing
            cm.RemoveAt(cm.Position)
            If col >= 0 AndAlso cm.Count > 0 Then _grid.CurrentCell = _grid(col, cm.Position)
        End Sub

        Public Function GetRow() As GridEXRow
            If _grid.CurrentRow IsNot Nothing AndAlso _grid.CurrentRow.IsNewRow Then Return New GridEXRow(_root, Nothing, RowType.NewRecord)
            Return MakeRow(CurrentRowView())
        End Function

        Public Function GetRows() As GridEXRow()
            Dim cm = Shown()
            Dim rows As New List(Of GridEXRow)
            If cm IsNot Nothing Then
                For i = 0 To cm.Count - 1
                    rows.Add(MakeRow(TryCast(cm.List(i), DataRowView)))
                Next
            End If
            Return rows.ToArray()
        End Function

        Private Function MakeRow(row As DataRowView) As GridEXRow
            Return New GridEXRow(_root, row, If(row IsNot Nothing AndAlso row.IsNew, RowType.NewRecord, RowType.Record))
        End Function

        ' Moves to the first row from startRow on (direction 1 forward, -1 backward) whose value
        ' meets the condition; False when there is none.
        Public Function Find(column As GridEXColumn, conditionOperator As ConditionOperator, value As Object, Optional startRow As Integer = -1, Optional direction As Integer = 1) As Boolean
            Dim cm = Shown()
            If cm Is Nothing OrElse column Is Nothing OrElse cm.Count = 0 Then Return False
            Dim stepBy = If(direction < 0, -1, 1)
            Dim i = If(startRow < 0, If(stepBy > 0, 0, cm.Count - 1), startRow)
            While i >= 0 AndAlso i < cm.Count
                If DataHelp.SameValue(DataHelp.ValueOf(TryCast(cm.List(i), DataRowView), column.DataMember), value) Then
                    cm.Position = i
                    Return True
                End If
                i += stepBy
            End While
            Return False
        End Function

        Public Function GetTotal(column As GridEXColumn, aggregateFunction As AggregateFunction) As Object
            Dim cm = Manager()
            Dim sum As Decimal = 0
            If cm Is Nothing OrElse column Is Nothing Then Return sum
            For i = 0 To cm.Count - 1
                Dim v = DataHelp.ValueOf(TryCast(cm.List(i), DataRowView), column.DataMember)
                If v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso IsNumeric(v) Then sum += CDec(v)
            Next
            Return sum
        End Function

        Public Property CurrentColumn As GridEXColumn
            Get
                If _grid.CurrentCell Is Nothing Then Return Nothing
                For Each c As GridEXColumn In _root.Columns
                    If c.ViewColumn Is _grid.Columns(_grid.CurrentCell.ColumnIndex) Then Return c
                Next
                Return Nothing
            End Get
            Set(value As GridEXColumn)
                If value Is Nothing OrElse value.ViewColumn Is Nothing OrElse _grid.CurrentRow Is Nothing Then Return
                If value.ViewColumn.Visible Then _grid.CurrentCell = _grid.CurrentRow.Cells(value.ViewColumn.Index)
            End Set
        End Property
#End Region

#Region "Columns"
        Public ReadOnly Property RootTable As GridEXTable
            Get
                Return _root
            End Get
        End Property

        Public ReadOnly Property DropDowns As New GridEXDropDownCollection

        Private Sub ColumnsChanged() Implements IColumnOwner.ColumnsChanged
            _formatted.Clear()
            _grid.Columns.Clear()
            For Each c In _root.Columns.List
                c.ViewColumn = Nothing
                ColumnChanged(c)
            Next
            ApplySort()
        End Sub

        Private Sub ColumnChanged(c As GridEXColumn) Implements IColumnOwner.ColumnChanged
            If c.Owner IsNot _root.Columns Then Return
            Dim at = _grid.Columns.Count
            ' (Mono's grid binds a column to its field only when the column is added: one given another field is made anew in its place.)
            If c.ViewColumn IsNot Nothing AndAlso c.ViewColumn.DataPropertyName <> c.DataMember Then
                at = c.ViewColumn.Index
                _grid.Columns.Remove(c.ViewColumn)
                c.ViewColumn = Nothing
            End If
            If c.ViewColumn Is Nothing Then
                c.ViewColumn = If(c.ColumnType = ColumnType.CheckBox, New DataGridViewCheckBoxColumn(), DirectCast(New DataGridViewTextBoxColumn() With {.CellTemplate = New TextCell}, DataGridViewColumn))
                c.ViewColumn.Name = c.Key
                c.ViewColumn.SortMode = If(AutomaticSort, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
                ' (Mono's grid binds a column to its field when the column is added, not after.)
                c.ViewColumn.DataPropertyName = c.DataMember
                _grid.Columns.Insert(at, c.ViewColumn)
            End If
            Dim v = c.ViewColumn
            v.DataPropertyName = c.DataMember
            v.HeaderText = c.Caption
            v.Visible = c.Visible
            v.Width = Math.Max(c.Width, 2)
            v.FillWeight = Math.Max(c.Width, 1)
            v.ReadOnly = c.EditType = EditType.NoEdit
            v.DefaultCellStyle.Format = c.FormatString
            If Not c.CellStyle.BackColor.IsEmpty Then v.DefaultCellStyle.BackColor = c.CellStyle.BackColor
            If Not c.CellStyle.ForeColor.IsEmpty Then v.DefaultCellStyle.ForeColor = c.CellStyle.ForeColor
            If c.FormatString <> "" Then v.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End Sub

        Private Sub ApplySort()
            Dim table = BoundTable()
            Dim cm = Manager()
            If table Is Nothing OrElse cm Is Nothing OrElse Not TypeOf cm.List Is DataView Then Return
            ' Rows are kept in group order (groups are not drawn), then in sort-key order.
            Dim parts As New List(Of String)
            For Each g In _root.Groups.List
                If g.Column IsNot Nothing AndAlso table.Columns.Contains(g.Column.DataMember) Then parts.Add("[" & g.Column.DataMember & "]")
            Next
            For Each k In _root.SortKeys.List
                If k.Column IsNot Nothing AndAlso table.Columns.Contains(k.Column.DataMember) Then parts.Add("[" & k.Column.DataMember & "]")
            Next
            If parts.Count > 0 Then
                ShowSorted(Sub() _ownView.Sort = String.Join(",", parts))
            ElseIf _sorted Then
                ShowSorted(Nothing)
            End If
            _sorted = parts.Count > 0
        End Sub

        ' Sorted or grouped (sort orders the grid's own view), the grid shows its own view of the table and the
        ' form's list keeps its order, as the code reads the table's row at the form's position; the current row
        ' stays, and the form's position and the grid's current row follow each other. Unsorted (Nothing), the
        ' grid shows the form's list.
        Private Sub ShowSorted(sort As Action)
            Dim cm = Manager()
            Dim list = TryCast(If(cm Is Nothing, Nothing, cm.List), DataView)
            If list Is Nothing OrElse sort Is Nothing AndAlso _ownView Is Nothing Then Return
            _moving = True
            Try
                If sort Is Nothing OrElse _ownView Is Nothing Then
                    _ownView = If(sort Is Nothing, Nothing, New DataView(list.Table, list.RowFilter, list.Sort, list.RowStateFilter))
                    ' (Mono's grid given a DataSource empties its DataMember before letting go of its list, so it kept the form's list: it lets go first.)
                    _grid.DataSource = Nothing
                    _grid.DataSource = If(_ownView, _dataSource)
                    _grid.DataMember = If(_ownView Is Nothing, _dataMember, "")
                    If _ownView IsNot Nothing Then AddHandler Shown().CurrentChanged, AddressOf FollowGrid
                    RemoveHandler cm.PositionChanged, AddressOf FollowList
                    AddHandler cm.PositionChanged, AddressOf FollowList
                    Loading()
                End If
                If sort IsNot Nothing Then sort()
            Finally
                _moving = False
            End Try
            FollowList(cm, EventArgs.Empty)
        End Sub

        Private Sub FollowList(sender As Object, e As EventArgs)
            Dim cm = Manager()
            If _moving OrElse _ownView Is Nothing OrElse cm Is Nothing OrElse cm.Count = 0 OrElse cm.Position < 0 Then Return
            Dim at = IndexOf(_ownView, DirectCast(cm.Current, DataRowView).Row)
            If at >= 0 Then Shown().Position = at
        End Sub

        Private Sub FollowGrid(sender As Object, e As EventArgs)
            Dim own = Shown()
            If _moving OrElse _ownView Is Nothing OrElse sender IsNot own OrElse own.Count = 0 OrElse own.Position < 0 Then Return
            Dim at = IndexOf(Manager().List, DirectCast(own.Current, DataRowView).Row)
            If at >= 0 Then Manager().Position = at
        End Sub

        ' The index of the table's row in a list of its rows' views, -1 when it is not there.
        Private Shared Function IndexOf(list As IList, row As DataRow) As Integer
            For i = 0 To list.Count - 1
                If DirectCast(list(i), DataRowView).Row Is row Then Return i
            Next
            Return -1
        End Function
#End Region

#Region "Row formatting and events"
        Public Event FormattingRow As EventHandler(Of RowLoadEventArgs)
        Public Event SelectionChanged As EventHandler
        Public Event AddingRecord As CancelEventHandler
        Public Event RecordAdded As EventHandler
        Public Event UpdatingRecord As CancelEventHandler
        Public Event RecordUpdated As EventHandler
        Public Event DeletingRecords As CancelEventHandler
        Public Event UpdatingCell As EventHandler(Of UpdatingCellEventArgs)
        Public Event CellUpdated As EventHandler(Of ColumnActionEventArgs)
        Public Event ColumnButtonClick As EventHandler(Of ColumnActionEventArgs)
        Public Event DropDown As EventHandler(Of ColumnActionEventArgs)
        Public Event InitCustomEdit As EventHandler(Of InitCustomEditEventArgs)
        Public Event EndCustomEdit As EventHandler(Of EndCustomEditEventArgs)
        Public Event ExpandingRow As EventHandler(Of RowActionCancelEventArgs)

        ' As in Janus, a row raises FormattingRow when it is loaded (first shown), and again when the shown list
        ' is loaded anew (a new binding, a reload, a sort, Refetch) or the row's data change; not for a repaint.
        Private Sub Loading()
            If _loaded IsNot Nothing Then RemoveHandler _loaded.ListChanged, AddressOf ListChanged
            _loaded = If(Shown() Is Nothing, Nothing, TryCast(Shown().List, IBindingList))
            If _loaded IsNot Nothing Then AddHandler _loaded.ListChanged, AddressOf ListChanged
            _formatted.Clear()
        End Sub

        Private Sub ListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemChanged Then _formatted.Remove(e.NewIndex) Else _formatted.Clear()
        End Sub

        Private Function FormattedRow(index As Integer) As GridEXRow
            Dim r As GridEXRow = Nothing
            If _formatted.TryGetValue(index, r) Then Return r
            Dim cm = Shown()
            If cm Is Nothing OrElse index >= cm.Count Then Return Nothing
            r = MakeRow(TryCast(cm.List(index), DataRowView))
            RaiseEvent FormattingRow(Me, New RowLoadEventArgs(r))
            _formatted(index) = r
            Return r
        End Function

        Private Sub Grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles _grid.CellFormatting
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim r = FormattedRow(e.RowIndex)
            If r Is Nothing Then Return
            For Each fc In _root.FormatConditions.List
                If fc.Matches(r.DataRow) Then
                    If Not fc.FormatStyle.BackColor.IsEmpty Then e.CellStyle.BackColor = fc.FormatStyle.BackColor
                    If Not fc.FormatStyle.ForeColor.IsEmpty Then e.CellStyle.ForeColor = fc.FormatStyle.ForeColor
                End If
            Next
            For Each c In _root.Columns.List
                If c.DropDown IsNot Nothing AndAlso c.ViewColumn IsNot Nothing AndAlso c.ViewColumn.Index = e.ColumnIndex Then
                    Dim text = c.DropDown.DisplayText(e.Value)
                    If text IsNot Nothing Then
                        e.Value = text
                        e.FormattingApplied = True
                    End If
                End If
            Next
            For Each cell In r.Cells.Cells.Values
                If cell.TextSet AndAlso cell.Column.ViewColumn IsNot Nothing AndAlso cell.Column.ViewColumn.Index = e.ColumnIndex Then
                    e.Value = cell.Text
                    e.FormattingApplied = True
                End If
            Next
        End Sub

        Private Sub Grid_SelectionChanged(sender As Object, e As EventArgs) Handles _grid.SelectionChanged
            ' Raised once a row becomes current: a grid with no rows (an empty table bound, the
            ' grid closing) has no selection to change. As in Janus, the row is then the bound
            ' list's current one and the boxes bound to it show its values (the DataGridView
            ' changes its selection twice per move, before those bindings are pushed).
            Dim cm = Shown()
            If _moving OrElse _grid.CurrentRow Is Nothing OrElse cm Is Nothing OrElse cm.Count = 0 Then Return
            If _grid.CurrentRow.Index <> cm.Position Then Return
            Dim row = TryCast(cm.Current, DataRowView)
            If row IsNot Nothing AndAlso _selected Is row.Row Then Return
            _selected = If(row Is Nothing, Nothing, row.Row)
            For Each b As Binding In Manager().Bindings
                b.ReadValue()
            Next
            RaiseEvent SelectionChanged(Me, e)
        End Sub

        ' A cell the user edits puts its row in edit: the typed value reaches the table only when the
        ' record is committed, after UpdatingRecord.
        Private Sub Grid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles _grid.CellBeginEdit
            Dim row = TryCast(_grid.Rows(e.RowIndex).DataBoundItem, DataRowView)
            If row IsNot Nothing AndAlso Not row.IsNew Then row.BeginEdit()
            ' Typing into the new-row line starts its record, and the edit goes on in that record's cell.
            If Not _grid.Rows(e.RowIndex).IsNewRow Then Return
            e.Cancel = True
            MoveToNewRecord()
            _grid.CurrentCell = _grid.CurrentRow.Cells(e.ColumnIndex)
            _grid.BeginEdit(True)
        End Sub

        ' As in Janus, a value the user changed raises UpdatingCell before it reaches the row (GetValue
        ' still reads the old value); a cancel drops it and keeps the cell. Not raised again while a
        ' handler runs (its GetValue of an unbound column ends the edit; a Refetch cancels it).
        Private Sub Grid_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles _grid.CellValidating
            Dim cell = _grid.CurrentCell
            If _inCell OrElse Equals(cell.EditedFormattedValue, cell.FormattedValue) Then Return
            Dim c As New UpdatingCellEventArgs
            _inCell = True
            RaiseEvent UpdatingCell(Me, c)
            _inCell = False
            If c.Cancel Then _grid.CancelEdit()
            e.Cancel = c.Cancel
        End Sub

        ' As in Janus, a row with changed values raises UpdatingRecord before it is committed when the
        ' user leaves it (a key, a click on another row); a cancel drops the changes and keeps the row.
        ' A new row with values raises AddingRecord (a cancel keeps the row); one left blank is dropped.
        ' RecordUpdated or RecordAdded follow the commit, before the move; a handler that reloads the
        ' grid ends the move.
        Private Function LeavingRow() As Boolean
            If _grid.IsCurrentCellInEditMode AndAlso Not _grid.EndEdit() Then Return False
            Dim row = TryCast(_grid.CurrentRow.DataBoundItem, DataRowView)
            If row Is Nothing OrElse Not row.IsNew AndAlso Not Changed(row) Then Return True
            Dim added = row.IsNew
            If added AndAlso row.Row.Table.Columns.Cast(Of DataColumn)().All(Function(col) col.AutoIncrement OrElse Equals(row.Row(col), col.DefaultValue)) Then
                row.CancelEdit()
                Return True
            End If
            Dim c As New CancelEventArgs
            If added Then RaiseEvent AddingRecord(Me, c) Else RaiseEvent UpdatingRecord(Me, c)
            If c.Cancel Then
                If Not added Then row.CancelEdit()
                Return False
            End If
            row.EndEdit()
            Committed(added)
            Dim now = If(_grid.CurrentRow Is Nothing, Nothing, TryCast(_grid.CurrentRow.DataBoundItem, DataRowView))
            Return now IsNot Nothing AndAlso now.Row Is row.Row
        End Function

        ' As in Janus, a record counts as updated when a value of it was changed, not when its edit was only begun.
        Private Shared Function Changed(row As DataRowView) As Boolean
            Return row.Row.HasVersion(DataRowVersion.Proposed) AndAlso row.Row.Table.Columns.Cast(Of DataColumn)().Any(Function(c) Not Equals(row.Row(c, DataRowVersion.Proposed), row.Row(c, DataRowVersion.Current)))
        End Function

        ' As in Janus, RecordAdded or RecordUpdated follow a committed record.
        Private Sub Committed(added As Boolean)
            _grid.Committing = True
            Try
                If added Then
                    ' (Mono's grid adds a second, unbound line for a committed new record: its lines are read again.)
                    Shown().Refresh()
                    RaiseEvent RecordAdded(Me, EventArgs.Empty)
                Else
                    RaiseEvent RecordUpdated(Me, EventArgs.Empty)
                End If
            Finally
                _grid.Committing = False
            End Try
        End Sub

        Private Sub Grid_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles _grid.RowValidating
            Dim row = TryCast(If(e.RowIndex < _grid.Rows.Count, _grid.Rows(e.RowIndex).DataBoundItem, Nothing), DataRowView)
            If row Is Nothing Then Return
            Dim c As New CancelEventArgs
            If row.IsNew Then
                RaiseEvent AddingRecord(Me, c)
                _validated = If(c.Cancel, Nothing, "added")
            ElseIf row.IsEdit Then
                RaiseEvent UpdatingRecord(Me, c)
                _validated = If(c.Cancel, Nothing, "updated")
            End If
            e.Cancel = c.Cancel
        End Sub

        Private Sub Grid_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.RowValidated
            Dim kind = _validated
            _validated = Nothing
            If kind = "added" Then RaiseEvent RecordAdded(Me, EventArgs.Empty)
            If kind = "updated" Then RaiseEvent RecordUpdated(Me, EventArgs.Empty)
        End Sub

        Private Sub Grid_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles _grid.UserDeletingRow
            Dim c As New CancelEventArgs
            RaiseEvent DeletingRecords(Me, c)
            e.Cancel = c.Cancel
        End Sub

        Private Sub Grid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.CellValueChanged
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim u = UnboundAt(e.ColumnIndex)
            Dim row = If(u Is Nothing, Nothing, TryCast(_grid.Rows(e.RowIndex).DataBoundItem, DataRowView))
            If row IsNot Nothing Then u.Values(row.Row) = _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            If _pushing Then Return
            For Each c In _root.Columns.List
                If c.ViewColumn IsNot Nothing AndAlso c.ViewColumn.Index = e.ColumnIndex Then RaiseEvent CellUpdated(Me, New ColumnActionEventArgs(c))
            Next
        End Sub

        ' An unbound cell the DataGridView holds no value for shows the kept one.
        Private Sub Grid_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles _grid.CellValueNeeded
            Dim u = UnboundAt(e.ColumnIndex)
            If u Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex >= _grid.Rows.Count Then Return
            e.Value = u.ValueOf(TryCast(_grid.Rows(e.RowIndex).DataBoundItem, DataRowView))
        End Sub

        Private Sub Grid_DoubleClick(sender As Object, e As EventArgs) Handles _grid.DoubleClick
            OnDoubleClick(e)
        End Sub

        Private Sub Grid_Click(sender As Object, e As EventArgs) Handles _grid.Click
            OnClick(e)
        End Sub

        Private Sub Grid_KeyUp(sender As Object, e As KeyEventArgs) Handles _grid.KeyUp
            OnKeyUp(e)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            _grid.Focus()
        End Sub

        Protected Overrides Sub OnContextMenuChanged(e As EventArgs)
            MyBase.OnContextMenuChanged(e)
            _grid.ContextMenu = ContextMenu
        End Sub

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            _grid.ContextMenuStrip = ContextMenuStrip
        End Sub
#End Region

#Region "Appearance"
        Private Shared Function IsOn(table As InheritableBoolean, grid As InheritableBoolean, byDefault As Boolean) As Boolean
            If table <> InheritableBoolean.Default Then Return table = InheritableBoolean.True
            If grid <> InheritableBoolean.Default Then Return grid = InheritableBoolean.True
            Return byDefault
        End Function

        Private Sub ApplySettings()
            _grid.ReadOnly = Not IsOn(_root.AllowEdit, _allowEdit, True)
            _grid.AllowUserToAddRows = IsOn(_root.AllowAddNew, _allowAddNew, False)
            _grid.AllowUserToDeleteRows = IsOn(_root.AllowDelete, _allowDelete, False)
            Select Case _borderStyle
                Case BorderStyle.None : _grid.BorderStyle = System.Windows.Forms.BorderStyle.None
                Case BorderStyle.Flat, BorderStyle.FixedSingle, BorderStyle.SingleBorder : _grid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                Case Else : _grid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            End Select
            Select Case _gridLines
                Case GridLines.None : _grid.CellBorderStyle = DataGridViewCellBorderStyle.None
                Case GridLines.Horizontal : _grid.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
                Case GridLines.Vertical : _grid.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                Case Else : _grid.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End Select
            If Not _gridLineColor.IsEmpty Then _grid.GridColor = _gridLineColor
            _grid.RowHeadersVisible = _rowHeaders = InheritableBoolean.True
            _grid.ColumnHeadersVisible = _columnHeaders <> InheritableBoolean.False
            _grid.MultiSelect = _selectionMode = SelectionMode.MultipleSelection
            _grid.AutoSizeColumnsMode = If(_columnAutoResize, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            ' As in Janus, columns sized to the grid have no horizontal scroll bar: Mono's filled columns leave no room
            ' for a vertical one, so with rows just short of the grid's height each bar showed and hid the other for ever.
            _grid.ScrollBars = If(_columnAutoResize, ScrollBars.Vertical, ScrollBars.Both)
            ' Rows as tall as a line of the font (as in Janus): Mono draws no text in a cell whose line does
            ' not fit, and a Thai line is taller than its 22-pixel rows leave the first one without headers.
            ' Measured once for each font, not on every setting.
            If _lineFont IsNot Font Then
                _lineFont = Font
                _grid.RowTemplate.Height = TextRenderer.MeasureText("ก", Font).Height + 5
            End If
            Dim alt = If(_alternatingColors AndAlso Not AlternatingRowFormatStyle.BackColor.IsEmpty, AlternatingRowFormatStyle.BackColor, Color.Empty)
            _grid.AlternatingRowsDefaultCellStyle.BackColor = alt
            If Not RowFormatStyle.BackColor.IsEmpty Then _grid.DefaultCellStyle.BackColor = RowFormatStyle.BackColor
            If Not RowFormatStyle.ForeColor.IsEmpty Then _grid.DefaultCellStyle.ForeColor = RowFormatStyle.ForeColor
            If Not SelectedFormatStyle.BackColor.IsEmpty Then _grid.DefaultCellStyle.SelectionBackColor = SelectedFormatStyle.BackColor
            If Not SelectedFormatStyle.ForeColor.IsEmpty Then _grid.DefaultCellStyle.SelectionForeColor = SelectedFormatStyle.ForeColor
            If Not HeaderFormatStyle.BackColor.IsEmpty Then
                _grid.EnableHeadersVisualStyles = False
                _grid.ColumnHeadersDefaultCellStyle.BackColor = HeaderFormatStyle.BackColor
            End If
            If Not HeaderFormatStyle.ForeColor.IsEmpty Then _grid.ColumnHeadersDefaultCellStyle.ForeColor = HeaderFormatStyle.ForeColor
        End Sub

        Public Property AllowEdit As InheritableBoolean
            Get
                Return _allowEdit
            End Get
            Set(value As InheritableBoolean)
                _allowEdit = value
                ApplySettings()
            End Set
        End Property

        Public Property AllowDelete As InheritableBoolean
            Get
                Return _allowDelete
            End Get
            Set(value As InheritableBoolean)
                _allowDelete = value
                ApplySettings()
            End Set
        End Property

        Public Property AllowAddNew As InheritableBoolean
            Get
                Return _allowAddNew
            End Get
            Set(value As InheritableBoolean)
                _allowAddNew = value
                ApplySettings()
            End Set
        End Property

        Public Property BorderStyle As BorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyle)
                _borderStyle = value
                ApplySettings()
            End Set
        End Property

        Public Property GridLines As GridLines
            Get
                Return _gridLines
            End Get
            Set(value As GridLines)
                _gridLines = value
                ApplySettings()
            End Set
        End Property

        Public Property GridLineColor As Color
            Get
                Return _gridLineColor
            End Get
            Set(value As Color)
                _gridLineColor = value
                ApplySettings()
            End Set
        End Property

        Public Property RowHeaders As InheritableBoolean
            Get
                Return _rowHeaders
            End Get
            Set(value As InheritableBoolean)
                _rowHeaders = value
                ApplySettings()
            End Set
        End Property

        Public Property ColumnHeaders As InheritableBoolean
            Get
                Return _columnHeaders
            End Get
            Set(value As InheritableBoolean)
                _columnHeaders = value
                ApplySettings()
            End Set
        End Property

        Public Property SelectionMode As SelectionMode
            Get
                Return _selectionMode
            End Get
            Set(value As SelectionMode)
                _selectionMode = value
                ApplySettings()
            End Set
        End Property

        Public Property ColumnAutoResize As Boolean
            Get
                Return _columnAutoResize
            End Get
            Set(value As Boolean)
                _columnAutoResize = value
                ApplySettings()
            End Set
        End Property

        Public Property AlternatingColors As Boolean
            Get
                Return _alternatingColors
            End Get
            Set(value As Boolean)
                _alternatingColors = value
                ApplySettings()
            End Set
        End Property

        Public ReadOnly Property AlternatingRowFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property HeaderFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property RowFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property SelectedFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property GroupRowFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property RowWithErrorsFormatStyle As New GridEXFormatStyle
        Public ReadOnly Property ControlStyle As New GridEXControlStyle
        Public ReadOnly Property EditorsControlStyle As New EditorsControlStyle

        Private _layout As GridEXLayout
        ' A layout string of this stand-in's own (Styles.vb) gives the columns and drop-downs.
        Public Property DesignTimeLayout As GridEXLayout
            Get
                Return _layout
            End Get
            Set(value As GridEXLayout)
                _layout = value
                If value IsNot Nothing Then value.Apply(_root.Columns, DropDowns)
            End Set
        End Property
        Public Property TotalRow As InheritableBoolean
            Get
                Return _totalRow
            End Get
            Set(value As InheritableBoolean)
                _totalRow = value
                _totals.Visible = value = InheritableBoolean.True
            End Set
        End Property

        Public Property GroupByBoxVisible As Boolean
        Public Property RecordNavigator As Boolean
        Public Property RecordNavigatorText As String
        Public Property EmptyRows As Boolean
        Public Property GridLineStyle As GridLineStyle
        Public Property FlatBorderColor As Color
        Public Property FlatBorderInHeaders As Boolean
        Public Property HasEditorsControlStyle As Boolean
        Public Property ThemedAreas As ThemedArea
        Public Property GroupMode As GroupMode
        Public Property RepeatHeaders As InheritableBoolean
        Public Property AutomaticSort As Boolean = True
        Public Property ExternalImageList As ImageList
        Public Property FilterMode As FilterMode
        Public Property CardWidth As Integer
        Public Property View As View
        Public Property TableSpacing As Integer
        Public Property ExpandableCards As Boolean
        Public Property BlendColor As Color
#End Region

    End Class

End Namespace
