Namespace Global.modComunicacion
    Public Class FrmTarea
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
