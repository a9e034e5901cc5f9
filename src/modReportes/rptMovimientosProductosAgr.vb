Namespace Global.modReportes
    Public Class rptMovimientosProductosAgr
    End Class
End Namespace
