Namespace Global.modCompras
    Public Class FrmRemitosProveedor
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
