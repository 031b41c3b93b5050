Partial Public Class frmAnotar

End Class
