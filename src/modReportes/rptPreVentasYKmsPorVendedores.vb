Namespace Global.modReportes
    Public Class rptPreVentasYKmsPorVendedores
    End Class
End Namespace
