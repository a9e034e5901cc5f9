Namespace Global.modReportes
    Public Class rptResumenReposiciones
    End Class
End Namespace
