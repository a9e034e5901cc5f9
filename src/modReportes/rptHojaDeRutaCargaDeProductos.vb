Namespace Global.modReportes
    Public Class rptHojaDeRutaCargaDeProductos
    End Class
End Namespace
