Namespace Global.modImagenes
    Public Class FrmImagenesEntidadAdm
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
