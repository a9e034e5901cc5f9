Namespace Global.modEntities
    Public Class prefactura_linea
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
