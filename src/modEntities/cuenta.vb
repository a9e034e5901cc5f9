Namespace Global.modEntities
    Public Class cuenta
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
