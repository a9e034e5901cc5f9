Namespace Global.modEntities
    ''' <summary>Who a notice is for: a user (usuario_id) or everyone with a role (rol_id).</summary>
    Public Class notificacion_receptor
        Inherits EntidadBase

        Public Property id As Integer
        Public Property notificacion_id As Integer
        ''' <summary>
        ''' usuario_id and rol_id each drive their own lookup below (Usuario and Rol), independently
        ''' of each other.
        ''' </summary>
        Public Property usuario_id As Integer
        Public Property rol_id As Integer

        Private _Usuario As usuario
        Public ReadOnly Property Usuario As usuario
            Get
                ' Resolves the user from usuario_id through FilaRelacionada, passing _Usuario
                ' along. There is no setter, so this relation follows usuario_id alone.
                Return FilaRelacionada(_Usuario, usuario_id)
            End Get
        End Property

        Private _Rol As rol
        Public ReadOnly Property Rol As rol
            Get
                ' The same pattern for the role, driven by rol_id.
                Return FilaRelacionada(_Rol, rol_id)
            End Get
        End Property
    End Class
End Namespace
