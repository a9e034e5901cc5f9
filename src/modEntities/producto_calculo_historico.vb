Namespace Global.modEntities
    ''' <summary>A price component of a product as it was until fechahora, when it was replaced.</summary>
    Public Class producto_calculo_historico
        Inherits EntidadBase

        Public Property id As Integer
        Public Property producto_id As Integer
        Public Property tipo_producto_calculo_id As Integer
        Public Property importe As Decimal
        Public Property empresa_id As Integer
        Public Property moneda_id As Integer
        Public Property fechahora As Date
    End Class
End Namespace
