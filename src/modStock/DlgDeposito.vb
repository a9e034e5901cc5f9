Namespace Global.modStock
    Public Class DlgDeposito
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
