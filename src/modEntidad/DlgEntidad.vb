Namespace Global.modEntidad
    Public Class DlgEntidad
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
