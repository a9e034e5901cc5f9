Namespace Global.modGeografia
    Public Class ClsGeografia
    End Class
End Namespace
