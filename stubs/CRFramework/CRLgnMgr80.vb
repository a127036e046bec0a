' Stand-in for the vendor's CRLgnMgr80: the profile of a signed-in user, as CR77Lib.oLogin returns it.
Namespace CRLgnMgr80

    Public Class CRPerfil
        Public Property CR_UserID As String = ""
        Public Property CR_UserNivel As Short
        Public Property CR_UserNomeNivel As String = ""
        Public Property CR_UserPrivilegioNivel As String = ""
    End Class

End Namespace
