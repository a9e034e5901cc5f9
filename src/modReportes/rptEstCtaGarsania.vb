Namespace Global.modReportes
    Public Class rptEstCtaGarsania
    End Class
End Namespace
