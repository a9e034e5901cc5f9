Namespace Global.modEntities
    ''' <summary>
    ''' A user of the program. A user is a person (entidad, linked by entidad_id, as the code casts
    ''' a user to its entidad); its login name, names, password (clave, as the hex SHA-256 of the
    ''' text) and flags are in table usuario. What the user may do comes from its roles
    ''' (lst_UsuarioRol) and their permissions (see modPermisos.ClsPermisos).
    ''' </summary>
    Public Class usuario
        Inherits entidad

        Public Shadows Property id As Integer
        Public Property entidad_id As Integer
        Public Property usuario As String = ""
        Public Shadows Property nombre As String = ""
        Public Shadows Property apellido As String = ""
        Public Property superusuario As Boolean
        Public Property clave As String = ""
        Public Property activo As Boolean = True

        Public Shadows ReadOnly Property ApeyNom As String
            Get
                Return (apellido & " " & nombre).Trim
            End Get
        End Property

        Public Shadows ReadOnly Property AyN As String
            Get
                Return ApeyNom
            End Get
        End Property

        Private _Entidad As entidad
        ''' <summary>The user's person row.</summary>
        Public Property Entidad As entidad
            Get
                Return FilaRelacionada(_Entidad, entidad_id)
            End Get
            Set(ByVal value As entidad)
                _Entidad = value
            End Set
        End Property

        Private _lst_UsuarioRol As List(Of usuario_rol)
        Public ReadOnly Property lst_UsuarioRol As List(Of usuario_rol)
            Get
                Return FilasRelacionadas(_lst_UsuarioRol, "SELECT * FROM usuario_rol WHERE usuario_id=@p0", id)
            End Get
        End Property

        ''' <summary>Whether the user's roles grant the permission (no one else is asked).</summary>
        Public Function vTienePermiso(ByVal permiso As String) As Boolean
            Return modPermisos.ClsPermisos.EstaAutorizadoPara(Me, permiso, False)
        End Function

        ''' <summary>The customer categories that the user's roles are restricted to (none: no restriction).</summary>
        Public ReadOnly Property vLstClienteCategoria As List(Of cliente_categoria)
            Get
                Dim l As New List(Of cliente_categoria)
                For Each ur In lst_UsuarioRol
                    For Each c In ur.Rol.vLstClienteCategoria
                        If Not l.Contains(c) Then l.Add(c)
                    Next
                Next
                Return l
            End Get
        End Property
    End Class
End Namespace
