Namespace Global.modEntities
    ''' <summary>A hobby of a customer (its entity).</summary>
    Public Class cliente_hobbie
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property hobbie_id As Integer

        Private _Hobbie As hobbie
        Public Property Hobbie As hobbie
            Get
                Return FilaRelacionada(_Hobbie, hobbie_id)
            End Get
            Set(ByVal value As hobbie)
                _Hobbie = value
                If value IsNot Nothing Then hobbie_id = value.id
            End Set
        End Property
    End Class
End Namespace
