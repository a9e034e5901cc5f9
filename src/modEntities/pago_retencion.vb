Namespace Global.modEntities
    ''' <summary>A tax withholding taken as a payment: its kind, certificate number and net base.</summary>
    Public Class pago_retencion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property pago_id As Integer
        Public Property retencion_id As Integer
        Public Property nro_retencion As String = ""
        Public Property importe_neto As Decimal

        Private _Retencion As retencion
        Public Property Retencion As retencion
            Get
                Return FilaRelacionada(_Retencion, retencion_id)
            End Get
            Set(value As retencion)
                _Retencion = value
                If value IsNot Nothing Then retencion_id = value.IdFila
            End Set
        End Property
    End Class

    ''' <summary>A kind of tax withholding and the account it is booked to.</summary>
    Public Class retencion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property cuenta_id As Integer
    End Class
End Namespace
