Namespace Global.modEntities
    Public Class tarea_tarea_finalizacion
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
