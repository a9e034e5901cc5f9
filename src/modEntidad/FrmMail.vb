Namespace Global.modEntidad
    Public Class FrmMail
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
