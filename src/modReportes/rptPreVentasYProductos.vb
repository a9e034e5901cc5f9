Namespace Global.modReportes
    Public Class rptPreVentasYProductos
    End Class
End Namespace
