Namespace Global.modVentas
    Public Class FacturaAux
    End Class
End Namespace
