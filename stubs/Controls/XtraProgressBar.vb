' Stand-in for GotXtraCC.XtraProgressBar (third-party progress bar control, not available):
' a percent bar from 0 to BarMax that shows TextBegin followed by the percentage.
Imports System.Drawing.Drawing2D

Namespace GotXtraCC
    Public Class XtraProgressBar
        Inherits Control

        Private _value As Integer
        Private _max As Integer = 100
        Private _textBegin As String = ""
        Private _borderStyle As BorderStyle = BorderStyle.None

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor1 = Color.White
            BackColor2 = Color.LightGray
            BarColor1 = Color.White
            BarColor2 = Color.SteelBlue
        End Sub

        Public Property BackColor1 As Color
        Public Property BackColor2 As Color
        Public Property BarColor1 As Color
        Public Property BarColor2 As Color

        Public Property BorderStyle As BorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyle)
                _borderStyle = value
                Invalidate()
            End Set
        End Property

        Public Property BarMax As Integer
            Get
                Return _max
            End Get
            Set(value As Integer)
                _max = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Current value, kept between 0 and BarMax.</summary>
        Public Property BarValue As Integer
            Get
                Return _value
            End Get
            Set(value As Integer)
                _value = Math.Max(0, Math.Min(_max, value))
                Refresh()
            End Set
        End Property

        ''' <summary>Caption shown in front of the percentage.</summary>
        Public Property TextBegin As String
            Get
                Return _textBegin
            End Get
            Set(value As String)
                _textBegin = If(value, "")
                Refresh()
            End Set
        End Property

        ''' <summary>Redraws the bar at once (the callers set BarValue themselves); the argument is not used.</summary>
        Public Sub BarPerformStep(Optional ByVal dummy As Boolean = False)
            Refresh()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim r As Rectangle = ClientRectangle
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            Using b As New LinearGradientBrush(r, BackColor1, BackColor2, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(b, r)
            End Using
            Dim w As Integer = If(_max > 0, CInt(r.Width * CDbl(_value) / _max), 0)
            If w > 0 Then
                Dim bar As New Rectangle(r.X, r.Y, w, r.Height)
                Using b As New LinearGradientBrush(bar, BarColor1, BarColor2, LinearGradientMode.Vertical)
                    e.Graphics.FillRectangle(b, bar)
                End Using
            End If
            Dim pct As Integer = If(_max > 0, CInt(100.0 * _value / _max), 0)
            TextRenderer.DrawText(e.Graphics, _textBegin & pct & " %", Font, r, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            If _borderStyle <> BorderStyle.None Then
                ControlPaint.DrawBorder3D(e.Graphics, r, If(_borderStyle = BorderStyle.Fixed3D, Border3DStyle.Sunken, Border3DStyle.Flat))
            End If
        End Sub
    End Class
End Namespace
