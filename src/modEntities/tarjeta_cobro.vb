Namespace Global.modEntities
    ''' <summary>
    ''' A card processor (who pays the coupons of a card at a terminal) and the card it takes.
    ''' A card payment's coupon names it (pago_tarjeta.tarjeta_cobro_id).
    ''' </summary>
    Public Class tarjeta_cobro
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property tarjeta_id As Integer

        Private _Tarjeta As tarjeta
        Public ReadOnly Property Tarjeta As tarjeta
            Get
                Return FilaRelacionada(_Tarjeta, tarjeta_id)
            End Get
        End Property
    End Class

    ''' <summary>A credit or debit card brand and the account its coupons are to be collected on.</summary>
    Public Class tarjeta
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property cuenta_id As Integer
    End Class
End Namespace
