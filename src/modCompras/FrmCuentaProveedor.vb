Namespace Global.modCompras
    Public Class FrmCuentaProveedor
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
