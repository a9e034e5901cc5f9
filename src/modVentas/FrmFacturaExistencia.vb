Namespace Global.modVentas
    Public Class FrmFacturaExistencia
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
