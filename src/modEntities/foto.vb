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
    End Class
End Namespace
