Partial Class FrmGestionSucursal
    Inherits System.Windows.Forms.Form

End Class
