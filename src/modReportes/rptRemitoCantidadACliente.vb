Namespace Global.modReportes
    Public Class rptRemitoCantidadACliente
    End Class
End Namespace
