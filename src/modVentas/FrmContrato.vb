Namespace Global.modVentas
    Public Class FrmContrato
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
