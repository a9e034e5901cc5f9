Namespace Global.modStock
    Public Class DlgProducto
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
