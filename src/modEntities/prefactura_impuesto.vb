Namespace Global.modEntities
    Public Class prefactura_impuesto
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
