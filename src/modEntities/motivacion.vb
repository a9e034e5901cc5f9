Namespace Global.modEntities
    Public Class motivacion
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
