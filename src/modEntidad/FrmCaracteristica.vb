Namespace Global.modEntidad
    Public Class FrmCaracteristica
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
