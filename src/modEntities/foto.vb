Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>A photo kept in the database: of an entity (entidad_id) or of a product (producto_id).</summary>
    Public Class foto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property producto_id As Integer
        Public Property foto As Byte()
        Public Property observacion As String = ""
        Public Property fecha As Date

        Public Shared Function FillListByEntidad(ByVal entidad_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As List(Of foto)
            Return ListaSQL(Of foto)(conn, "SELECT * FROM foto WHERE entidad_id=@p0 ORDER BY id", entidad_id)
        End Function

        Public Shared Function FillListByProducto(ByVal producto_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As List(Of foto)
            Return ListaSQL(Of foto)(conn, "SELECT * FROM foto WHERE producto_id=@p0 ORDER BY id", producto_id)
        End Function
    End Class
End Namespace
