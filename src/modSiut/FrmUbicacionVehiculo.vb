Namespace Global.modSiut
    Public Class FrmUbicacionVehiculo
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
