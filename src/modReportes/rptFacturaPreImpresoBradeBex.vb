Namespace Global.modReportes
    Public Class rptFacturaPreImpresoBradeBex
    End Class
End Namespace
