Imports System.Security.Cryptography
Imports System.Text
Imports modEntities

Namespace Global.modPermisos
    ''' <summary>
    ''' Lets another user, who holds the permission, authorise the session's user: that user
    ''' gives its login and password; the authorisation is recorded in usuario_autorizado (handed
    ''' back in Tag) and the dialog ends with OK.
    ''' </summary>
    Public Class FrmAutorizar
        Private ReadOnly _sesion As ClsVariablesSesion
        Private ReadOnly _permiso As permiso
        Private ReadOnly _observacion As String

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal codigo As String, ByVal observacion As String)
            InitializeComponent()
            _sesion = sesion
            ' Looked up once per dialog. Its id is what the authoriser is checked against and what
            ' the record stores, and its description feeds the message below.
            _permiso = permiso.Obtener(codigo)
            ' Nothing becomes "", so the stored observation is never Nothing.
            _observacion = If(observacion, "")
            lblMensaje.Text = "La operación requiere la autorización de un usuario con el permiso " & codigo &
                If(_permiso.descripcion <> "", " (" & _permiso.descripcion & ")", "") & "."
        End Sub

        ''' <summary>The text as it is stored in usuario.clave: the hex SHA-256 of its UTF-8 bytes.</summary>
        Public Shared Function HashClave(ByVal clave As String) As String
            ' Gives lowercase two-digit hex per byte, so the 32-byte digest yields 64 characters;
            ' Nothing hashes like "". A login matches only if usuario.clave holds exactly this
            ' form.
            Using sha = SHA256.Create
                Return String.Concat(sha.ComputeHash(Encoding.UTF8.GetBytes(If(clave, ""))).Select(Function(b) b.ToString("x2")))
            End Using
        End Function

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            ' The login is trimmed but the password is hashed exactly as typed, and only active
            ' users can authorise.
            Dim usuarios = EntidadBase.ListaSQL(Of usuario)(_sesion.getConn, "SELECT * FROM usuario WHERE usuario=@p0 AND clave=@p1 AND activo=1",
                                                            txtUsuario.Text.Trim, HashClave(txtClave.Text))
            ' On no match the password is cleared and the dialog stays open for another try.
            If usuarios.Count = 0 Then
                MessageBox.Show("Usuario o contraseña incorrectos.", "Autorización", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtClave.Clear()
                txtClave.Focus()
                Exit Sub
            End If
            Dim autorizante = usuarios(0)
            ' The authoriser must hold the permission through its own roles, the same test
            ' EstaAutorizadoPara applies to the session's user; on failure the dialog stays open.
            If Not ClsPermisos.TienePermiso(autorizante.id, _permiso.id) Then
                MessageBox.Show("El usuario " & autorizante.usuario & " no tiene el permiso " & _permiso.nombre & ".", "Autorización", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Records who asked (the session's user), who authorised, for which permission and
            ' when.
            Dim ua As New usuario_autorizado With {
                .usuario_id = _sesion.Usuario.id,
                .autorizado_id = autorizante.id,
                .permiso_id = _permiso.id,
                .fechahora = ClsMain.FechaHora,
                .observacion = _observacion}
            ua.Insert(_sesion.getConn, Nothing)
            ' The record goes back in Tag; EstaAutorizadoPara itself looks only at the
            ' DialogResult.
            Me.Tag = ua
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub
    End Class
End Namespace
