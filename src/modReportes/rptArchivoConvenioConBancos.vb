Namespace Global.modReportes
    Public Class rptArchivoConvenioConBancos
    End Class
End Namespace
