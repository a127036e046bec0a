' Issue 12: Contabilização (jobs 59-65): generate the accounting, accounting reports and export, individual movement report.
Public Class ContabilizacaoTests
End Class
