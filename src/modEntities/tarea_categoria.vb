Namespace Global.modEntities
    Public Class tarea_categoria
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
