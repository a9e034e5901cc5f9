Namespace Global.modEntities
    ''' <summary>A hobby of a customer (its entity).</summary>
    Public Class cliente_hobbie
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property hobbie_id As Integer
    End Class
End Namespace
