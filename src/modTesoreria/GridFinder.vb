Namespace Global.modTesoreria
    Public Class GridFinder
    End Class
End Namespace
