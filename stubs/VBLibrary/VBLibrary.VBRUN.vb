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

    ''' <summary>Constants rather than an Enum, so a file that imports them keeps Format and the other functions.</summary>
    Public NotInheritable Class MousePointerConstants
        Public Const vbDefault As Short = 0
        Public Const [Default] As Short = 0
        Public Const vbHourglass As Short = 11
        Public Const Hourglass As Short = 11
    End Class

    Public Enum ScaleModeConstants
        vbPixels = 3
    End Enum

End Namespace
