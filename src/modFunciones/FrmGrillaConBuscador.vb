Namespace Global.modFunciones
    Public Class FrmGrillaConBuscador
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
