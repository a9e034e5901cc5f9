Namespace Global.modReportes
    Public Class rptStockValorizadoGarsania
    End Class
End Namespace
