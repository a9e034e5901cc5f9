Namespace Global.modTesoreria
    Public Class DlgAnticiposCliente
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
