Namespace Global.modEntities
    ''' <summary>A tax of a voucher: the VAT of one rate (alicuota) over its net base, as RecalcularImpuestos leaves it.</summary>
    Public Class factura_impuesto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property factura_id As Integer
        Public Property nombre As String = ""
        Public Property alicuota As Decimal
        Public Property base_imponible As Decimal
        Public Property importe As Decimal
    End Class
End Namespace
