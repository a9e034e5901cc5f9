Namespace Global.modReportes
    Public Class rptVentasPorRubros
    End Class
End Namespace
