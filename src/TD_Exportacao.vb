'-- Export layouts of the title export (f77MovimentoFinHeader.Exportacao.vb, f77MovimentoFinHeaderNew.Exportacao.vb).
'-- Their files are ';'-separated: each field holds the text written between two separators.

'-- Movimento Financeiro CST0060 (26 campos)
Friend Structure TD_MovFinanceiro_CST0060
    Dim C001 As String
    Dim C002 As String
    Dim C003 As String
    Dim C004 As String
    Dim C005 As String
    Dim C006 As String
    Dim C007 As String
    Dim C008 As String
    Dim C009 As String
    Dim C010 As String
    Dim C011 As String
    Dim C012 As String
    Dim C013 As String
    Dim C014 As String
    Dim C015 As String
    Dim C016 As String
    Dim C017 As String
    Dim C018 As String
    Dim C019 As String
    Dim C020 As String
    Dim C021 As String
    Dim C022 As String
    Dim C023 As String
    Dim C024 As String
    Dim C025 As String
    Dim C026 As String
End Structure

'-- Movimento Financeiro GVS (11 campos)
Friend Structure TD_MovFinanceiro_GVS
    Dim C001 As String
    Dim C002 As String
    Dim C003 As String
    Dim C004 As String
    Dim C005 As String
    Dim C006 As String
    Dim C007 As String
    Dim C008 As String
    Dim C009 As String
    Dim C010 As String
    Dim C011 As String
End Structure

'-- Titulos selecionados de uma empresa
Friend Structure TD_TitulosEmpresa
    Dim sCodEmpresa As String
    Dim sListaTitulos As String
End Structure
