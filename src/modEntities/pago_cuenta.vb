Namespace Global.modEntities
    ''' <summary>A payment into an account (transfer, QR wallet): when and its reference.</summary>
    Public Class pago_cuenta
        Inherits EntidadBase

        Public Property id As Integer
        Public Property pago_id As Integer
        Public Property fechahora As Date
        Public Property nro_referencia As String = ""
    End Class
End Namespace
