Namespace Global.modEntities
    ''' <summary>A reason of a communication line, in a tree (padre_id 0 at the top).</summary>
    Public Class motivo
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""
        Public Property padre_id As Integer

        ''' <summary>The name as shown in a flattened tree (with the parents' path); not a column.</summary>
        Public Property DescripcionModif As String = ""

        ''' <summary>The id of the reason with that description, created when it is new.</summary>
        Public Shared Function getMotivoId(ByVal descripcion As String) As Integer
            Dim id = EscalarSQL(Nothing, Nothing, "SELECT id FROM motivo WHERE descripcion=@p0 ORDER BY id LIMIT 1", descripcion)
            If id IsNot Nothing Then Return CInt(id)
            Return New motivo With {.descripcion = descripcion}.Insert(Nothing, ClsVariablesSesion.Instancia.getTrn)
        End Function
    End Class
End Namespace
