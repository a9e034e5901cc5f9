Namespace Global.modFiscal
    Public Class ClsFacturaElectronica
    End Class
End Namespace
