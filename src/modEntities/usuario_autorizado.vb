Namespace Global.modEntities
    ''' <summary>
    ''' The record of an authorisation: user autorizado_id, who holds the permission, allowed user
    ''' usuario_id to do what the permission covers, once, at fechahora.
    ''' </summary>
    Public Class usuario_autorizado
        Inherits EntidadBase

        Public Property id As Integer
        Public Property usuario_id As Integer
        Public Property autorizado_id As Integer
        Public Property permiso_id As Integer
        Public Property fechahora As Date
        Public Property observacion As String = ""

        ''' <summary>
        ''' Whether the user (the session's when usuario_id is 0) holds the permission through its
        ''' roles; no one else is asked. The permission is created with the description when new.
        ''' </summary>
        Public Shared Function EstaAutorizado(ByVal permiso As String, ByVal descripcion As String, Optional ByVal usuario_id As Integer = 0) As Boolean
            Dim u = ClsVariablesSesion.Instancia.Usuario
            If usuario_id <> 0 Then
                u = New usuario
                u.FillBy(usuario_id)
            End If
            Return modPermisos.ClsPermisos.EstaAutorizadoPara(u, permiso, False, "", descripcion)
        End Function
    End Class
End Namespace
