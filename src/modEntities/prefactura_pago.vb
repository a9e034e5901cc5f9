Namespace Global.modEntities
    Public Class prefactura_pago
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
