Namespace Global.modReportes
    Public Class rptStockMinimo
    End Class
End Namespace
