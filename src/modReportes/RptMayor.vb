Namespace Global.modReportes
    Public Class RptMayor
    End Class
End Namespace
