Namespace Global.modEntities
    Public Class tarea
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
