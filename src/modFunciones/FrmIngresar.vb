Namespace Global.modFunciones
    Public Class FrmIngresar
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
