Namespace Global.modVentas
    Public Class FrmAdmOrdenesEntega
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
