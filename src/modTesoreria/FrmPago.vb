Namespace Global.modTesoreria
    Public Class FrmPago
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
