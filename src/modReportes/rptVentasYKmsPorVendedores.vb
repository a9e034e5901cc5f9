Namespace Global.modReportes
    Public Class rptVentasYKmsPorVendedores
    End Class
End Namespace
