Namespace Global.modEntidad
    Public Class FrmEntidadRelacion
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
