Namespace Global.modStock
    Public Class remitoLineaViewModel
    End Class
End Namespace
