''' <summary>
''' Stand-in for the licence check against the maker's client-key server, which is not rebuilt: it
''' always refuses and makes no key, so no licensed version is known (gVersaoLicenca stays empty).
''' </summary>
Module Licenca

    Public gVersaoLicenca As String = ""

    Public Function fBuscaChaveClienteNaMitadex() As Boolean
        Return False
    End Function

    Public Function fVerificaChaveCripto() As Boolean
        Return False
    End Function

End Module
