' Stand-in for the Janus Systems GridEX control library (Janus.Windows.GridEX): the enumerations
' that the program's forms and designer files set. Written from the callers.
Namespace Janus.Windows.GridEX

    Public Enum InheritableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum TriState
        [Default] = -2
        [True] = -1
        [False] = 0
    End Enum

    Public Enum TextAlignment
        Empty
        Near
        Center
        Far
    End Enum

    Public Enum BoundMode
        Bound
        Unbound
    End Enum

    Public Enum SelectionMode
        SingleSelection
        MultipleSelection
    End Enum

    Public Enum CellSelectionMode
        EntireRow
        SingleCell
    End Enum

    Public Enum UpdateMode
        RowUpdate
        CellUpdate
        NoUpdate
        WhenValueChanges
    End Enum

    Public Enum FilterMode
        None
        Automatic
        Manual
    End Enum

    Public Enum FilterRowButtonStyle
        None
        ConditionOperatorDropDown
    End Enum

    Public Enum FilterRowUpdateMode
        WhenValueChanges
        WhenLeavingCell
    End Enum

    Public Enum HideSelection
        Highlight
        HighlightInactive
        [Hide]
    End Enum

    Public Enum VisualStyle
        [Default]
        Standard
        Office2003
        Office2007
        Office2010
        VS2005
    End Enum

    Public Enum GridLineStyle
        None
        Solid
        Dotted
    End Enum

    Public Enum ScrollBars
        None
        Horizontal
        Vertical
        Both
        Automatic
    End Enum

    Public Enum View
        TableView
        CardView
    End Enum

    Public Enum NewRowPosition
        TopRow
        BottomRow
        BelowSelectedRow
    End Enum

    Public Enum RowHeaderContent
        Empty
        RowPosition
        RowIndex
    End Enum

    Public Enum RowType
        Record
        NewRecord
        GroupHeader
        GroupFooter
        TotalRow
        FilterRow
    End Enum

    Public Enum SortOrder
        Ascending
        Descending
    End Enum

    Public Enum ConditionOperator
        Equal
        NotEqual
        GreaterThan
        GreaterThanOrEqualTo
        LessThan
        LessThanOrEqualTo
        Contains
        NotContains
        BeginsWith
        EndsWith
        IsEmpty
        NotIsEmpty
    End Enum

    Public Enum AggregateFunction
        None
        Sum
        Count
        Average
        Min
        Max
    End Enum

    Public Enum EditType
        [Default]
        NoEdit
        TextBox
        CheckBox
        Combo
        DropDownList
        MultiColumnCombo
        MultiColumnDropDown
        CalendarCombo
        CalendarDropDown
    End Enum

    Public Enum ColumnType
        Text
        CheckBox
        Image
        ImageAndText
    End Enum

    Public Enum ButtonStyle
        NoButton
        ButtonCell
        Ellipsis
        DropDown
    End Enum

    Public Enum GridArea
        [Nothing]
        Cell
        ColumnHeader
        RowHeader
        GroupByBox
        TableHeader
    End Enum

    Public Enum AlphaMode
        [Default]
        Opaque
        Transparent
        UseAlpha
    End Enum

    Public Enum Appearance
        [Default]
        Flat
        Gradient
        Raised
        Sunken
    End Enum

    Public Enum BackgroundGradientMode
        None
        Horizontal
        Vertical
        Diagonal
    End Enum

    Public Enum BackgroundImageDrawMode
        None
        Tile
        Stretch
        Center
    End Enum

End Namespace
