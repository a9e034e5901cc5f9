Namespace Global.modTesoreria
    Public Class FrmCobranzas
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
