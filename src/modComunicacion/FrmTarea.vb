Namespace Global.modComunicacion
    ''' <summary>
    ''' Edits a task (or a new one): description, state, when to do it, due date, responsible
    ''' user, category and contact phone. On OK the task is written into, saved when `guardar`,
    ''' and handed back in Tag.
    ''' </summary>
    Public Class FrmTarea
        Private ReadOnly Cls As New ClsTarea
        Private ReadOnly _guardar As Boolean

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal t As tarea, ByVal guardar As Boolean)
            InitializeComponent()
            ' The caller's task object is kept, not copied, so the fields written on OK reach the
            ' caller even when nothing is saved.
            Cls.Tarea = t
            _guardar = guardar
        End Sub

        Private Sub FrmTarea_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            cbxEstado.Items.AddRange(ClsTarea.Estados)
            With cbxResponsable
                .DisplayMember = "ApeyNom"
                .ValueMember = "id"
                ' Responsible users are listed by name; the selected value is the user id.
                .DataSource = EntidadBase.ListaSQL(Of usuario)(Nothing, "SELECT * FROM usuario").OrderBy(Function(u) u.ApeyNom).ToList
            End With
            With cbxCategoria
                .DisplayMember = "descripcion"
                .ValueMember = "id"
                Dim l = EntidadBase.ListaSQL(Of tarea_categoria)(Nothing, "SELECT * FROM tarea_categoria ORDER BY descripcion")
                ' A placeholder is put first so a task without a category has an entry to show.
                l.Insert(0, New tarea_categoria With {.descripcion = "(sin categoría)"})
                .DataSource = l
            End With
            With Cls.Tarea
                ' The label is empty only when the task has neither an entity id nor an entity
                ' object.
                lblEntidad.Text = If(.entidad_id = 0 AndAlso .Entidad Is Nothing, "", .Entidad.AyN)
                txtDescripcion.Text = .descripcion
                cbxEstado.Text = If(.estado = "", "INICIADA", .estado)
                ' Unset dates default to now and, for the due date, two days on, as lklCrearTarea
                ' does; an unset responsible becomes the session user.
                dtpFechaTarea.Value = If(.fecha_hora_tarea = Date.MinValue, ClsMain.FechaHora, .fecha_hora_tarea)
                dtpVencimiento.Value = If(.fecha_hora_fin = Date.MinValue, ClsMain.FechaHora.AddDays(2), .fecha_hora_fin)
                cbxResponsable.SelectedValue = If(.usuario_id_responsable = 0, ClsVariablesSesion.Instancia.Usuario.id, .usuario_id_responsable)
                cbxCategoria.SelectedValue = .tarea_categoria_id
                txtTelefono.Text = .telefono_contacto
                lblRegistro.Text = .vUsuarioFechaRegistra
            End With
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            ' A blank or all-space description marks the box and leaves the form open.
            If txtDescripcion.Text.Trim = "" Then
                ErrorProvider1.SetError(txtDescripcion, "Ingrese la descripción de la tarea")
                Return
            End If
            With Cls.Tarea
                .descripcion = txtDescripcion.Text
                .estado = cbxEstado.Text
                .fecha_hora_tarea = dtpFechaTarea.Value
                .fecha_hora_fin = dtpVencimiento.Value
                ' With no selection the stored responsible or category is kept.
                If cbxResponsable.SelectedValue IsNot Nothing Then .usuario_id_responsable = CInt(cbxResponsable.SelectedValue)
                If cbxCategoria.SelectedValue IsNot Nothing Then .tarea_categoria_id = CInt(cbxCategoria.SelectedValue)
                .telefono_contacto = txtTelefono.Text
                ' N marks a task with no id yet, U one already saved.
                .EstadoFila = If(.id = 0, "N", "U")
            End With
            ' When saving fails the form stays open, but the task object already holds the edited
            ' values.
            If _guardar AndAlso Not Cls.PersistirTarea() Then Return
            Tag = Cls.Tarea
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
