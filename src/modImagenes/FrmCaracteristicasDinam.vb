Namespace Global.modImagenes
    Public Class FrmCaracteristicasDinam
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
