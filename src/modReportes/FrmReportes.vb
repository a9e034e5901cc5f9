Namespace Global.modReportes
    Public Class FrmReportes
        Inherits System.Windows.Forms.Form
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnBuscarProd As System.Windows.Forms.Button
    End Class
End Namespace
