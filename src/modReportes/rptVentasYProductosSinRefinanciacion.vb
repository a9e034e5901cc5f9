Namespace Global.modReportes
    Public Class rptVentasYProductosSinRefinanciacion
    End Class
End Namespace
