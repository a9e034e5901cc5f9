Namespace Global.modEntities
    ''' <summary>
    ''' A tax (IVA DEBITO, …): its rate in percent (valor) and its account (the account's acobrar
    ''' is where what it adds is to be collected).
    ''' </summary>
    Public Class impuesto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property tipo As String = ""
        Public Property valor As Decimal
        Public Property cuenta_id As Integer

        Private _Cuenta As cuenta
        Public ReadOnly Property Cuenta As cuenta
            Get
                Return FilaRelacionada(_Cuenta, cuenta_id)
            End Get
        End Property
    End Class
End Namespace
