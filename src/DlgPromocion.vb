Public Class DlgPromocion
    Inherits System.Windows.Forms.Form
End Class
