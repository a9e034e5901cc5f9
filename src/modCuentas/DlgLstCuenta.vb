Namespace Global.modCuentas
    Public Class DlgLstCuenta
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
