Namespace Global.modEntities
    Public Class remito_linea
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
