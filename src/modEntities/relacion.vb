Namespace Global.modEntities
    Public Class relacion
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
