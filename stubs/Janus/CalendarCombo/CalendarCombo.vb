' Stand-in for Janus.Windows.CalendarCombo (Janus CalendarCombo control), built on a
' DateTimePicker. Value is a Date; BindableValue is the same value for data binding, DBNull when
' the date is empty (IsNullDate), with BindableValueChanged. An empty date shows as blank.
Namespace Janus.Windows.CalendarCombo

    Public Enum DateFormat
        ShortDate = 0
        Custom
        CustomFormat
        DayMonthYear
        ShortDateWithBuddhistMonthNames
        MonthName
    End Enum

    ' The drop-down calendar's designer settings; kept, not used.
    Public Class DropDownCalendar
        Public Property Location As Point
        Public Property Name As String
        Public Property Size As Size
        Public Property TabIndex As Integer
    End Class

    Public Class CalendarCombo
        Inherits Control

        Private WithEvents _picker As New DateTimePicker
        Private _isNull As Boolean
        Private _customFormat As String = ""
        Private _dateFormat As DateFormat = DateFormat.ShortDate
        Private _syncing As Boolean

        Public Event ValueChanged As EventHandler
        Public Event BindableValueChanged As EventHandler
        Public Event CloseUp As EventHandler

        Public Sub New()
            _picker.Dock = DockStyle.Fill
            Controls.Add(_picker)
            Height = _picker.Height
            ApplyFormat()
        End Sub

        Public Property Value As Date
            Get
                Return _picker.Value
            End Get
            Set(value As Date)
                Dim changed = _isNull OrElse value <> _picker.Value
                _isNull = False
                _syncing = True
                _picker.Value = Clamp(value)
                _syncing = False
                ApplyFormat()
                If changed Then RaiseChanged()
            End Set
        End Property

        Public Property BindableValue As Object
            Get
                If _isNull Then Return DBNull.Value
                Return _picker.Value
            End Get
            Set(value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    IsNullDate = True
                Else
                    Me.Value = CDate(value)
                End If
            End Set
        End Property

        Public Property IsNullDate As Boolean
            Get
                Return _isNull
            End Get
            Set(value As Boolean)
                If value = _isNull Then Return
                _isNull = value
                ApplyFormat()
                RaiseChanged()
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return If(_isNull, "", _picker.Text)
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then
                    IsNullDate = True
                ElseIf IsDate(value) Then
                    Me.Value = CDate(value)
                End If
            End Set
        End Property

        Public Property CustomFormat As String
            Get
                Return _customFormat
            End Get
            Set(value As String)
                _customFormat = If(value, "")
                ApplyFormat()
            End Set
        End Property

        Public Property DateFormat As DateFormat
            Get
                Return _dateFormat
            End Get
            Set(value As DateFormat)
                _dateFormat = value
                ApplyFormat()
            End Set
        End Property

        Public Property ShowUpDown As Boolean
            Get
                Return _picker.ShowUpDown
            End Get
            Set(value As Boolean)
                _picker.ShowUpDown = value
            End Set
        End Property

        Public Property ShowDropDown As Boolean = True
        Public Property ShowNullButton As Boolean
        Public Property Nullable As Boolean
        Public ReadOnly Property DropDownCalendar As New DropDownCalendar

        Private Shared Function Clamp(d As Date) As Date
            If d < DateTimePicker.MinimumDateTime Then Return DateTimePicker.MinimumDateTime
            If d > DateTimePicker.MaximumDateTime Then Return DateTimePicker.MaximumDateTime
            Return d
        End Function

        Private Sub ApplyFormat()
            _picker.Format = DateTimePickerFormat.Custom
            If _isNull Then
                _picker.CustomFormat = " "
                Return
            End If
            Select Case _dateFormat
                Case DateFormat.Custom, DateFormat.CustomFormat
                    If _customFormat = "" Then _picker.Format = DateTimePickerFormat.Short Else _picker.CustomFormat = _customFormat
                Case DateFormat.DayMonthYear
                    _picker.CustomFormat = "dd/MM/yyyy"
                Case DateFormat.ShortDateWithBuddhistMonthNames
                    _picker.CustomFormat = "dd MMM yyyy"
                Case DateFormat.MonthName
                    _picker.CustomFormat = "MMMM"
                Case Else
                    _picker.Format = DateTimePickerFormat.Short
            End Select
        End Sub

        Private Sub RaiseChanged()
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
            RaiseEvent BindableValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub Picker_ValueChanged(sender As Object, e As EventArgs) Handles _picker.ValueChanged
            If _syncing Then Return
            If _isNull Then
                _isNull = False
                ApplyFormat()
            End If
            RaiseChanged()
        End Sub

        Private Sub Picker_CloseUp(sender As Object, e As EventArgs) Handles _picker.CloseUp
            RaiseEvent CloseUp(Me, e)
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            _picker.BackColor = BackColor
        End Sub

        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            MyBase.OnForeColorChanged(e)
            _picker.ForeColor = ForeColor
        End Sub
    End Class

End Namespace
