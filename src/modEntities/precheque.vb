Namespace Global.modEntities
    ''' <summary>The cheque data of a pre-invoice payment (as cheque).</summary>
    Public Class precheque
        Inherits EntidadBase

        ''' <summary>
        ''' The id of the prefactura_pago this cheque belongs to. prefactura_pago.PreCheque finds
        ''' the row by this column and takes the first match by id.
        ''' </summary>
        Public Property id As Integer
        Public Property pago_id As Integer
        Public Property pago_prov_id As Integer
        Public Property banco As String = ""
        Public Property nro_cheque As String = ""
        Public Property pertenece As String = ""
        Public Property fecha_emision As Date
        Public Property vencimiento As Date
        Public Property importe As Decimal
    End Class
End Namespace
