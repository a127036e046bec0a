' Issue 11: the Contabilização registers (account structure, accounting accounts, accounting groups and their reports).
Public Class ContabilCadastrosTests
End Class
