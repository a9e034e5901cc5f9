Namespace Global.modReportes
    Public Class ClsReportes
    End Class
End Namespace
