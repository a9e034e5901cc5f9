Namespace Global.modStock
    Public Class DlgProductoStkDetalle
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
