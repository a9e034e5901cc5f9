Namespace Global.modEntities
    ''' <summary>A tax of a pre-invoice: the VAT of one rate over its base (as factura_impuesto).</summary>
    Public Class prefactura_impuesto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property prefactura_id As Integer
    End Class
End Namespace
