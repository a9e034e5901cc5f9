' Manages notices: a grid lists active or inactive notices, and selecting one shows its rendered
' message and its assigned roles and users in read-only trees. A split container switches between
' that list and an edit panel, where a new or existing notice gets dates, an HTML message and
' recipients checked in the editing trees. The shared Cls object holds the current notice, so
' selection sets it before Modify or Save act on it. Saving runs inside a transaction that is
' committed or rolled back. The message is edited in a TinyMCE page in a WebBrowser, or in a plain
' text box under Mono.
Imports modEntities

Public Class FrmNotificaciones

    ''' <summary>
    ''' One instance is shared by every handler; its Notificacion property carries the notice
    ''' selected in the grid or being edited, and its transaction is used by the save.
    ''' </summary>
    Dim Cls As New ClsNotificaciones
    Private Sub FrmNotificaciones_Load(sender As Object, e As EventArgs) Handles Me.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        ' Columns come only from the designer, so the bound entity's properties add no extra
        ' columns.
        dgvNotificaciones.AutoGenerateColumns = False
        'cargo la grilla de notificaciones
        splPrincipal.Panel2Collapsed = True
        dgvNotificaciones.DataSource = Cls.CargarNotificaciones(True)

        'cargo arboles
        Cls.ArmarArbolRoles(trvRolesEdicion, False)
        Cls.ArmarArbolUsuarios(trvUsuariosEdicion, False)

        CrearEditor()
    End Sub
    ''' <summary>
    ''' Under Mono this only creates the blank text box; otherwise it loads tinymce.htm from the
    ''' executable's folder, but only when the TinyMCE script is found there, else it shows an error
    ''' and the editor stays empty.
    ''' </summary>
    Public Sub CrearEditor()
        If SinNavegador() Then SetContenido("") : Exit Sub
        Dim ruta As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tinymce\jscripts\tiny_mce\tiny_mce.js")
        If System.IO.File.Exists(ruta) Then
            webNuevo.Url = New Uri("file:///" & System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tinymce\tinymce.htm").Replace("\"c, "/"c))
        Else
            MessageBox.Show("No se puede encontrar los javascrip del plugin tinyMCE . Asegurarse que el directorio este en la misma ubicacion que el archivo tinymce.htm (Se busco el archivo en " & ruta & ")", "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub dgvNotificaciones_SelectionChanged(sender As Object, e As EventArgs) Handles dgvNotificaciones.SelectionChanged
        If Disposing OrElse IsDisposed Then Exit Sub ' Mono clears the grid's selection while disposing the form
        If Not dgvNotificaciones.CurrentRow Is Nothing Then
            ' Rows are bound to notificacion entities, so the row's item is the notice itself,
            ' which Modify and Save then use.
            Cls.Notificacion = CType(dgvNotificaciones.CurrentRow.DataBoundItem, notificacion)
            Cls.ArmarArbolRoles(trvRolesAsignados, True)
            Cls.ArmarArbolUsuarios(trvUsuariosAdignados, True)

            modComunicacion.FrmNoticias.Mostrar(webMostrar, ClsNotificaciones.MostrarNotificaciones(Cls.Notificacion))
        End If


    End Sub

    Private Sub btnBuscarInactivas_Click(sender As Object, e As EventArgs) Handles btnBuscarInactivas.Click
        ' The button caption doubles as the state flag; any caption other than these two exact
        ' strings makes the click do nothing.
        If btnBuscarInactivas.Text = "Buscar Notificaciones Inactivas" Then
            dgvNotificaciones.DataSource = Cls.CargarNotificaciones(False)
            btnBuscarInactivas.Text = "Buscar Notificaciones Activas"
        ElseIf btnBuscarInactivas.Text = "Buscar Notificaciones Activas" Then
            dgvNotificaciones.DataSource = Cls.CargarNotificaciones(True)
            btnBuscarInactivas.Text = "Buscar Notificaciones Inactivas"
        End If

    End Sub

    Private Sub btnNuevaNotif_Click(sender As Object, e As EventArgs) Handles btnNuevaNotif.Click

        splPrincipal.Panel1Collapsed = True
        splPrincipal.Panel2Collapsed = False

        Cls.Notificacion = Nothing
        Cls.Notificacion.EstadoFila = "N"c

    End Sub

    Private Sub btnModificarNotif_Click(sender As Object, e As EventArgs) Handles btnModificarNotif.Click
        'Restauro las propiedades del control 
        splPrincipal.Panel1Collapsed = True
        splPrincipal.Panel2Collapsed = False
        With Cls.Notificacion
            dtpInicio.Value = .fecha_inicio
            ' 1900-01-01 is the no-end-date marker written by btnGuardar, so only a real date
            ' fills dtpFin and ticks chkFin.
            If Not .fecha_fin = "1900-01-01" Then
                dtpFin.Value = .fecha_fin
                chkFin.Checked = True
            Else
                chkFin.Checked = False
            End If
            ' U marks the notice as an update, as N marks a new one in btnNuevaNotif.
            .EstadoFila = "U"c

            SetContenido(.mensaje)


            ' All checks are cleared first so marks from a previous edit don't carry over to this
            ' notice.
            For Each nd As TreeNode In trvUsuariosEdicion.Nodes
                nd.Checked = False
            Next
            For Each nd As TreeNode In trvRolesEdicion.Nodes
                nd.Checked = False
            Next
            ' A receptor targets a user when usuario_id is positive, else a role when rol_id is
            ' positive; only top-level nodes are searched, and their Tag must hold a usuario or
            ' rol.
            For Each rec As notificacion_receptor In .lstNotificacionReceptor
                If rec.usuario_id > 0 Then
                    For Each nd As TreeNode In trvUsuariosEdicion.Nodes
                        If CType(nd.Tag, usuario).id = rec.usuario_id Then nd.Checked = True
                    Next
                ElseIf rec.rol_id > 0 Then
                    For Each nd As TreeNode In trvRolesEdicion.Nodes
                        If CType(nd.Tag, rol).id = rec.rol_id Then nd.Checked = True
                    Next
                End If
            Next
        End With

    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click

        Dim myvar As Object = GetContenido()
        With Cls.Notificacion
            .mensaje = CStr(myvar)
            .fecha_inicio = dtpInicio.Value
            ' With chkFin unchecked, fecha_fin is set to 1900-01-01, meaning no end date.
            If chkFin.Checked Then .fecha_fin = dtpFin.Value Else .fecha_fin = "1900-01-01"
        End With
        Try
            ' IniciarTrn runs first so gettrn returns the transaction used by both Commit and the
            ' Rollback in the catch; the panels switch back only after the commit.
            Cls.IniciarTrn()
            Cls.PersistirNotificacion(trvUsuariosEdicion, trvRolesEdicion)
            Cls.gettrn.Commit()
            MessageBox.Show("La notificación se ha guardado con éxito", "Éxito!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            splPrincipal.Panel1Collapsed = False
            splPrincipal.Panel2Collapsed = True
        Catch ex As Exception
            Cls.gettrn.Rollback()
            MessageBox.Show("Ocurrio un error al intentar guardar la notificación" + vbCrLf + ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        splPrincipal.Panel1Collapsed = False
        splPrincipal.Panel2Collapsed = True
    End Sub

    Private Sub chkFin_CheckedChanged(sender As Object, e As EventArgs) Handles chkFin.CheckedChanged
        dtpFin.Enabled = chkFin.Checked
    End Sub

    Private Sub cmsNotif_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsNotif.Opening
        ' Checked each time the menu opens, so Modify is available only while the grid has rows.
        If dgvNotificaciones.RowCount > 0 Then
            btnModificarNotif.Enabled = True
        Else
            btnModificarNotif.Enabled = False
        End If
    End Sub


    Dim maximizada As Boolean

    Dim frmTareas As modComunicacion.FrmAdmTareas

#Region "Editor without a browser engine"
    ' Under Mono the WebBrowser has no engine (no Document): the notice is then edited as HTML
    ' text in a plain box laid over the editor (FrmNoticias.Mostrar shows it as its text).
    Private _txtEditor As TextBox

    Private Function SinNavegador() As Boolean
        ' Mono is detected by the presence of its runtime type; elsewhere Type.GetType returns
        ' Nothing.
        Return Type.GetType("Mono.Runtime") IsNot Nothing
    End Function

    Private ReadOnly Property txtEditor As TextBox
        Get
            ' Created on first use, filling webNuevo's parent and brought to the front so it
            ' covers the browser.
            If _txtEditor Is Nothing Then
                _txtEditor = New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}
                webNuevo.Parent.Controls.Add(_txtEditor)
                _txtEditor.BringToFront()
            End If
            Return _txtEditor
        End Get
    End Property

    Private Sub SetContenido(ByVal html As String)
        If SinNavegador() Then
            txtEditor.Text = html
        Else
            ' Calls the page's SetContent script function with the HTML as its only argument,
            ' which needs the page's Document to be loaded.
            webNuevo.Document.InvokeScript("SetContent", {html})
        End If
    End Sub

    Private Function GetContenido() As Object
        If SinNavegador() Then
            Return txtEditor.Text
        End If
        Return webNuevo.Document.InvokeScript("GetContent")
    End Function
#End Region

End Class
