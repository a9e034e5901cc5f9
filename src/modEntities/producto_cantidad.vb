Namespace Global.modEntities
    ''' <summary>The quantity of a product kept by quantity (not by unit) in a deposit.</summary>
    Public Class producto_cantidad
        Inherits EntidadBase

        Public Property id As Integer
        Public Property producto_id As Integer
        Public Property deposito_id As Integer
        Public Property cantidad As Decimal

    End Class
End Namespace
