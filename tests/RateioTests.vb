' Issue 10: rateio por lotação (f77RateioLotacao, f77RateioPagResumoNvImp, f77ReciboPagtoImp, f77ExpFichaFinancNewFlex).
Public Class RateioTests
End Class
