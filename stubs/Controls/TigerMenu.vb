' Stand-in for TigerMenu (the product maker's own menu-strip library, not in this source):
' CustomizableMenuStrip is a MenuStrip drawn with the colours of an AppearanceControl; the
' AppearanceControl keeps the colour property bags (Color properties and their int* ARGB twins)
' the main forms' designers set, and a professional renderer that paints with them.
Namespace TigerMenu

    Public Class CustomizableMenuStrip
        Inherits MenuStrip

        Private _appearance As AppearanceControl

        ''' <summary>The colours and renderer this menu strip is drawn with.</summary>
        Public Property Appearance As AppearanceControl
            Get
                Return _appearance
            End Get
            Set(value As AppearanceControl)
                _appearance = value
                If value IsNot Nothing Then Renderer = value.Renderer
            End Set
        End Property
    End Class

    Public Class AppearanceControl
        Inherits System.ComponentModel.Component

        Public Enum enumPresetStyles
            [Default] = 0
            MicrosoftOriginal = 1
            Office_2k7 = 2
        End Enum

        Private ReadOnly _renderer As ToolStripProfessionalRenderer

        Public Sub New()
            _renderer = New ToolStripProfessionalRenderer(New AppearanceColorTable(CustomAppearance))
        End Sub

        ''' <summary>Kept only: the menu is drawn with the CustomAppearance colours whatever the preset.</summary>
        Public Property Preset As enumPresetStyles
        Public ReadOnly Property CustomAppearance As New CustomAppearanceBag
        Public ReadOnly Property Renderer As ToolStripProfessionalRenderer
            Get
                Return _renderer
            End Get
        End Property
    End Class

    ''' <summary>Hands the colours of a CustomAppearanceBag to the WinForms professional renderer.</summary>
    Friend Class AppearanceColorTable
        Inherits ProfessionalColorTable

        Private ReadOnly a As CustomAppearanceBag

        Public Sub New(appearance As CustomAppearanceBag)
            a = appearance
        End Sub

        Public Overrides ReadOnly Property MenuStripGradientBegin As Color
            Get
                Return a.MenuStripAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property MenuStripGradientEnd As Color
            Get
                Return a.MenuStripAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property MenuBorder As Color
            Get
                Return a.MenuItemAppearance.Border
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemBorder As Color
            Get
                Return a.MenuItemAppearance.Border
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemSelected As Color
            Get
                Return a.MenuItemAppearance.Selected
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemSelectedGradientBegin As Color
            Get
                Return a.MenuItemAppearance.SelectedGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemSelectedGradientEnd As Color
            Get
                Return a.MenuItemAppearance.SelectedGradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemPressedGradientBegin As Color
            Get
                Return a.MenuItemAppearance.PressedGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemPressedGradientMiddle As Color
            Get
                Return a.MenuItemAppearance.PressedGradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemPressedGradientEnd As Color
            Get
                Return a.MenuItemAppearance.PressedGradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginGradientBegin As Color
            Get
                Return a.ImageMarginAppearance.Normal.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginGradientMiddle As Color
            Get
                Return a.ImageMarginAppearance.Normal.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginGradientEnd As Color
            Get
                Return a.ImageMarginAppearance.Normal.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin As Color
            Get
                Return a.ImageMarginAppearance.Revealed.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle As Color
            Get
                Return a.ImageMarginAppearance.Revealed.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd As Color
            Get
                Return a.ImageMarginAppearance.Revealed.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripDropDownBackground As Color
            Get
                Return a.ToolStripAppearance.DropDownBackground
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripBorder As Color
            Get
                Return a.ToolStripAppearance.Border
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientBegin As Color
            Get
                Return a.ToolStripAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientMiddle As Color
            Get
                Return a.ToolStripAppearance.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientEnd As Color
            Get
                Return a.ToolStripAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripContentPanelGradientBegin As Color
            Get
                Return a.ToolStripAppearance.ContentPanelGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripContentPanelGradientEnd As Color
            Get
                Return a.ToolStripAppearance.ContentPanelGradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripPanelGradientBegin As Color
            Get
                Return a.ToolStripAppearance.PanelGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripPanelGradientEnd As Color
            Get
                Return a.ToolStripAppearance.PanelGradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property SeparatorDark As Color
            Get
                Return a.SeparatorAppearance.Dark
            End Get
        End Property
        Public Overrides ReadOnly Property SeparatorLight As Color
            Get
                Return a.SeparatorAppearance.Light
            End Get
        End Property
        Public Overrides ReadOnly Property GripDark As Color
            Get
                Return a.GripAppearance.Dark
            End Get
        End Property
        Public Overrides ReadOnly Property GripLight As Color
            Get
                Return a.GripAppearance.Light
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedBorder As Color
            Get
                Return a.ButtonAppearance.SelectedAppearance.Border
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedHighlight As Color
            Get
                Return a.ButtonAppearance.SelectedAppearance.Highlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedHighlightBorder As Color
            Get
                Return a.ButtonAppearance.SelectedAppearance.BorderHighlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedGradientBegin As Color
            Get
                Return a.ButtonAppearance.SelectedAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedGradientMiddle As Color
            Get
                Return a.ButtonAppearance.SelectedAppearance.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedGradientEnd As Color
            Get
                Return a.ButtonAppearance.SelectedAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedBorder As Color
            Get
                Return a.ButtonAppearance.PressedAppearance.Border
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedHighlight As Color
            Get
                Return a.ButtonAppearance.PressedAppearance.Highlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedHighlightBorder As Color
            Get
                Return a.ButtonAppearance.PressedAppearance.BorderHighlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedGradientBegin As Color
            Get
                Return a.ButtonAppearance.PressedAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedGradientMiddle As Color
            Get
                Return a.ButtonAppearance.PressedAppearance.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedGradientEnd As Color
            Get
                Return a.ButtonAppearance.PressedAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedHighlight As Color
            Get
                Return a.ButtonAppearance.CheckedAppearance.Highlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedHighlightBorder As Color
            Get
                Return a.ButtonAppearance.CheckedAppearance.BorderHighlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientBegin As Color
            Get
                Return a.ButtonAppearance.CheckedAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientMiddle As Color
            Get
                Return a.ButtonAppearance.CheckedAppearance.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientEnd As Color
            Get
                Return a.ButtonAppearance.CheckedAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property CheckBackground As Color
            Get
                Return a.ButtonAppearance.CheckedAppearance.Background
            End Get
        End Property
        Public Overrides ReadOnly Property CheckPressedBackground As Color
            Get
                Return a.ButtonAppearance.CheckedAppearance.PressedBackground
            End Get
        End Property
        Public Overrides ReadOnly Property CheckSelectedBackground As Color
            Get
                Return a.ButtonAppearance.CheckedAppearance.SelectedBackground
            End Get
        End Property
        Public Overrides ReadOnly Property OverflowButtonGradientBegin As Color
            Get
                Return a.OverflowButtonAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property OverflowButtonGradientMiddle As Color
            Get
                Return a.OverflowButtonAppearance.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property OverflowButtonGradientEnd As Color
            Get
                Return a.OverflowButtonAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property RaftingContainerGradientBegin As Color
            Get
                Return a.RaftingContainerAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property RaftingContainerGradientEnd As Color
            Get
                Return a.RaftingContainerAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property StatusStripGradientBegin As Color
            Get
                Return a.StatusStripAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property StatusStripGradientEnd As Color
            Get
                Return a.StatusStripAppearance.GradientEnd
            End Get
        End Property
    End Class

    Public Class CustomAppearanceBag
        Public ReadOnly Property ButtonAppearance As New ButtonAppearanceBag
        Public ReadOnly Property GripAppearance As New GripAppearanceBag
        Public ReadOnly Property ImageMarginAppearance As New ImageMarginAppearanceBag
        Public ReadOnly Property MenuItemAppearance As New MenuItemAppearanceBag
        Public ReadOnly Property MenuStripAppearance As New MenuStripAppearanceBag
        Public ReadOnly Property OverflowButtonAppearance As New OverflowButtonAppearanceBag
        Public ReadOnly Property RaftingContainerAppearance As New RaftingContainerAppearanceBag
        Public ReadOnly Property SeparatorAppearance As New SeparatorAppearanceBag
        Public ReadOnly Property StatusStripAppearance As New StatusStripAppearanceBag
        Public ReadOnly Property ToolStripAppearance As New ToolStripAppearanceBag
    End Class

    Public Class ButtonAppearanceBag
        Public ReadOnly Property CheckedAppearance As New ButtonAppearanceCheckedAppearanceBag
        Public ReadOnly Property PressedAppearance As New ButtonAppearancePressedAppearanceBag
        Public ReadOnly Property SelectedAppearance As New ButtonAppearanceSelectedAppearanceBag
    End Class

    Public Class ImageMarginAppearanceBag
        Public ReadOnly Property Normal As New ImageMarginAppearanceNormalBag
        Public ReadOnly Property Revealed As New ImageMarginAppearanceRevealedBag
    End Class

    ''' <summary>Colours of ButtonAppearance.CheckedAppearance.</summary>
    Public Class ButtonAppearanceCheckedAppearanceBag
        Friend Background As Color
        Public Property intBackground As Integer
            Get
                Return Background.ToArgb()
            End Get
            Set(value As Integer)
                Background = Color.FromArgb(value)
            End Set
        End Property
        Friend BorderHighlight As Color
        Public Property intBorderHighlight As Integer
            Get
                Return BorderHighlight.ToArgb()
            End Get
            Set(value As Integer)
                BorderHighlight = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientBegin As Color
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientEnd As Color
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientMiddle As Color
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
        Friend Highlight As Color
        Public Property intHighlight As Integer
            Get
                Return Highlight.ToArgb()
            End Get
            Set(value As Integer)
                Highlight = Color.FromArgb(value)
            End Set
        End Property
        Friend PressedBackground As Color
        Public Property intPressedBackground As Integer
            Get
                Return PressedBackground.ToArgb()
            End Get
            Set(value As Integer)
                PressedBackground = Color.FromArgb(value)
            End Set
        End Property
        Friend SelectedBackground As Color
        Public Property intSelectedBackground As Integer
            Get
                Return SelectedBackground.ToArgb()
            End Get
            Set(value As Integer)
                SelectedBackground = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of ButtonAppearance.PressedAppearance.</summary>
    Public Class ButtonAppearancePressedAppearanceBag
        Public Property Border As Color
        Public Property intBorder As Integer
            Get
                Return Border.ToArgb()
            End Get
            Set(value As Integer)
                Border = Color.FromArgb(value)
            End Set
        End Property
        Friend BorderHighlight As Color
        Public Property intBorderHighlight As Integer
            Get
                Return BorderHighlight.ToArgb()
            End Get
            Set(value As Integer)
                BorderHighlight = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientBegin As Color
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientEnd As Color
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientMiddle As Color
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
        Friend Highlight As Color
        Public Property intHighlight As Integer
            Get
                Return Highlight.ToArgb()
            End Get
            Set(value As Integer)
                Highlight = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of ButtonAppearance.SelectedAppearance.</summary>
    Public Class ButtonAppearanceSelectedAppearanceBag
        Public Property Border As Color
        Public Property intBorder As Integer
            Get
                Return Border.ToArgb()
            End Get
            Set(value As Integer)
                Border = Color.FromArgb(value)
            End Set
        End Property
        Public Property BorderHighlight As Color
        Public Property intBorderHighlight As Integer
            Get
                Return BorderHighlight.ToArgb()
            End Get
            Set(value As Integer)
                BorderHighlight = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientBegin As Color
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientEnd As Color
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientMiddle As Color
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
        Friend Highlight As Color
        Public Property intHighlight As Integer
            Get
                Return Highlight.ToArgb()
            End Get
            Set(value As Integer)
                Highlight = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of GripAppearance.</summary>
    Public Class GripAppearanceBag
        Public Property Light As Color
        Public Property intLight As Integer
            Get
                Return Light.ToArgb()
            End Get
            Set(value As Integer)
                Light = Color.FromArgb(value)
            End Set
        End Property
        Friend Dark As Color
        Public Property intDark As Integer
            Get
                Return Dark.ToArgb()
            End Get
            Set(value As Integer)
                Dark = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of ImageMarginAppearance.Normal.</summary>
    Public Class ImageMarginAppearanceNormalBag
        Public Property GradientBegin As Color
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientEnd As Color
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientMiddle As Color
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of ImageMarginAppearance.Revealed.</summary>
    Public Class ImageMarginAppearanceRevealedBag
        Friend GradientBegin As Color
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientEnd As Color
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientMiddle As Color
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of MenuItemAppearance.</summary>
    Public Class MenuItemAppearanceBag
        Public Property Border As Color
        Public Property intBorder As Integer
            Get
                Return Border.ToArgb()
            End Get
            Set(value As Integer)
                Border = Color.FromArgb(value)
            End Set
        End Property
        Public Property PressedGradientBegin As Color
        Public Property intPressedGradientBegin As Integer
            Get
                Return PressedGradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                PressedGradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property PressedGradientEnd As Color
        Public Property intPressedGradientEnd As Integer
            Get
                Return PressedGradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                PressedGradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Public Property PressedGradientMiddle As Color
        Public Property intPressedGradientMiddle As Integer
            Get
                Return PressedGradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                PressedGradientMiddle = Color.FromArgb(value)
            End Set
        End Property
        Public Property Selected As Color
        Public Property intSelected As Integer
            Get
                Return Selected.ToArgb()
            End Get
            Set(value As Integer)
                Selected = Color.FromArgb(value)
            End Set
        End Property
        Public Property SelectedGradientBegin As Color
        Public Property intSelectedGradientBegin As Integer
            Get
                Return SelectedGradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                SelectedGradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property SelectedGradientEnd As Color
        Public Property intSelectedGradientEnd As Integer
            Get
                Return SelectedGradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                SelectedGradientEnd = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of MenuStripAppearance.</summary>
    Public Class MenuStripAppearanceBag
        Public Property Border As Color
        Public Property intBorder As Integer
            Get
                Return Border.ToArgb()
            End Get
            Set(value As Integer)
                Border = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientBegin As Color
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientEnd As Color
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of OverflowButtonAppearance.</summary>
    Public Class OverflowButtonAppearanceBag
        Friend GradientBegin As Color
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientEnd As Color
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientMiddle As Color
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of RaftingContainerAppearance.</summary>
    Public Class RaftingContainerAppearanceBag
        Friend GradientBegin As Color
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientEnd As Color
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of SeparatorAppearance.</summary>
    Public Class SeparatorAppearanceBag
        Friend Dark As Color
        Public Property intDark As Integer
            Get
                Return Dark.ToArgb()
            End Get
            Set(value As Integer)
                Dark = Color.FromArgb(value)
            End Set
        End Property
        Friend Light As Color
        Public Property intLight As Integer
            Get
                Return Light.ToArgb()
            End Get
            Set(value As Integer)
                Light = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of StatusStripAppearance.</summary>
    Public Class StatusStripAppearanceBag
        Friend GradientBegin As Color
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientEnd As Color
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>Colours of ToolStripAppearance.</summary>
    Public Class ToolStripAppearanceBag
        Public Property DropDownBackground As Color
        Public Property intDropDownBackground As Integer
            Get
                Return DropDownBackground.ToArgb()
            End Get
            Set(value As Integer)
                DropDownBackground = Color.FromArgb(value)
            End Set
        End Property
        Friend Border As Color
        Public Property intBorder As Integer
            Get
                Return Border.ToArgb()
            End Get
            Set(value As Integer)
                Border = Color.FromArgb(value)
            End Set
        End Property
        Friend ContentPanelGradientBegin As Color
        Public Property intContentPanelGradientBegin As Integer
            Get
                Return ContentPanelGradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                ContentPanelGradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Friend ContentPanelGradientEnd As Color
        Public Property intContentPanelGradientEnd As Integer
            Get
                Return ContentPanelGradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                ContentPanelGradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientBegin As Color
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientEnd As Color
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Friend GradientMiddle As Color
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
        Friend PanelGradientBegin As Color
        Public Property intPanelGradientBegin As Integer
            Get
                Return PanelGradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                PanelGradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Friend PanelGradientEnd As Color
        Public Property intPanelGradientEnd As Integer
            Get
                Return PanelGradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                PanelGradientEnd = Color.FromArgb(value)
            End Set
        End Property
    End Class
End Namespace
