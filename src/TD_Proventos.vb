'-- Rubric line of the pay summaries (f77RateioPagResumoNvImp, f77RateioProjPagResumoNvImp):
'-- the rubric code, and its reference and amount, which the group totals add up.
Friend Structure TD_Proventos
    Dim Rub As Integer
    Dim Refer As Double
    Dim Valor As Double
End Structure
