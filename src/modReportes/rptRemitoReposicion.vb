Namespace Global.modReportes
    Public Class rptRemitoReposicion
    End Class
End Namespace
