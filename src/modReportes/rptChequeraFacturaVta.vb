Namespace Global.modReportes
    Public Class rptChequeraFacturaVta
    End Class
End Namespace
