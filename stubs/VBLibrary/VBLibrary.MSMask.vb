' Stand-in for VBLibrary.MSMask, the constants of VB6's masked edit box.
Namespace VBLibrary.MSMask

    Public Enum ClipModeConstants
        mskIncludeLiterals = 0
        mskExcludeLiterals = 1
        ExcludeLiterals = 1
    End Enum

End Namespace
