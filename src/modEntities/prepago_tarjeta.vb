Namespace Global.modEntities
    ''' <summary>The card data of a pre-invoice payment (as pago_tarjeta).</summary>
    Public Class prepago_tarjeta
        Inherits EntidadBase

        Public Property id As Integer
        ''' <summary>
        ''' The id of the prefactura_pago this card data belongs to. prefactura_pago.PrePagoTarjeta
        ''' looks rows up by this column and keeps the first by id, so any further rows with the
        ''' same pago_id are not read.
        ''' </summary>
        Public Property pago_id As Integer
        Public Property lote_id As Integer
        Public Property lote As Integer
        Public Property cupon As Integer
        Public Property cuotas As Integer
        Public Property fecha As Date
        Public Property vencimiento As Date
        Public Property conciliado As Boolean
        Public Property controlado As Boolean
        Public Property porcentaje_comercio As Decimal
        Public Property porcentaje_banco As Decimal
        Public Property porcentaje_tarjeta As Decimal
        Public Property tope_cliente As Decimal
        Public Property tarjeta_cobro_id As Integer
        Public Property tarjeta_banco_id As Integer
        Public Property tarjeta_promocion_id As Integer
    End Class
End Namespace
