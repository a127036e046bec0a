' Stand-in for the vendor's CRLibFAD80: the kinds of system parameter that CR77Lib.oFAD reads.
Namespace CRLibFAD80

    Public Enum crEnumFAD_TipoGEF
        crGEF_Empresa = 1
        crGEFEmpresa = 1
    End Enum

End Namespace
