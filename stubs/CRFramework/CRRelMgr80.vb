' Stand-in for the vendor's CRRelMgr80, the report renderer: not rebuilt. CRGerenciadorRelatorios
' takes the report, selection formula, formulas, destination and export file that the forms hand it
' and writes them to a text file, HSIS.DiretorioTemp\<report>.txt on Action or the export file on
' Exporta, so each print or export job can be seen to reach it.
Namespace CRRelMgr80

    Public Enum crExpDestinationType
        crDestinationPreview = 0
        crDestinationFile = 2
    End Enum

    Public Enum crExpFormatType
        crFormatRecord = 0
        crFormatRichText = 1
        crFormatText = 2
        crFormatReport = 3
        crFormatCharSep = 4
        crFormatDelimited = 5
        crFormatTabSep = 6
    End Enum

    Public Class CRGerenciadorRelatorios
        Public ReportFileName As String = ""
        Public SelectionFormula As String = ""
        Public Destination As crExpDestinationType
        Public PrintFileName As String = ""
        Public PrintFormatType As crExpFormatType
        Public PrintFileCharSepSeparator As String = ""
        Public SubreportToChange As String = ""
        Private mCodErro As Integer
        Private mMsgErro As String = ""
        Private mServidor As String = ""
        Private ReadOnly mFormulas As New SortedDictionary(Of Integer, String)

        Public ReadOnly Property CodErro As Integer
            Get
                Return mCodErro
            End Get
        End Property

        Public ReadOnly Property MsgErro As String
            Get
                Return mMsgErro
            End Get
        End Property

        ''' <summary>The stand-in renders no report files, so they have no subreports.</summary>
        Public ReadOnly Property GetNSubreports As Short
            Get
                Return 0
            End Get
        End Property

        Public Function GetNthSubreportName(ByVal pIndice As Short) As String
            Return ""
        End Function

        ''' <summary>Notes the data source and user (not the password) the report would log on with.</summary>
        Public Sub LogOnServer(ByVal pFonte As String, ByVal pUsuario As String, ByVal pSenha As String)
            mServidor = pFonte & ";" & pUsuario
        End Sub

        Public Sub SetFormula(ByVal pFormula As String, ByVal pIndice As Short)
            mFormulas(pIndice) = pFormula
        End Sub

        ''' <summary>Prints (or previews) the report: its job goes to HSIS.DiretorioTemp\<report>.txt.</summary>
        Public Function Action(ByVal pAcao As Short) As Boolean
            Return fGrava(IO.Path.Combine(CR77LibLogin.HSIS.DiretorioTemp, IO.Path.GetFileNameWithoutExtension(ReportFileName.Replace("\", "/")) & ".txt"))
        End Function

        ''' <summary>Exports the report: its job goes to PrintFileName.</summary>
        Public Function Exporta(ByVal pPergunta As Boolean) As Boolean
            Return fGrava(PrintFileName)
        End Function

        Private Function fGrava(ByVal pArquivo As String) As Boolean
            mCodErro = 0
            mMsgErro = ""
            If Trim(ReportFileName) = "" Or Trim(pArquivo) = "" Then
                mCodErro = 20504
                mMsgErro = "Relatório ou arquivo de destino não informado."
                Return False
            End If
            Dim oTexto As New Text.StringBuilder
            oTexto.AppendLine("Relatorio=" & ReportFileName)
            oTexto.AppendLine("Selecao=" & SelectionFormula)
            For Each oFormula As KeyValuePair(Of Integer, String) In mFormulas
                oTexto.AppendLine("Formula" & oFormula.Key & "=" & oFormula.Value)
            Next
            oTexto.AppendLine("Destino=" & Destination.ToString())
            oTexto.AppendLine("Formato=" & PrintFormatType.ToString() & IIf(PrintFileCharSepSeparator <> "", " " & PrintFileCharSepSeparator, ""))
            oTexto.AppendLine("Servidor=" & mServidor)
            Try
                IO.File.WriteAllText(pArquivo, oTexto.ToString())
            Catch ex As Exception
                mCodErro = Err.Number
                mMsgErro = ex.Message
                Return False
            End Try
            Return True
        End Function
    End Class

End Namespace
