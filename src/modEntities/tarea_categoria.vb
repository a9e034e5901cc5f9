Namespace Global.modEntities
    ''' <summary>A category of tasks (REVERIFICAR PREFACTURA, …).</summary>
    Public Class tarea_categoria
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""

        Public Overrides Function ToString() As String
            Return descripcion
        End Function

        ''' <summary>The id of the category with that description, created when it is new.</summary>
        Public Shared Function getTareaCategoriaId(ByVal descripcion As String) As Integer
            Dim id = EscalarSQL(Nothing, Nothing, "SELECT id FROM tarea_categoria WHERE descripcion=@p0 ORDER BY id LIMIT 1", descripcion)
            If id IsNot Nothing Then Return CInt(id)
            Return New tarea_categoria With {.descripcion = descripcion}.Insert(Nothing, Nothing)
        End Function
    End Class
End Namespace
