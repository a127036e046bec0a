' Stand-in for VBLibrary.VBRUN, VB6's run-time constants.
Namespace VBLibrary.VBRUN

    Public Enum AlignConstants
        vbAlignNone = 0
        vbAlignTop = 1
        AlignTop = 1
    End Enum

    Public Enum ButtonConstants
        vbButtonStandard = 0
        vbButtonGraphical = 1
        vbGraphical = 1
    End Enum

    Public Enum CheckBoxConstants
        vbUnchecked = 0
        vbChecked = 1
    End Enum

    Public Enum ComboBoxConstants
        vbComboDropdown = 0
        vbComboDropdownList = 2
    End Enum

    Public Enum FillStyleConstants
        vbFSSolid = 0
    End Enum

    Public Enum FormBorderStyleConstants
        vbFixedSingle = 1
        FixedSingle = 1
        vbFixedDouble = 3
    End Enum

    Public Enum MousePointerConstants
        vbDefault = 0
        [Default] = 0
        vbHourglass = 11
        Hourglass = 11
    End Enum

    Public Enum ScaleModeConstants
        vbPixels = 3
    End Enum

End Namespace
