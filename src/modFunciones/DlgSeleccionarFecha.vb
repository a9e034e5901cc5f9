Namespace Global.modFunciones
    Public Class DlgSeleccionarFecha
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
