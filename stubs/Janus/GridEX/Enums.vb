' Stand-in for the enumerations of Janus.Windows.GridEX (Janus GridEX control library).
' Only the values the program names. Where the program uses a number instead of a name the
' number is kept: AggregateFunction 2 = Sum, RowType 2 = GroupHeader, GroupInterval 2 = Text,
' EditType 0 = NoEdit, ThemedArea 0 = None. Other numbers are this stand-in's own.
Namespace Janus.Windows.GridEX

    Public Enum InheritableBoolean
        [Default] = -1
        [False] = 0
        [True] = 1
    End Enum

    Public Enum AggregateFunction
        None = 0
        Sum = 2
    End Enum

    Public Enum ConditionOperator
        Equal = 0
    End Enum

    Public Enum EditType
        NoEdit = 0
        TextBox = 1
        [Default] = 2
    End Enum

    Public Enum RowType
        Record = 0
        NewRecord = 1
        GroupHeader = 2
        GroupRow = 3
    End Enum

    Public Enum SortOrder
        Ascending = 1
    End Enum

    Public Enum GroupInterval
        [Default] = 0
        Text = 2
        Month = 4
    End Enum

    Public Enum ColumnType
        Text = 0
        CheckBox = 1
    End Enum

    Public Enum ButtonAppearance
        [Default] = 0
        Regular
        Standard
        Flat
        Office2007
        XP
        Office2003
        Border
        Classic
        PopUp
    End Enum

    Public Enum ImageVerticalAlignment
        Near = 0
        Center = 1
        Far = 2
        Top = 3
    End Enum

    Public Enum BorderStyle
        None = 0
        Flat
        FixedSingle
        SingleBorder
        Sunken
        FixedDouble
        RaisedLight
        IndentedMd
        Sunken3D
    End Enum

    Public Enum GridLines
        None = 0
        Horizontal = 1
        Vertical = 2
        Both = 3
    End Enum

    Public Enum GridLineStyle
        Solid = 0
        Dotted
        Light
    End Enum

    Public Enum SelectionMode
        None = 0
        SingleSelection
        MultipleSelection
    End Enum

    Public Enum ThemedArea
        None = 0
    End Enum

    Public Enum GroupMode
        Expanded = 0
        Collapsed = 1
    End Enum

    Public Enum Appearance
        Standard = 0
        Flat
        Regular
        Embossed
        Custom
    End Enum

    Public Enum FilterMode
        None = 0
        Automatic
        Manual
    End Enum

    Public Enum View
        TableView = 0
        CardView = 1
    End Enum

End Namespace
