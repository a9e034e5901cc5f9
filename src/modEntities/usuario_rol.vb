Namespace Global.modEntities
    ''' <summary>A role of a user.</summary>
    Public Class usuario_rol
        Inherits EntidadBase

        Public Property id As Integer
        Public Property usuario_id As Integer
        Public Property rol_id As Integer

        Private _Rol As rol
        Public ReadOnly Property Rol As rol
            Get
                ' Resolved from rol_id by the base helper; with no setter, rol_id alone decides
                ' which role this row points to.
                Return FilaRelacionada(_Rol, rol_id)
            End Get
        End Property
    End Class
End Namespace
