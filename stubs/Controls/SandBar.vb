' Stand-in for TD.SandBar (third-party toolbar library, not available): a ToolStrip toolbar whose
' buttons raise the toolbar's ButtonClick, plus the manager and dock containers the designer creates.
Namespace TD.SandBar

    Public Enum ToolBarTextAlign
        Underneath = 0
        Right = 1
    End Enum

    ''' <summary>Keeps the form the toolbars belong to.</summary>
    Public Class SandBarManager
        Inherits System.ComponentModel.Component
        Public Property OwnerForm As Form
    End Class

    ''' <summary>A docked panel that holds toolbars.</summary>
    Public Class ToolBarContainer
        Inherits Panel
        Public Property Guid As Guid
        Public Property Manager As SandBarManager
    End Class

    Public Class ToolbarItemBase
        Inherits ToolStripButton

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Dim bar = TryCast(Owner, ToolBar)
            If bar IsNot Nothing Then bar.OnButtonClick(Me)
        End Sub
    End Class

    Public Class ButtonItem
        Inherits ToolbarItemBase

        Private _beginGroup As Boolean

        ''' <summary>Raised when the button is clicked.</summary>
        Public Event Activate As EventHandler

        ''' <summary>Starts a new group: a separator is drawn before the button.</summary>
        Public Property BeginGroup As Boolean
            Get
                Return _beginGroup
            End Get
            Set(value As Boolean)
                _beginGroup = value
                Margin = If(value, New Padding(8, 1, 0, 2), New Padding(0, 1, 0, 2))
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent Activate(Me, e)
        End Sub
    End Class

    Public Class ToolBarItemEventArgs
        Inherits EventArgs
        Public Sub New(item As ToolbarItemBase)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As ToolbarItemBase
    End Class

    Public Class ToolBar
        Inherits ToolStrip

        Private _textAlign As ToolBarTextAlign = ToolBarTextAlign.Underneath

        Public Event ButtonClick(sender As Object, e As ToolBarItemEventArgs)

        Public Sub New()
            MyBase.New()
            GripStyle = ToolStripGripStyle.Hidden
            Dock = DockStyle.Fill
        End Sub

        Public Property Guid As Guid
        Public Property DockLine As Integer

        ''' <summary>Where item texts stand next to their images.</summary>
        Public Shadows Property TextAlign As ToolBarTextAlign
            Get
                Return _textAlign
            End Get
            Set(value As ToolBarTextAlign)
                _textAlign = value
                For Each it As ToolStripItem In Items
                    it.TextImageRelation = If(value = ToolBarTextAlign.Right, TextImageRelation.ImageBeforeText, TextImageRelation.ImageAboveText)
                Next
            End Set
        End Property

        Protected Overrides Sub OnItemAdded(e As ToolStripItemEventArgs)
            MyBase.OnItemAdded(e)
            e.Item.TextImageRelation = If(_textAlign = ToolBarTextAlign.Right, TextImageRelation.ImageBeforeText, TextImageRelation.ImageAboveText)
        End Sub

        Friend Sub OnButtonClick(item As ToolbarItemBase)
            RaiseEvent ButtonClick(Me, New ToolBarItemEventArgs(item))
        End Sub
    End Class
End Namespace
