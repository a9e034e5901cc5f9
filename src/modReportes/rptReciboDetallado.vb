Namespace Global.modReportes
    Public Class rptReciboDetallado
    End Class
End Namespace
