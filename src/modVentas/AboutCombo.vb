Namespace Global.modVentas
    Public Class AboutCombo
    End Class
End Namespace
