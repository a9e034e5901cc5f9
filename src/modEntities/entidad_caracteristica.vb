Namespace Global.modEntities
    ''' <summary>A characteristic that an entity has.</summary>
    Public Class entidad_caracteristica
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property caracteristica_id As Integer

        Private _Caracteristica As caracteristica
        Public Property Caracteristica As caracteristica
            Get
                ' The getter hands both the cached _Caracteristica and caracteristica_id to
                ' FilaRelacionada, so the setter below keeps the two in step.
                Return FilaRelacionada(_Caracteristica, caracteristica_id)
            End Get
            Set(ByVal value As caracteristica)
                _Caracteristica = value
                ' Assigning Nothing clears the cached object but leaves caracteristica_id
                ' unchanged, so an earlier link is kept.
                If value IsNot Nothing Then caracteristica_id = value.id
            End Set
        End Property

        Private _Entidad As entidad
        Public Property Entidad As entidad
            Get
                Return FilaRelacionada(_Entidad, entidad_id)
            End Get
            Set(ByVal value As entidad)
                ' entidad_id stays 0 until the row is saved with its entity.
                _Entidad = value
            End Set
        End Property

        Public ReadOnly Property vCaracteristica As String
            Get
                ' An id of 0 gives empty text without reading Caracteristica at all. Any other id
                ' takes the description of the related characteristic.
                Return If(caracteristica_id = 0, "", Caracteristica.descripcion)
            End Get
        End Property
    End Class
End Namespace
