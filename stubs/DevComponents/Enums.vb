' Stands in for DevComponents DotNetBar: the enumerations that the program's designers and code name.
' Values that only set looks are stored by the controls and items; eShortcut values are the key
' combinations themselves.

Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    ''' <summary>
    ''' Only the members the program names are declared here; the library's own enumerations hold
    ''' more, such as the Office2007 style, and its numeric values need not match these.
    ''' </summary>
    Public Enum eDotNetBarStyle
        Office2003 = 1
        Windows7 = 2
        Office2010 = 3
        StyleManagerControlled = 4
        Office2016 = 5
    End Enum

    Public Enum eButtonColor
        Flat = 1
        Magenta = 2
        BlueWithBackground = 4
    End Enum

    Public Enum eButtonStyle
        ImageAndText = 1
        TextOnlyAlways = 2
    End Enum

    Public Enum eImagePosition
        Top = 1
        Bottom = 2
    End Enum

    Public Enum eItemAlignment
        Near = 0
        Far = 1
    End Enum

    Public Enum eBorderType
        None = 0
        SingleLine = 1
        RaisedInner = 2
    End Enum

    Public Enum eCornerType
        Square = 1
    End Enum

    Public Enum eColorSchemePart
        PanelBackground = 1
        PanelBackground2 = 2
        PanelBorder = 3
        PanelText = 4
        BarDockedBorder = 5
        ItemText = 6
    End Enum

    Public Enum eBarImageSize
        Medium = 1
    End Enum

    Public Enum eOrientation
        Vertical = 1
    End Enum

    Public Enum eHorizontalItemsAlignment
        Center = 1
    End Enum

    Public Enum eVerticalItemsAlignment
        Middle = 1
    End Enum

    Public Enum eTabStripAlignment
        Left = 1
    End Enum

    Public Enum eSuperTabStyle
        Office2010BackstageBlue = 1
    End Enum

    Public Enum eDockSide
        Top = 1
    End Enum

    Public Enum eTitleButtonAlignment
        Left = 1
    End Enum

    Public Enum eMenuVisibility
        VisibleAlways = 1
    End Enum

    Public Enum eGrabHandleStyle
        ResizeHandle = 1
    End Enum

    Public Enum eDoubleClickBarBehavior
        Auto = 1
    End Enum

    Public Enum eCollapseDirection
        RightToLeft = 1
    End Enum

    ''' <summary>Each shortcut is the key combination that triggers it.</summary>
    Public Enum eShortcut
        F1 = Keys.F1
        AltF1 = Keys.Alt Or Keys.F1
        Del = Keys.Delete
        Ins = Keys.Insert
        CtrlA = Keys.Control Or Keys.A
        CtrlC = Keys.Control Or Keys.C
        CtrlH = Keys.Control Or Keys.H
        CtrlN = Keys.Control Or Keys.N
        CtrlO = Keys.Control Or Keys.O
        CtrlQ = Keys.Control Or Keys.Q
        CtrlS = Keys.Control Or Keys.S
        CtrlV = Keys.Control Or Keys.V
        CtrlX = Keys.Control Or Keys.X
        CtrlY = Keys.Control Or Keys.Y
        CtrlZ = Keys.Control Or Keys.Z
        CtrlShiftS = Keys.Control Or Keys.Shift Or Keys.S
    End Enum

    Public Enum eTaskDialogIcon
        Information = 1
        Information2 = 2
        Question = 3
        SecurityQuestion = 4
    End Enum

    ''' <summary>Buttons combine as flags: Ok + Cancel is 9.</summary>
    <Flags>
    Public Enum eTaskDialogButton
        Ok = 1
        Yes = 2
        No = 4
        Cancel = 8
    End Enum

    Public Enum eTaskDialogBackgroundColor
        [Default] = 0
    End Enum

    Public Enum eTaskDialogResult
        None = 0
        Ok = 1
        Yes = 2
        No = 3
        Cancel = 4
    End Enum

End Namespace
