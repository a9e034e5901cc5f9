Namespace Global.modEntidad
    Public Class FrmCuentaEnt
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
