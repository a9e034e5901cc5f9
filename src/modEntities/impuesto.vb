Namespace Global.modEntities
    ''' <summary>
    ''' A tax (IVA DEBITO, IVA CREDITO, …): its rate in percent (valor) and the account where what
    ''' it adds is to be collected (cuenta_acobrar).
    ''' </summary>
    Public Class impuesto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property tipo As String = ""
        Public Property valor As Decimal
        Public Property cuenta_acobrar As Integer

        ''' <summary>The tax's accounts.</summary>
        Public ReadOnly Property Cuenta As CuentasImpuesto
            Get
                Return New CuentasImpuesto With {.acobrar = cuenta_acobrar}
            End Get
        End Property

        Public Class CuentasImpuesto
            ''' <summary>The id of the account where the tax is to be collected.</summary>
            Public Property acobrar As Integer
        End Class
    End Class
End Namespace
