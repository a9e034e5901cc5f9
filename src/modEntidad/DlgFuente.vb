Namespace Global.modEntidad
    Public Class DlgFuente
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
