' Stand-in for VBLibrary.MSFlexGridLib, the settings of VB6's MSFlexGrid (the grid is VBLibrary.VB6MSFlexGrid).
Namespace VBLibrary.MSFlexGridLib

    ''' <summary>
    ''' VB6's grid also has flexAlignRightBottom (8) and flexAlignGeneral (9), which this stub
    ''' leaves out.
    ''' </summary>
    Public Enum AlignmentSettings
        flexAlignLeftTop = 0
        flexAlignLeftCenter = 1
        flexAlignLeftBottom = 2
        flexAlignCenterTop = 3
        flexAlignCenterCenter = 4
        flexAlignCenterBottom = 5
        flexAlignRightTop = 6
        flexAlignRightCenter = 7
    End Enum

    Public Enum AllowUserResizeSettings
        flexResizeColumns = 1
    End Enum

    Public Enum AppearanceSettings
        flexFlat = 0
    End Enum

    Public Enum BorderStyleSettings
        flexBorderNone = 0
    End Enum

    Public Enum FocusRectSettings
        flexFocusNone = 0
        flexFocusHeavy = 2
    End Enum

    Public Enum GridLineSettings
        flexGridNone = 0
    End Enum

    Public Enum HighLightSettings
        flexHighlightNever = 0
        flexHighlightAlways = 1
        flexHighlightWithFocus = 2
    End Enum

    Public Enum ScrollBarsSettings
        flexScrollBarNone = 0
        flexScrollBarVertical = 2
    End Enum

    Public Enum SelectionModeSettings
        flexSelectionFree = 0
        flexSelectionByRow = 1
    End Enum

End Namespace
