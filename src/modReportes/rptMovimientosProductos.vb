Namespace Global.modReportes
    Public Class rptMovimientosProductos
    End Class
End Namespace
