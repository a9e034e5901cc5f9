Namespace Global.modEntities
    ''' <summary>The quantity of a product kept by quantity (not by unit) in a deposit.</summary>
    Public Class producto_cantidad
        Inherits EntidadBase

        Public Property id As Integer
        Public Property producto_id As Integer
        Public Property deposito_id As Integer
        Public Property cantidad As Decimal

        Private _Deposito As deposito
        Public ReadOnly Property Deposito As deposito
            Get
                Return FilaRelacionada(_Deposito, deposito_id)
            End Get
        End Property
    End Class
End Namespace
