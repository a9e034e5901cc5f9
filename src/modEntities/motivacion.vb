Namespace Global.modEntities
    ''' <summary>A source (fuente) that motivated a customer (its entity), from a date.</summary>
    Public Class motivacion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property fuente_id As Integer
        Public Property fecha_alta As Date

        Private _Fuente As fuente
        Public Property Fuente As fuente
            Get
                ' fuente_id is the stored link. The getter returns whatever FilaRelacionada gives
                ' for the cache and that id.
                Return FilaRelacionada(_Fuente, fuente_id)
            End Get
            Set(ByVal value As fuente)
                _Fuente = value
                ' Only a non-Nothing source updates fuente_id.
                If value IsNot Nothing Then fuente_id = value.id
            End Set
        End Property

        Public ReadOnly Property vTipo As String
            Get
                ' vTipo and NombreFuente both read through Fuente, so each needs fuente_id to
                ' resolve to a source.
                Return Fuente.tipo
            End Get
        End Property

        Public ReadOnly Property NombreFuente As String
            Get
                Return Fuente.nombre
            End Get
        End Property
    End Class
End Namespace
