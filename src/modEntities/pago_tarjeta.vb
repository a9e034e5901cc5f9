Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' The card data of a payment: lot and coupon, instalments, the card plan, and the coupon it
    ''' voids (pago_tarjeta_id) when it is a voiding coupon.
    ''' </summary>
    Public Class pago_tarjeta
        Inherits EntidadBase

        Public Property id As Integer
        Public Property pago_id As Integer
        Public Property pago_tarjeta_id As Integer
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

        Private _Pago As pago
        Public Property Pago As pago
            Get
                Return FilaRelacionada(_Pago, pago_id)
            End Get
            Set(value As pago)
                _Pago = value
                If value IsNot Nothing Then pago_id = value.IdFila
            End Set
        End Property

        Private _Lote_ As lote
        ''' <summary>The card lot; Nothing until one is chosen or stored.</summary>
        Public Property Lote_ As lote
            Get
                If _Lote_ Is Nothing AndAlso lote_id > 0 Then
                    _Lote_ = New lote
                    _Lote_.FillBy(lote_id)
                End If
                Return _Lote_
            End Get
            Set(value As lote)
                _Lote_ = value
            End Set
        End Property

        Private _Tarjeta_Cobro As tarjeta_cobro
        ''' <summary>The processor that pays the coupon (and its card).</summary>
        Public ReadOnly Property Tarjeta_Cobro As tarjeta_cobro
            Get
                Return FilaRelacionada(_Tarjeta_Cobro, tarjeta_cobro_id)
            End Get
        End Property

        Private _Pago_Tarjeta As pago_tarjeta
        ''' <summary>The coupon this one voids (empty when it voids none).</summary>
        Public Property Pago_Tarjeta As pago_tarjeta
            Get
                Return FilaRelacionada(_Pago_Tarjeta, pago_tarjeta_id)
            End Get
            Set(value As pago_tarjeta)
                _Pago_Tarjeta = value
                If value IsNot Nothing Then pago_tarjeta_id = value.IdFila
            End Set
        End Property

        ''' <summary>
        ''' The day the card company pays the coupon: the coupon's date (today when it has none)
        ''' plus the days of the parametro DIAS COBRO TARJETA.
        ''' </summary>
        Public ReadOnly Property FechadeCobro As Date
            Get
                Dim dias = CInt(Val(parametro.GetValor("DIAS COBRO TARJETA", "30", "Días que tarda la tarjeta en pagar un cupón")))
                Return If(fecha = Date.MinValue, ClsMain.FechaHoy, fecha.Date).AddDays(dias)
            End Get
        End Property

        ''' <summary>Loads the coupon of a lot by its number; False when there is none.</summary>
        Public Function FillByCupon(ByVal loteId As Integer, ByVal cupon As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            _Pago = Nothing : _Lote_ = Nothing : _Pago_Tarjeta = Nothing
            Return CargarSQL(conn, "SELECT * FROM pago_tarjeta WHERE lote_id=@p0 AND cupon=@p1 ORDER BY id LIMIT 1", loteId, cupon)
        End Function
    End Class
End Namespace
