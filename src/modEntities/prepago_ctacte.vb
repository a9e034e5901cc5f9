Namespace Global.modEntities
    ''' <summary>The current-account data of a pre-invoice payment (as pago_ctacte).</summary>
    Public Class prepago_ctacte
        Inherits EntidadBase

        Public Property id As Integer
        Public Property pago_id As Integer
        Public Property cuotas As Integer
        Public Property interes As Decimal
        Public Property vencimiento As Date
    End Class
End Namespace
