Namespace Global.modEntities
    ''' <summary>A payment of a pre-invoice; its card, cheque or current-account data points to it by pago_id.</summary>
    Public Class prefactura_pago
        Inherits EntidadBase

        Public Property id As Integer
        Public Property prefactura_id As Integer
        Public Property forma_pago_id As Integer
        ''' <summary>
        ''' Amount of the payment, shown by prefactura.vDetallePagos.
        ''' </summary>
        Public Property importe As Decimal
        Public Property anulado As Boolean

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

        ''' <summary>
        ''' Returns the cached detail row. On first use it reads, from the table named like T, the
        ''' first row by id whose pago_id is this payment's id. When the payment is unsaved or no
        ''' row exists, an empty new T is cached instead, so these getters never return Nothing.
        ''' </summary>
        Private Function Detalle(Of T As {EntidadBase, New})(ByRef cache As T) As T
            If cache Is Nothing Then
                ' The table name comes from the class name, so each detail class must be named
                ' exactly as its table.
                If id <> 0 Then cache = ListaSQL(Of T)(Nothing, "SELECT * FROM `" & GetType(T).Name & "` WHERE pago_id=@p0 ORDER BY id", id).FirstOrDefault
                If cache Is Nothing Then cache = New T
            End If
            Return cache
        End Function

        Private _PrePagoTarjeta As prepago_tarjeta
        Public Property PrePagoTarjeta As prepago_tarjeta
            Get
                ' Card data of the payment. It is an empty prepago_tarjeta (pago_id 0) when the
                ' payment has none.
                Return Detalle(_PrePagoTarjeta)
            End Get
            Set(value As prepago_tarjeta)
                _PrePagoTarjeta = value
            End Set
        End Property

        Private _PreCheque As precheque
        Public Property PreCheque As precheque
            Get
                Return Detalle(_PreCheque)
            End Get
            Set(value As precheque)
                _PreCheque = value
            End Set
        End Property

        Private _PrepagoCtacte As prepago_ctacte
        Public Property PrepagoCtacte As prepago_ctacte
            Get
                Return Detalle(_PrepagoCtacte)
            End Get
            Set(value As prepago_ctacte)
                _PrepagoCtacte = value
            End Set
        End Property
    End Class
End Namespace
