Namespace Global.modReportes
    Public Class rptComprobanteVenta
    End Class
End Namespace
