Namespace Global.modEntities
    ''' <summary>A category of communication (who started it and about what: VENTA from the CLIENTE, …).</summary>
    Public Class comunicacion_cat
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""
        ''' <summary>Who the communication comes from: CLIENTE, EMPRESA, …</summary>
        Public Property origen As String = ""
        Public Property activa As Boolean = True

        Public Overrides Function ToString() As String
            Return descripcion
        End Function

        ''' <summary>The id of the category with that description and origin, created when it is new.</summary>
        Public Shared Function getComunicacionCatId(ByVal descripcion As String, ByVal origen As String) As Integer
            Dim id = EscalarSQL(Nothing, Nothing, "SELECT id FROM comunicacion_cat WHERE descripcion=@p0 AND origen=@p1 ORDER BY id LIMIT 1", descripcion, origen)
            If id IsNot Nothing Then Return CInt(id)
            Return New comunicacion_cat With {.descripcion = descripcion, .origen = origen}.Insert(Nothing, Nothing)
        End Function
    End Class
End Namespace
