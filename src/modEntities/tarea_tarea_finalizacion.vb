Namespace Global.modEntities
    ''' <summary>How and when a task was finished, and by whom.</summary>
    Public Class tarea_tarea_finalizacion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property tarea_id As Integer
        Public Property usuario_id As Integer
        Public Property fecha_hora As Date
        Public Property observacion As String = ""
    End Class
End Namespace
