Namespace Global.modEntities
    ''' <summary>A line of a receipt: the amount credited to one instalment (account, document, instalment, due date).</summary>
    Public Class recibo_linea
        Inherits EntidadBase

        Public Property id As Integer
        Public Property recibo_id As Integer
        Public Property cuenta_id As Integer
        Public Property comprobante As String = ""
        Public Property cuota As Integer
        Public Property vencimiento As Date
        Public Property importe As Decimal
    End Class
End Namespace
