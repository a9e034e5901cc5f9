Namespace Global.modEntidad
    Public Class FrmTelefono
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
