Namespace Global.modReportes
    Public Class rptUtilidadPorVentas
    End Class
End Namespace
