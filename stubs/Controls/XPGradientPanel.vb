' Stand-in for mdobler.XPCommonControls.XPGradientPanel (third-party panel library, not available):
' a Panel that paints its background as a gradient from StartColor to EndColor.
Imports System.Drawing.Drawing2D

Namespace mdobler.XPCommonControls
    Public Class XPGradientPanel
        Inherits Panel

        Private _startColor As Color = Color.White
        Private _endColor As Color = Color.White

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public Property StartColor As Color
            Get
                Return _startColor
            End Get
            Set(value As Color)
                _startColor = value
                Invalidate()
            End Set
        End Property

        Public Property EndColor As Color
            Get
                Return _endColor
            End Get
            Set(value As Color)
                _endColor = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If ClientRectangle.Width <= 0 OrElse ClientRectangle.Height <= 0 Then
                MyBase.OnPaintBackground(e)
                Return
            End If
            Using b As New LinearGradientBrush(ClientRectangle, _startColor, _endColor, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
        End Sub
    End Class
End Namespace
