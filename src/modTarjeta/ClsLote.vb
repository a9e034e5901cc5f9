Namespace Global.modTarjeta
    Public Class ClsLote
    End Class
End Namespace
