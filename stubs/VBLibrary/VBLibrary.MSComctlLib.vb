' Stand-in for VBLibrary.MSComctlLib, the tree view constants of VB6's common controls.
Namespace VBLibrary.MSComctlLib

    Public Enum LabelEditConstants
        tvwAutomatic = 0
        tvwManual = 1
    End Enum

    Public Enum TreeRelationshipConstants
        tvwNext = 2
        tvwChild = 4
    End Enum

    Public Enum TreeStyleConstants
        tvwTreelinesPlusMinusPictureText = 7
    End Enum

End Namespace
