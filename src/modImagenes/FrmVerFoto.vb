Namespace Global.modImagenes
    Public Class FrmVerFoto
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
