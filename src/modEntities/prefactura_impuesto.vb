Namespace Global.modEntities
    ''' <summary>A tax of a pre-invoice: the VAT of one rate over its base (as factura_impuesto).</summary>
    Public Class prefactura_impuesto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property prefactura_id As Integer
        Public Property nombre As String = ""
        Public Property alicuota As Decimal
        Public Property base_imponible As Decimal
        Public Property importe As Decimal
    End Class
End Namespace
