Namespace Global.modEntities
    ''' <summary>
    ''' A digital collection account (a payment platform account) of an entity: payments received
    ''' through it leave the net to be received on its Cuenta's acobrar account and the platform's
    ''' commission on its account (cuenta_id).
    ''' </summary>
    Public Class cuenta_digital
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property cuenta_id As Integer
        Public Property fecha_alta As Date

        Private _Cuenta As cuenta
        Public Property Cuenta As cuenta
            Get
                Return FilaRelacionada(_Cuenta, cuenta_id)
            End Get
            Set(value As cuenta)
                _Cuenta = value
            End Set
        End Property
    End Class
End Namespace
