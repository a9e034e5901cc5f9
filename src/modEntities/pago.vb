Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A payment of a voucher (factura_id) or of a receipt (recibo_id). importe is in the
    ''' currency of its payment form; its kind-specific data (card, current account, cheque,
    ''' account transfer, withholding) is in the rows that point to it by pago_id.
    ''' </summary>
    Public Class pago
        Inherits EntidadBase

        Public Property id As Integer
        Public Property factura_id As Integer
        Public Property recibo_id As Integer
        Public Property proceso_id As Integer
        Public Property forma_pago_id As Integer
        Public Property importe As Decimal
        Public Property anulado As Boolean
        ''' <summary>True for the change given back to the customer.</summary>
        Public Property vuelto As Boolean
        Public Property fechahora As Date

#Region "Relaciones"
        Private _Factura As factura
        Public Property Factura As factura
            Get
                Return FilaRelacionada(_Factura, factura_id)
            End Get
            Set(value As factura)
                _Factura = value
                If value IsNot Nothing Then factura_id = value.IdFila
            End Set
        End Property

        Private _Forma_pago As forma_pago
        Public Property Forma_pago As forma_pago
            Get
                Return FilaRelacionada(_Forma_pago, forma_pago_id)
            End Get
            Set(value As forma_pago)
                _Forma_pago = value
                If value IsNot Nothing Then forma_pago_id = value.IdFila
            End Set
        End Property

        ''' <summary>The row of type T that points to this payment, or a new one.</summary>
        Private Function Detalle(Of T As {EntidadBase, New})(ByRef cache As T) As T
            If cache Is Nothing Then
                If id <> 0 Then cache = ListaSQL(Of T)(Nothing, "SELECT * FROM `" & GetType(T).Name & "` WHERE pago_id=@p0 ORDER BY id", id).FirstOrDefault
                If cache Is Nothing Then cache = New T
            End If
            Return cache
        End Function

        Private _PagoTarjeta As pago_tarjeta
        Public Property PagoTarjeta As pago_tarjeta
            Get
                Return Detalle(_PagoTarjeta)
            End Get
            Set(value As pago_tarjeta)
                _PagoTarjeta = value
            End Set
        End Property

        Private _PagoCtaCte As pago_ctacte
        Public Property PagoCtaCte As pago_ctacte
            Get
                Return Detalle(_PagoCtaCte)
            End Get
            Set(value As pago_ctacte)
                _PagoCtaCte = value
            End Set
        End Property

        Private _Cheque As cheque
        Public Property Cheque As cheque
            Get
                Return Detalle(_Cheque)
            End Get
            Set(value As cheque)
                _Cheque = value
            End Set
        End Property

        Private _ChequeMovimiento As cheque_movimiento
        ''' <summary>The movement of the cheque received with this payment.</summary>
        Public Property ChequeMovimiento As cheque_movimiento
            Get
                Return Detalle(_ChequeMovimiento)
            End Get
            Set(value As cheque_movimiento)
                _ChequeMovimiento = value
            End Set
        End Property

        Private _PagoCuenta As pago_cuenta
        Public Property PagoCuenta As pago_cuenta
            Get
                Return Detalle(_PagoCuenta)
            End Get
            Set(value As pago_cuenta)
                _PagoCuenta = value
            End Set
        End Property

        Private _PagoRetencion As pago_retencion
        Public Property PagoRetencion As pago_retencion
            Get
                Return Detalle(_PagoRetencion)
            End Get
            Set(value As pago_retencion)
                _PagoRetencion = value
            End Set
        End Property

        Private _v_lst_Billete As List(Of billete)
        ''' <summary>The banknotes of a foreign-currency cash payment.</summary>
        Public Property v_lst_Billete As List(Of billete)
            Get
                Return FilasRelacionadas(_v_lst_Billete, "SELECT * FROM billete WHERE pago_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of billete))
                _v_lst_Billete = value
            End Set
        End Property
#End Region

#Region "Calculados"
        ''' <summary>The amount in pesos (the base currency, moneda 1).</summary>
        Public ReadOnly Property ImportePesos As Decimal
            Get
                If Forma_pago.moneda_id <= 1 Then Return importe
                Return Forma_pago.Moneda.CotizarAPeso(importe)
            End Get
        End Property

        Public ReadOnly Property vImportePeso As Decimal
            Get
                Return ImportePesos
            End Get
        End Property

        ''' <summary>The financing interest of a current-account payment, in pesos.</summary>
        Public ReadOnly Property v_Interes As Decimal
            Get
                If Forma_pago.tipo <> "CTA CTE" Then Return 0
                Return Math.Round(ImportePesos * PagoCtaCte.interes / 100, 2)
            End Get
        End Property

        ''' <summary>The amount in pesos with its financing interest.</summary>
        Public ReadOnly Property v_total As Decimal
            Get
                Return ImportePesos + v_Interes
            End Get
        End Property

        Private ReadOnly Property CantCuotas As Integer
            Get
                Return Math.Max(1, PagoCtaCte.cuotas)
            End Get
        End Property

        ''' <summary>One instalment of a current-account payment, rounded to cents.</summary>
        Public ReadOnly Property v_importe_cuota As Decimal
            Get
                Return Math.Round(v_total / CantCuotas, 2)
            End Get
        End Property

        ''' <summary>The first instalment, which takes the rounding left by the others.</summary>
        Public ReadOnly Property PrimerCuota As Decimal
            Get
                Return v_total - v_importe_cuota * (CantCuotas - 1)
            End Get
        End Property

        ''' <summary>The first due date of a current-account payment (Date.MinValue otherwise).</summary>
        Public ReadOnly Property v_PrimerVencimiento As Date
            Get
                If Forma_pago.tipo <> "CTA CTE" Then Return Date.MinValue
                Return PagoCtaCte.vencimiento
            End Get
        End Property

        Public ReadOnly Property NombreFormaPago As String
            Get
                Return Forma_pago.nombre
            End Get
        End Property

        ''' <summary>The payment form, with the instalments or the coupon when it has them.</summary>
        Public ReadOnly Property vFormaPago As String
            Get
                Dim s = Forma_pago.nombre
                If Forma_pago.tipo = "CTA CTE" AndAlso PagoCtaCte.cuotas > 1 Then s &= " (" & PagoCtaCte.cuotas & " cuotas)"
                If Forma_pago.tipo.ToUpper.Contains("TARJETA") AndAlso PagoTarjeta.cupon <> 0 Then s &= " (cupón " & PagoTarjeta.cupon & ")"
                If vuelto Then s &= " (vuelto)"
                Return s
            End Get
        End Property
#End Region

        Public Shared Function FillListByFacturaIds(ByVal ids As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of pago)
            Return ListaSQL(Of pago)(conn, "SELECT * FROM pago WHERE factura_id IN (@p0) ORDER BY factura_id, id", ids)
        End Function

    End Class
End Namespace
