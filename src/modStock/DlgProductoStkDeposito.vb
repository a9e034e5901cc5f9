Namespace Global.modStock
    Public Class DlgProductoStkDeposito
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
