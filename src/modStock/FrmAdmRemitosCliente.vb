Namespace Global.modStock
    Public Class FrmAdmRemitosCliente
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
