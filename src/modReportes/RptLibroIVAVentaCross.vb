Namespace Global.modReportes
    Public Class RptLibroIVAVentaCross
    End Class
End Namespace
