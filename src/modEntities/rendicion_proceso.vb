Namespace Global.modEntities
    ''' <summary>
    ''' One reply row of a bank or card rendition as it was posted: which invoice and customer,
    ''' the bank's answer and date, the CBU or card, the agreement account, the amount and the
    ''' process that posted it. The file name, confirmation and reversal flag go in adicionales.
    ''' </summary>
    Public Class rendicion_proceso
        Inherits EntidadBase

        Public Property id As Integer
        Public Property factura_id As Integer
        Public Property entidad_id As Integer
        Public Property fecha_hora As Date
        Public Property respuesta As String = ""
        Public Property fecha_rendicion As Date
        Public Property cbu As String = ""
        Public Property nro_tarjeta As String = ""
        Public Property cuenta_id As Integer
        Public Property importe As Decimal
        Public Property proceso_id As Integer
    End Class
End Namespace
