Namespace Global.modReportes
    Public Class rptEstadoCuentaBelvitix
    End Class
End Namespace
