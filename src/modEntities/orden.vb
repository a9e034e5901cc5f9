Namespace Global.modEntities
    Public Class orden
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
