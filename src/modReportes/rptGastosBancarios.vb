Namespace Global.modReportes
    Public Class rptGastosBancarios
    End Class
End Namespace
