Namespace Global.modVentas
    Public Class FrmNotaCD
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
