Namespace Global.modCompras
    Public Class FrmFacturasCompra
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
