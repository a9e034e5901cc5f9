Namespace Global.modEntities
    ''' <summary>
    ''' A characteristic an entity may have (a medical diagnosis, a document the customer
    ''' handed in, …), grouped by tipo and optionally under a parent.
    ''' </summary>
    Public Class caracteristica
        Inherits EntidadBase

        Public Property id As Integer
        Public Property tipo As String = ""
        Public Property descripcion As String = ""
        Public Property padre_id As Integer
        Public Property baja As Boolean

        Public Overrides Function ToString() As String
            Return descripcion
        End Function

        Public Shared Function FillListByTipo(ByVal tipo As String) As List(Of caracteristica)
            Return ListaSQL(Of caracteristica)(Nothing, "SELECT * FROM caracteristica WHERE tipo=@p0 AND IFNULL(baja,0)=0 ORDER BY descripcion", tipo)
        End Function
    End Class
End Namespace
