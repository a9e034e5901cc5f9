Namespace Global.modCompras
    Public Class FrmAutorizarOrdenesCompraNuevo
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
