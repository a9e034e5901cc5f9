Namespace Global.modVentas
    Public Class FrmMotivoNC
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
