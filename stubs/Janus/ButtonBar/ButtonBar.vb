' Stand-in for Janus.Windows.ButtonBar (Janus ButtonBar control): a bar with group headers; the
' first group's ContainerControl (a panel holding the program's own controls) fills the space
' under its header, the other groups' headers sit at the bottom. Items are kept, not shown.
Imports System.ComponentModel

Namespace Janus.Windows.ButtonBar

    Public Class ButtonBar
        Inherits Control
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 22

        Public Event ItemClick As EventHandler(Of ItemEventArgs)

        Public Sub New()
            Groups = New ButtonBarGroupCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public ReadOnly Property Groups As ButtonBarGroupCollection

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            PerformLayout()
        End Sub

        Private Function HeaderBounds(index As Integer) As Rectangle
            If index = 0 Then Return New Rectangle(0, 0, Width, HeaderHeight)
            Return New Rectangle(0, Height - (Groups.Count - index) * HeaderHeight, Width, HeaderHeight)
        End Function

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            For i = 0 To Groups.Count - 1
                Dim c = Groups(i).ContainerControl
                If c Is Nothing Then Continue For
                If i = 0 Then
                    c.Bounds = New Rectangle(2, HeaderHeight + 2, Math.Max(Width - 4, 0), Math.Max(Height - HeaderHeight * Groups.Count - 4, 0))
                    c.Visible = True
                Else
                    c.Visible = False
                End If
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i = 0 To Groups.Count - 1
                Dim r = HeaderBounds(i)
                ControlPaint.DrawButton(e.Graphics, r, ButtonState.Normal)
                TextRenderer.DrawText(e.Graphics, Groups(i).Text, Font, r, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            Next
        End Sub
    End Class

    Public Class ButtonBarContainerControl
        Inherits Panel
    End Class

    Public Class ButtonBarGroup
        Friend Owner As ButtonBar
        Private _text As String = ""

        Public Property Container As Boolean
        Public Property ContainerControl As ButtonBarContainerControl
        Public Property Key As String
        Public ReadOnly Property Items As New ButtonBarItemCollection

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class ButtonBarGroupCollection
        Private ReadOnly _owner As ButtonBar
        Private ReadOnly _list As New List(Of ButtonBarGroup)

        Friend Sub New(owner As ButtonBar)
            _owner = owner
        End Sub

        Friend ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ButtonBarGroup
            Get
                Return _list(index)
            End Get
        End Property

        Public Sub AddRange(groups As ButtonBarGroup())
            For Each g In groups
                g.Owner = _owner
                _list.Add(g)
            Next
            _owner.PerformLayout()
            _owner.Invalidate()
        End Sub
    End Class

    Public Class ButtonBarItem
        Public Property Key As String
        Public Property Text As String
    End Class

    Public Class ButtonBarItemCollection
        Private ReadOnly _list As New List(Of ButtonBarItem)

        Public Sub AddRange(items As ButtonBarItem())
            _list.AddRange(items)
        End Sub
    End Class

    Public Class ItemEventArgs
        Inherits EventArgs
    End Class

End Namespace
