' Stands in for FarPoint Spread (FarPoint.Win.Spread): the enumerations the program's screens use.

Namespace FarPoint.Win

    Public Enum VisualStyles
        Auto = 0
        [On] = 1
        Off = 2
        ' The composite screen's designer writes True for On.
        [True] = 1
    End Enum

    Public Enum RenderStyle
        Normal = 0
        Stretch = 1
    End Enum

    Public Enum RadioOrientation
        Horizontal = 1
    End Enum

    Public Enum ProgressStyle
        Bar = 0
    End Enum

    Public Enum ProgressOrientation
        Vertical = 1
    End Enum

End Namespace

Namespace FarPoint.Win.Spread

    Public Enum CellHorizontalAlignment
        General = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum

    Public Enum CellVerticalAlignment
        General = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
    End Enum

    Public Enum HeaderAutoText
        Blank = 0
        Numbers = 1
        Letters = 2
        ' Written by some screens for a header without automatic text.
        [False] = 0
    End Enum

    Public Enum NoteStyle
        PopupNote = 0
        StickyNote = 1
    End Enum

    Public Enum InputMapMode
        WhenFocused = 0
        WhenAncestorOfFocused = 1
    End Enum

    Public Enum GridLineType
        None = 0
        Flat = 1
        Raised = 2
        Lowered = 3
    End Enum

    Public Enum GridLines
        Horizontal = 1
        Vertical = 2
        Both = 3
    End Enum

    Public Enum VerticalPosition
        Nearest = 0
        Top = 1
        Center = 2
    End Enum

    Public Enum HorizontalPosition
        Nearest = 0
        Left = 1
    End Enum

    Public Enum SpreadActions
        None = 0
        MoveToNextRow = 1
        MoveToNextColumn = 2
    End Enum

    Public Enum CursorType
        ColumnHeader = 0
        RowHeader = 1
    End Enum

    Public Enum TabStripPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
    End Enum

    Public Enum TabStripPlacement
        Bottom = 0
        Top = 1
    End Enum

    ''' <summary>When the drop-down arrow of a combo box cell is drawn: on every such cell, or on the active one.</summary>
    <Flags()> Public Enum ButtonDrawModes
        CurrentCell = 1
        Always = 2
    End Enum

    Public Enum TextTipPolicy
        Off = 0
        Floating = 1
    End Enum

    Public Enum LegacyBehaviors
        None = 0
    End Enum

    ''' <summary>What a click on a header or the corner selects besides single cells.</summary>
    <Flags()> Public Enum SelectionBlockOptions
        Cells = 1
        Columns = 2
        Sheet = 8
    End Enum

    Public Enum PrintHeader
        Show = 0
        Hide = 1
    End Enum

    Public Enum PrintOrientation
        Landscape = 1
    End Enum

    Public Enum PrintType
        CellRange = 1
    End Enum

    Public Enum Centering
        Horizontal = 1
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.Model

    Public Enum ReferenceStyle
        A1 = 0
        R1C1 = 1
    End Enum

    Public Enum SelectionPolicy
        [Single] = 0
        Range = 1
    End Enum

    Public Enum SelectionUnit
        Cell = 0
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.CellType

    Public Enum DateTimeFormat
        ShortDate = 0
        ShortDateWithTime = 1
        Custom = 2
    End Enum

    Public Enum LeadingZero
        UseRegional = 0
        Yes = 1
    End Enum

    ''' <summary>What a combo box cell keeps as its value: the index of the chosen item or its text.</summary>
    Public Enum EditorValue
        Index = 0
        [String] = 1
    End Enum

End Namespace
