' Stand-in for the VB6 migration runtime (VBLibrary): the VB6 constant enums the program uses.
Namespace VBLibrary

    Public Enum VB6BackStyleConstants
        Transparent = 0
        Opaque = 1
    End Enum

    Public Enum VB6AppearanceConstants
        Flat = 0
        ThreeD = 1
    End Enum

    Public Enum VB6BorderStyleConstants
        None = 0
        FixedSingle = 1
        Fixed3D = 2
    End Enum

End Namespace

Namespace VBLibrary.VBRUN

    Public Enum MousePointerConstants
        vbDefault = 0
        vbHourglass = 11
    End Enum

    ''' <summary>
    ''' VB6 also defines vbGrayed = 2; this stub leaves it out.
    ''' </summary>
    Public Enum CheckBoxConstants
        vbUnchecked = 0
        vbChecked = 1
    End Enum

    Public Enum AlignConstants
        vbAlignNone = 0
        vbAlignTop = 1
        vbAlignBottom = 2
        vbAlignLeft = 3
        vbAlignRight = 4
    End Enum

    Public Enum FormBorderStyleConstants
        vbBSNone = 0
        vbFixedSingle = 1
        vbSizable = 2
        vbFixedDialog = 3
    End Enum

    Public Enum ScrollBarConstants
        vbSBNone = 0
        vbHorizontal = 1
        vbVertical = 2
        vbBoth = 3
    End Enum

    Public Enum ComboBoxConstants
        vbComboDropDown = 0
        vbComboSimple = 1
        vbComboDropDownList = 2
    End Enum

End Namespace

Namespace VBLibrary.MSFlexGridLib

    ''' <summary>
    ''' MSFlexGrid also defines flexResizeRows = 2 and flexResizeBoth = 3; this stub leaves them
    ''' out.
    ''' </summary>
    Public Enum AllowUserResizeSettings
        flexResizeNone = 0
        flexResizeColumns = 1
    End Enum

    Public Enum AppearanceSettings
        flexFlat = 0
        flex3D = 1
    End Enum

    Public Enum BorderStyleSettings
        flexBorderNone = 0
        flexBorderSingle = 1
    End Enum

    Public Enum FocusRectSettings
        flexFocusNone = 0
        flexFocusLight = 1
    End Enum

    Public Enum GridLineSettings
        flexGridNone = 0
        flexGridFlat = 1
    End Enum

    Public Enum HighLightSettings
        flexHighlightNever = 0
        flexHighlightAlways = 1
    End Enum

    Public Enum ScrollBarsSettings
        flexScrollBarNone = 0
        flexScrollBarHorizontal = 1
        flexScrollBarVertical = 2
        flexScrollBarBoth = 3
    End Enum

    Public Enum SelectionModeSettings
        flexSelectionFree = 0
        flexSelectionByRow = 1
    End Enum

End Namespace
