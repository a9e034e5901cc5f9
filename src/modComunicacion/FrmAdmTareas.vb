Namespace Global.modComunicacion
    ''' <summary>
    ''' The task list: tasks by state (and registration dates for finished ones) and text; a
    ''' double-click edits a task; btnGestionCliente opens the hub of the selected task's
    ''' customer. A subclass may override btnGestionCliente_Click, joining it with its own
    ''' Handles; the base joins its handler only when it isn't overridden, so one click opens one
    ''' window.
    ''' </summary>
    Public Class FrmAdmTareas
        Protected ClsTareas As New ClsTarea
        Protected bgsTareas As New BindingSource

        Public Sub New()
            InitializeComponent()
            Dim m = Me.GetType.GetMethod("btnGestionCliente_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
            If m.DeclaringType Is GetType(FrmAdmTareas) Then AddHandler btnGestionCliente.Click, AddressOf btnGestionCliente_Click
        End Sub

        Private Sub FrmAdmTareas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            dgvTareas.AutoGenerateColumns = False
            dtpDesde.Value = ClsMain.FechaHoy.AddMonths(-1)
            dtpHasta.Value = ClsMain.FechaHoy
            BuscarTareas()
        End Sub

        ''' <summary>Loads the tasks in the states checked and shows those that contain the text.</summary>
        Public Sub BuscarTareas()
            ClsTareas.CargarTareas(chkIniciada.Checked, chkProcesando.Checked, chkConflicto.Checked, chkFinalizada.Checked, dtpDesde.Value, dtpHasta.Value, 0, 0, 0)
            Filtrar()
        End Sub

        Public Sub Filtrar()
            Dim palabras = txtBuscar.Text.ToUpper.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then bgsTareas.Position = 0
            bgsTareas.DataSource = ClsTareas.lst_Tarea.Where(Function(t)
                                                                 Dim texto = (t.descripcion & " " & t.telefono_contacto & " " & t.vEntidadAyN & " " & t.vUsuarioFechaRegistra).ToUpper
                                                                 Return palabras.All(Function(p) texto.Contains(p))
                                                             End Function).ToList
            dgvTareas.DataSource = bgsTareas
            lblCantidad.Text = "#" & bgsTareas.Count
            ColorearFilas()
        End Sub

        Private Sub Filtros_Changed(sender As Object, e As EventArgs) Handles chkIniciada.CheckedChanged, chkProcesando.CheckedChanged, chkConflicto.CheckedChanged, chkFinalizada.CheckedChanged
            dtpDesde.Enabled = chkFinalizada.Checked
            dtpHasta.Enabled = chkFinalizada.Checked
            If IsHandleCreated Then BuscarTareas()
        End Sub

        Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
            BuscarTareas()
        End Sub

        Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
            Filtrar()
        End Sub

        ''' <summary>
        ''' Unfinished tasks past their due date are shown red. Called after each binding (Mono's grid
        ''' raises no DataBindingComplete when the list of its binding source is replaced).
        ''' </summary>
        Private Sub ColorearFilas()
            For Each r As DataGridViewRow In dgvTareas.Rows
                Dim t = DirectCast(r.DataBoundItem, tarea)
                r.DefaultCellStyle.BackColor = If(t.estado <> "FINALIZADA" AndAlso t.fecha_hora_fin < ClsMain.FechaHora, Color.LightCoral, dgvTareas.DefaultCellStyle.BackColor)
            Next
        End Sub

        ''' <summary>The task of the current row (Nothing when there is none).</summary>
        Protected Function TareaActual() As tarea
            If dgvTareas.CurrentRow Is Nothing Then Return Nothing
            Return TryCast(dgvTareas.CurrentRow.DataBoundItem, tarea)
        End Function

        Private Sub dgvTareas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTareas.CellDoubleClick
            If e.RowIndex < 0 OrElse TareaActual() Is Nothing Then Return
            Using frm As New FrmTarea(ClsVariablesSesion.Instancia, TareaActual, True)
                If frm.ShowDialog(Me) = DialogResult.OK Then BuscarTareas()
            End Using
        End Sub

        ''' <summary>
        ''' Opens the customer hub (FrmGestionCliente) of the selected task's entity as a sibling MDI
        ''' window.
        ''' </summary>
        Protected Overridable Sub btnGestionCliente_Click(sender As Object, e As EventArgs)
            Dim t = TareaActual()
            If t Is Nothing Then Return
            Dim c As New cliente
            c.FillByEntidad(t.entidad_id, ClsVariablesSesion.Instancia.getConn)
            c.entidad_id = t.entidad_id
            c.Entidad = t.Entidad
            Dim frm As New Global.base.FrmGestionCliente(c)
            frm.MdiParent = MdiParent
            frm.Show()
        End Sub
    End Class
End Namespace
