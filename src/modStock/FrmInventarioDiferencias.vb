Namespace Global.modStock
    Public Class FrmInventarioDiferencias
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
