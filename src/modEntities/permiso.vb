Namespace Global.modEntities
    ''' <summary>
    ''' Something a user may be allowed to do, named by its code (nombre). The code's check creates
    ''' the row the first time it meets a code (with the description it gives) so that it can be
    ''' granted to roles (rol_permiso).
    ''' </summary>
    Public Class permiso
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property descripcion As String = ""

        ''' <summary>The permission with the code, written first when there is none.</summary>
        Public Shared Function Obtener(ByVal nombre As String, Optional ByVal descripcion As String = "") As permiso
            Dim l = ListaSQL(Of permiso)(Nothing, "SELECT * FROM permiso WHERE nombre=@p0", nombre)
            If l.Count > 0 Then Return l(0)
            Dim p As New permiso With {.nombre = nombre, .descripcion = descripcion}
            p.Insert(Nothing, Nothing)
            Return p
        End Function
    End Class
End Namespace
