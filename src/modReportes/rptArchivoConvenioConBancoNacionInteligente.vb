Namespace Global.modReportes
    Public Class rptArchivoConvenioConBancoNacionInteligente
    End Class
End Namespace
