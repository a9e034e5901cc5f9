Imports modEntities

Namespace Global.modPermisos
    ''' <summary>
    ''' The permission checks. A permission is a code in table permiso; a user holds it when one
    ''' of its roles (usuario_rol) has it (rol_permiso). A code met for the first time is written
    ''' with its description, so that it can be granted. Without the permission, the caller may
    ''' ask for another user's authorisation (FrmAutorizar). Opening a screen is the permission
    ''' named after the screen's class.
    ''' </summary>
    Public Class ClsPermisos

        ''' <summary>
        ''' Whether the user may do what the code covers: through its roles or, when
        ''' pedirAutorizacion, through another user who holds it and authorises it now.
        ''' </summary>
        Public Shared Function EstaAutorizadoPara(ByVal usuario As usuario, ByVal codigo As String, ByVal pedirAutorizacion As Boolean,
                                                  Optional ByVal observacion As String = "", Optional ByVal descripcion As String = "") As Boolean
            Dim p = permiso.Obtener(codigo, descripcion)
            If usuario IsNot Nothing AndAlso TienePermiso(usuario.id, p.id) Then Return True
            If Not pedirAutorizacion Then Return False
            Using frm As New FrmAutorizar(ClsVariablesSesion.Instancia, codigo, observacion)
                Return frm.ShowDialog = DialogResult.OK
            End Using
        End Function

        ''' <summary>Whether a role of the user holds the permission.</summary>
        Friend Shared Function TienePermiso(ByVal usuario_id As Integer, ByVal permiso_id As Integer) As Boolean
            Return CInt(EntidadBase.EscalarSQL(Nothing, Nothing,
                "SELECT COUNT(*) FROM usuario_rol ur JOIN rol_permiso rp ON rp.rol_id = ur.rol_id WHERE ur.usuario_id=@p0 AND rp.permiso_id=@p1",
                usuario_id, permiso_id)) > 0
        End Function

        ''' <summary>Whether the session's user may open the form (the permission named after its class).</summary>
        Public Shared Function getPermisoForm(ByVal frm As Form) As Boolean
            Return EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, frm.GetType.Name, False, "", "Abrir la ventana " & frm.GetType.Name)
        End Function

        ''' <summary>
        ''' Readies a form to be opened: styles it. When the session's user may not open it, says so
        ''' and the form closes as soon as it is shown (ShowDialog returns Cancel). The form stays
        ''' top level, modal or not: the callers that show it as a child of the main window set
        ''' MdiParent themselves and the others clear it before ShowDialog, which under Mono would
        ''' leave the MDI manager's handlers on the form and make the dialog fail when it moves.
        ''' </summary>
        Public Shared Function loadForm(ByVal frm As Form, Optional ByVal modal As Boolean = False) As Form
            If Not getPermisoForm(frm) Then
                MessageBox.Show("No tiene permiso para abrir " & If(frm.Text <> "", frm.Text, frm.GetType.Name) & ".", "Permiso denegado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                AddHandler frm.Load, Sub(sender, e)
                                         frm.DialogResult = DialogResult.Cancel
                                         frm.Close()
                                     End Sub
                Return frm
            End If
            modEstilos.ClsEstilo.AplicarEstilo(frm, ClsVariablesSesion.Instancia)
            Return frm
        End Function

        ''' <summary>loadForm for a form that the caller opens as a child of the main window.</summary>
        Public Shared Function loadMForm(ByVal frm As Form) As Form
            Return loadForm(frm, False)
        End Function
    End Class
End Namespace
