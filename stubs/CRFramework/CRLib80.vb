' Stand-in for the vendor's CRLib80: the competence check result and the text-box helper, written
' from their callers.
Namespace CRLib80

    ''' <summary>What CR77Lib.oLib.CR_fValidaCompetencia answers: 0 valid, 1 invalid.</summary>
    Public Enum crEnumValCompetencia
        cr_Competencia_Invalida = 1
        CR_CompetenciaInvalida = 1
        crCmpInv = 1
        crCompetenciaInvalida = 1
        crCompetInv = 1
        crEnumValCompErrada = 1
        creValCompetInvalida = 1
        crInvalida = 1
        crInvalidMonths = 1
        CRVAL_ERRADA = 1
        crValCompetenciaErrada = 1
        crValCompetInv = 1
        crvInvalida = 1
        DataIncompativel = 1
    End Enum

    Public Module CRBiblioteca

        ''' <summary>What the user typed: a masked box without its literals and prompts ("" when
        ''' nothing was typed), any other box its text.</summary>
        Public Function GetTextBoxValue(ByVal pCaixa As Control) As String
            If TypeOf pCaixa Is MaskedTextBox AndAlso CType(pCaixa, MaskedTextBox).MaskedTextProvider IsNot Nothing Then
                ' The mask's own reading: inside a Change event, Mono's Text still ignores a new TextMaskFormat.
                GetTextBoxValue = Trim(CType(pCaixa, MaskedTextBox).MaskedTextProvider.ToString(False, False))
            Else
                GetTextBoxValue = pCaixa.Text
            End If
        End Function

    End Module

End Namespace
