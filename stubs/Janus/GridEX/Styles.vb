' Stand-in for the style and layout objects of Janus.Windows.GridEX (Janus GridEX control library):
' GridEXFormatStyle, GridEXControlStyle, EditorsControlStyle, GridEXLayout.
' Layout strings (kept in the forms' lost .resx files) are accepted and not read.
Namespace Janus.Windows.GridEX

    Public Class GridEXFormatStyle
        Friend Changed As Action
        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Blend As Single
        Public Property Appearance As Appearance
        Public Property BackColorGradient As Color
    End Class

    Public Class GridEXControlStyle
        Public Property ButtonAppearance As ButtonAppearance
        Public Property ControlColor As Color
        Public Property ControlTextColor As Color
        Public Property HoverBaseColor As Color
        Public Property ScrollBarColor As Color
    End Class

    Public Class EditorsControlStyle
        Public Property ButtonAppearance As ButtonAppearance
    End Class

    Public Class GridEXLayout
        Public Property LayoutString As String
        Public ReadOnly Property LayoutReferences As New Janus.Windows.Common.Layouts.JanusLayoutReferenceCollection
    End Class

End Namespace
