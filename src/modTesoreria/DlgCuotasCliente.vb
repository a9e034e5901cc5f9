Namespace Global.modTesoreria
    Public Class DlgCuotasCliente
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
