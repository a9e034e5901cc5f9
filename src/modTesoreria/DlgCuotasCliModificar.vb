Namespace Global.modTesoreria
    Public Class DlgCuotasCliModificar
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
