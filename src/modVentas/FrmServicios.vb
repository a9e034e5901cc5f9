Namespace Global.modVentas
    Public Class FrmServicios
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
