Namespace Global.modReportes
    Public Class rptPreVentasYProductosSinRefinanciacion
    End Class
End Namespace
