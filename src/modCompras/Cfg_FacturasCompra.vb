Namespace Global.modCompras
    ''' <summary>Settings of the purchase invoices tab (imported by the supplier hub).</summary>
    Public Class Cfg_FacturasCompra
    End Class
End Namespace
