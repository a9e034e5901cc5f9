Namespace Global.modReportes
    Public Class rptFacturaPreImpresoOyDBelvitix
    End Class
End Namespace
