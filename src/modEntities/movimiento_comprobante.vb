Namespace Global.modEntities
    ''' <summary>A movement of a document (card coupon, process) between the branch's states.</summary>
    Public Class movimiento_comprobante
        Inherits EntidadBase

        Public Property id As Integer
        Public Property fechahora As Date = ClsMain.FechaHora
        Public Property movimiento_estado_id As Integer
        Public Property pago_tarjeta_id As Integer
        Public Property proceso_id As Integer
        Public Property sucursal_id As Integer
        Public Property usuario_id As Integer
    End Class
End Namespace
