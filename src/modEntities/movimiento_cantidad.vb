Namespace Global.modEntities
    ''' <summary>A quantity of a product kept by quantity entering or leaving a deposit.</summary>
    Public Class movimiento_cantidad
        Inherits EntidadBase

        Public Property id As Integer
        Public Property fechahora As Date = ClsMain.FechaHora
        Public Property movimiento_estado_id As Integer
        Public Property producto_id As Integer
        Public Property deposito_id As Integer
        Public Property cantidad As Decimal
        Public Property usuario_id As Integer
    End Class
End Namespace
