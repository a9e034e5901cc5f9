Namespace Global.modReportes
    Public Class rptMorososDistribuidoraBelvitix
    End Class
End Namespace
