Namespace Global.modStock
    Public Class FrmRemitoCantidad
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
