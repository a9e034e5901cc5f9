Namespace Global.modEntities
    ''' <summary>
    ''' A payment form: tipo is EFECTIVO, TARJETA, CTA CTE, CHEQUE TERCERO, MERCADOPAGO QR,
    ''' PAGOTIC, RETENCION, ANTICIPO, …; aplicable says who uses it (CLIENTE, PROVEEDOR); its
    ''' account is debited when it is received. The adicional "comprobante" names the voucher it
    ''' is offered on (FACTURA, NOTA DE CREDITO, …).
    ''' </summary>
    Public Class forma_pago
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property tipo As String = ""
        Public Property aplicable As String = ""
        Public Property moneda_id As Integer
        Public Property cuenta_id As Integer
        Public Property orden As Integer
        ''' <summary>SI / NO: whether the operation paid this way is reconciled (blank: either).</summary>
        Public Property operacion_conciliada As String = ""

        ''' <summary>Ticked in a list of payment forms to choose from.</summary>
        Public Property v_Seleccionada As Boolean

        Private _Moneda As moneda
        Public ReadOnly Property Moneda As moneda
            Get
                Return FilaRelacionada(_Moneda, moneda_id)
            End Get
        End Property

        Private _Cuenta As cuenta
        Public ReadOnly Property Cuenta As cuenta
            Get
                Return FilaRelacionada(_Cuenta, cuenta_id)
            End Get
        End Property

        Private _lst_forma_pago_sucursal As List(Of forma_pago_sucursal)
        ''' <summary>The branches where the payment form is offered.</summary>
        Public ReadOnly Property lst_forma_pago_sucursal As List(Of forma_pago_sucursal)
            Get
                Return FilasRelacionadas(_lst_forma_pago_sucursal, "SELECT * FROM forma_pago_sucursal WHERE forma_pago_id=@p0", id)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return nombre
        End Function
    End Class

    ''' <summary>A branch where a payment form is offered.</summary>
    Public Class forma_pago_sucursal
        Inherits EntidadBase

        Public Property id As Integer
        Public Property forma_pago_id As Integer
        Public Property sucursal_id As Integer
    End Class
End Namespace
