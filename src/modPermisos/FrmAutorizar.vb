Namespace Global.modPermisos
    Public Class FrmAutorizar
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
