Namespace Global.modEntities
    ''' <summary>
    ''' How a task was finished. ClsTarea declares a field of this type and nothing reads or
    ''' writes one, so it has no members and no table.
    ''' </summary>
    Public Class tarea_tarea_finalizacion
    End Class
End Namespace
