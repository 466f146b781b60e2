' Stand-in for the enumerations of DevComponents DotNetBar (namespaces DevComponents.DotNetBar and .Rendering)
' and DevComponents.AdvTree: only the values the code uses.
Namespace DevComponents.DotNetBar.Rendering
    Public Enum eOffice2007ColorScheme
        Blue
        Silver
        Black
    End Enum
End Namespace

Namespace DevComponents.AdvTree
    Public Enum eExpandButtonType
        Plus
        Triangle
    End Enum
End Namespace

Namespace DevComponents.DotNetBar
    Public Enum eBarType
        Toolbar
        MenuBar
        StatusBar
    End Enum
    Public Enum eBorderSide
        None = 0
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
        All = 15
    End Enum
    Public Enum eBorderType
        None
        SingleLine
        RaisedInner
        Etched
    End Enum
    Public Enum eBubbleButtonAlignment
        Near
        Center
        Far
        Bottom
    End Enum
    Public Enum eButtonColor
        Flat
        Blue
        BlueOrb
        BlueWithBackground
        Office2007WithBackground
        Orange
        OrangeWithBackground
    End Enum
    Public Enum eButtonStyle
        [Default]
        ImageAndText
        TextOnlyAlways
    End Enum
    Public Enum eCategorizeMode
        Categories
        Bars
    End Enum
    Public Enum eCheckBoxStyle
        CheckBox
        RadioButton
    End Enum
    Public Enum eCollapseDirection
        LeftToRight
        RightToLeft
        TopToBottom
        BottomToTop
        AutoHideScreen
    End Enum
    Public Enum eColorSchemePart
        None
        BarBackground
        BarBackground2
        BarDockedBorder
        BarDockedText
        BarText
        ButtonPressedBackground
        ButtonPressedBorder
        ItemBackground
        ItemCheckedBackground
        ItemCheckedBackground2
        ItemPressedBackground
        ItemPressedBackground2
        ItemText
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum
    Public Enum eCornerType
        Square
        Rounded
    End Enum
    Public Enum eDockSide
        None
        Left
        Bottom
        Document
    End Enum
    Public Enum eDotNetBarStyle
        OfficeXP
        Office2003
        VS2005
        Office2007
        Office2010
        Windows7
        Metro
        StyleManager
        StyleManagerControlled
    End Enum
    Public Enum eGrabHandleStyle
        None
        Office2003
        ResizeHandle
    End Enum
    Public Enum eHorizontalItemsAlignment
        Left
        Center
        Right
    End Enum
    Public Enum eHotTrackingStyle
        [Default]
        None
        Color
        Image
        ImageAndText
    End Enum
    Public Enum eImagePosition
        Left
        Right
        Top
        Bottom
    End Enum
    Public Enum eItemAlignment
        Near
        Center
        Far
    End Enum
    Public Enum eMenuVisibility
        VisibleIfRecentlyUsed
        VisibleAlways
    End Enum
    Public Enum eOrientation
        Horizontal
        Vertical
    End Enum
    Public Enum ePopupSide
        [Default]
        Left
        Right
        Top
        Bottom
    End Enum
    Public Enum eProgressItemType
        Standard
        Marquee
    End Enum
    ''' <summary>Keyboard shortcuts; each value is the WinForms Keys combination it stands for.</summary>
    Public Enum eShortcut
        None = 0
        F1 = Keys.F1
        F2 = Keys.F2
        F3 = Keys.F3
        F4 = Keys.F4
        F6 = Keys.F6
        F7 = Keys.F7
        F8 = Keys.F8
        F9 = Keys.F9
        F12 = Keys.F12
        AltDown = Keys.Alt Or Keys.Down
        Ctrl0 = Keys.Control Or Keys.D0
        Ctrl1 = Keys.Control Or Keys.D1
        Ctrl2 = Keys.Control Or Keys.D2
        Ctrl3 = Keys.Control Or Keys.D3
        Ctrl4 = Keys.Control Or Keys.D4
        Ctrl5 = Keys.Control Or Keys.D5
        Ctrl6 = Keys.Control Or Keys.D6
        CtrlA = Keys.Control Or Keys.A
        CtrlD = Keys.Control Or Keys.D
        CtrlE = Keys.Control Or Keys.E
        CtrlH = Keys.Control Or Keys.H
        CtrlI = Keys.Control Or Keys.I
        CtrlLeft = Keys.Control Or Keys.Left
        CtrlO = Keys.Control Or Keys.O
        CtrlP = Keys.Control Or Keys.P
        CtrlQ = Keys.Control Or Keys.Q
        CtrlS = Keys.Control Or Keys.S
        CtrlShiftR = Keys.Control Or Keys.Shift Or Keys.R
        CtrlT = Keys.Control Or Keys.T
        CtrlW = Keys.Control Or Keys.W
        CtrlZ = Keys.Control Or Keys.Z
        ShiftDel = Keys.Shift Or Keys.Delete
        ShiftF1 = Keys.Shift Or Keys.F1
        ShiftF2 = Keys.Shift Or Keys.F2
        ShiftF3 = Keys.Shift Or Keys.F3
        ShiftF4 = Keys.Shift Or Keys.F4
        ShiftF5 = Keys.Shift Or Keys.F5
        ShiftF6 = Keys.Shift Or Keys.F6
    End Enum
    Public Enum eSliderLabelPosition
        Left
        Right
        Top
        Bottom
    End Enum
    Public Enum eSplitterStyle
        Office2007
        Office2010
        Mozilla
    End Enum
    Public Enum eStyle
        Office2007Blue
        Office2007Silver
        Office2007Black
        Office2007VistaGlass
        Office2010Blue
        Office2010Silver
        Office2010Black
        Windows7Blue
        VisualStudio2010Blue
        Metro
        Custom
    End Enum
    Public Enum eStyleBackgroundImage
        Stretch
        Center
        Tile
        TopRight
        BottomRight
    End Enum
    Public Enum eStyleBorderType
        None
        Solid
        [Single]
    End Enum
    Public Enum eStyleTextAlignment
        Near
        Center
        Far
    End Enum
    Public Enum eStyleTextTrimming
        None
        Character
    End Enum
    Public Enum eTabItemColor
        [Default]
        Blue
    End Enum
    Public Enum eTabLayoutType
        SingleLine
        FixedWithNavigationBox
    End Enum
    Public Enum eTabStripAlignment
        Top
        Bottom
        Left
        Right
    End Enum
    Public Enum eTabStripStyle
        Office2007Document
        Office2007Dock
        VS2005
        Metro
    End Enum
    Public Enum eTooltipColor
        [Default]
        Gray
        Office2003
        System
    End Enum
    Public Enum eVerticalItemsAlignment
        Top
        Middle
        Bottom
    End Enum
    Public Enum eWatermarkBehavior
        HideOnFocus
        HideNonEmpty
        HideNonFocus
    End Enum
    Public Enum eWizardButtonState
        [Default]
        Auto
        [True]
        [False]
    End Enum
    Public Enum eWizardStyle
        [Default]
        Office2007
    End Enum
    Public Enum eWizardTitleImageAlignment
        Right
        Left
    End Enum
    Public Enum eWizardFormAcceptButton
        None
        [Next]
        Finish
        FinishAndNext
    End Enum
    Public Enum eWizardFormCancelButton
        None
        Cancel
    End Enum
End Namespace
