Namespace Global.modTesoreria
    Public Class FrmLiquidacionOrden
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
