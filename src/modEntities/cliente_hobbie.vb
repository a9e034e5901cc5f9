Namespace Global.modEntities
    Public Class cliente_hobbie
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
