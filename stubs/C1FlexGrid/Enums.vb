' Stand-in for ComponentOne's C1FlexGrid (enums), written from the program's calls.
Namespace C1.Win.C1FlexGrid
    Public Enum AllowDraggingEnum
        None
        Rows
    End Enum
    Public Enum AllowFreezingEnum
        None
        Columns
    End Enum
    Public Enum AllowMergingEnum
        None
        Free
        RestrictCols
        FixedOnly
        Spill
    End Enum
    Public Enum AllowResizingEnum
        None
        Both
        ColumnsUniform
    End Enum
    Public Enum AllowSortingEnum
        None
        SingleColumn
    End Enum
    Public Enum BorderDirEnum
        Both
        Horizontal
    End Enum
    Public Enum BorderStyleEnum
        None
        Flat
    End Enum
    Public Enum CheckEnum
        None
        Checked
        Unchecked
        TSChecked
        TSUnchecked
        TSGrayed
    End Enum
    <Flags> Public Enum ClearFlags
        All = 0
        Content = 1
        Style = 2
        UserData = 4
    End Enum
    Public Enum DisplayEnum
        TextOnly
        ImageOnly
    End Enum
    <Flags> Public Enum DrawCellFlags
        Background = 1
        Border = 2
        Content = 4
        All = 7
    End Enum
    Public Enum DrawModeEnum
        Normal
        OwnerDraw
    End Enum
    Public Enum DropModeEnum
        None
        Manual
    End Enum
    <Flags> Public Enum EditFlags
        None = 0
    End Enum
    <Flags> Public Enum FileFlags
        None = 0
        AsDisplayed = 1
    End Enum
    Public Enum FocusRectEnum
        None
        Light
        Heavy
        Solid
    End Enum
    Public Enum HighLightEnum
        Never
        Always
    End Enum
    Public Enum HitTestTypeEnum
        None
        Cell
        ColumnHeader
        RowHeader
        Checkbox
        OutlineTree
        EmptyArea
    End Enum
    Public Enum ImageAlignEnum
        LeftCenter
        CenterCenter
        RightCenter
        RightTop
    End Enum
    Public Enum KeyActionEnum
        None
        MoveDown
        MoveAcross
        MoveAcrossOut
    End Enum
    Public Enum SelectionModeEnum
        [Default]
        Cell
        CellRange
        Row
        ListBox
    End Enum
    <Flags> Public Enum SortFlags
        None = 0
        Ascending = 1
        Descending = 2
    End Enum
    Public Enum TextAlignEnum
        GeneralCenter
        LeftCenter
        CenterCenter
        CenterTop
        RightCenter
    End Enum
    <Flags> Public Enum TreeStyleFlags
        None = 0
        Lines = 1
        Symbols = 2
        ButtonBar = 4
        Leaf = 8
        Simple = 3
        SimpleLeaf = 11
        Complete = 7
        CompleteLeaf = 15
    End Enum
End Namespace

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        Fixed3D
        FixedSingle
        None
    End Enum
End Namespace
