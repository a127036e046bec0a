' Stand-in for the vendor's CR77LibRelats: the report preview settings. The report renderer is not
' rebuilt (CRRelMgr80's stand-in writes each report to a file), so there is no preview window.
Namespace CR77LibRelats

    Public Module CR77LibRelats

        ''' <summary>Sizes and titles the preview window of a report; the stand-in renderer shows none.</summary>
        Public Sub CR_s77SetRPreviewDim(ByVal pRelatorio As Object, ByVal pTitulo As String)
        End Sub

    End Module

End Namespace
