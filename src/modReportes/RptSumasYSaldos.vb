Namespace Global.modReportes
    Public Class RptSumasYSaldos
    End Class
End Namespace
