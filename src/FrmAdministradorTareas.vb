' Shows a window for managing tasks. Tasks are loaded through ClsTarea using the selected state
' links and a date range, then narrowed in memory by branch and search text, and bound to a
' colour-coded grid. On load the form saves the grid's default colours, marks the state links,
' loads the tasks and only then builds the branch combo from the branches those tasks use. The
' inicio flag stops the combo from filtering while it is being built. Double-clicking a row edits
' the task and reloads on OK, and the context menu opens client management.
Imports modComunicacion
Imports modEntities
Imports modEstilos
Imports modFunciones

Public Class FrmAdministradorTareas

    ''' <summary>
    ''' Holds the loaded task list and the current task, which every method here reads or sets.
    ''' </summary>
    Private Cls As New modComunicacion.ClsTarea
    Private bgstarea As New BindingSource

    ''' <summary>
    ''' Zero means no branch filter. That matches the "TODAS" entry in the combo.
    ''' </summary>
    Dim _idSucursal As Integer
    ''' <summary>
    ''' These four colours are saved at load so each row can be reset before it is recoloured, since
    ''' rows keep styles from earlier passes.
    ''' </summary>
    Dim colFore As Color
    Dim colSelFore As Color
    Dim colBack As Color
    Dim colSelBack As Color
    ''' <summary>
    ''' Stays true until Load ends. Setting the combo's DataSource raises SelectedIndexChanged,
    ''' which must not filter yet.
    ''' </summary>
    Dim inicio As Boolean = True

    Private Sub FrmAdministradorTareas_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        btnBuscar.Image = My.Resources.Resources.actualizar
        'mostrar colores
        colFore = dgvTareas.DefaultCellStyle.ForeColor
        colSelFore = dgvTareas.DefaultCellStyle.SelectionForeColor
        colBack = dgvTareas.DefaultCellStyle.BackColor
        colSelBack = dgvTareas.DefaultCellStyle.SelectionBackColor

        dgvTareas.AutoGenerateColumns = False
        'formato de las etiquetas vinculo
        setFormatoLink(lklIniciada, True)
        setFormatoLink(lklIniciada, True)
        setFormatoLink(lklProcesando, True)
        setFormatoLink(lklConflicto, True)
        setFormatoLink(lklFinalizada, False)
        gbxfin.Visible = False

        ' Must run before cargarSucursal because the branch list comes from the loaded tasks. The
        ' combo is built only here, so later reloads keep the same branch list.
        BuscarTareas()
        cargarSucursal()
        inicio = False
    End Sub

    Private Sub cargarSucursal()

        Dim sucursal_id = obtenerIdSucursalesDGV()
        Dim sucursales As New List(Of sucursal)
        CargarListasSucursales(sucursal_id, sucursales)
        CargarComboSucursales(sucursales)

    End Sub

    Private Sub CargarComboSucursales(sucursales As List(Of sucursal))
        With cbxSucursales
            .DisplayMember = "nombre"
            .ValueMember = "id"
            .DataSource = sucursales
        End With
    End Sub

    ''' <summary>
    ''' "TODAS" with id 0 always comes first. Then come only the catalogue branches whose id is
    ''' among the given ids, in catalogue order.
    ''' </summary>
    Private Shared Sub CargarListasSucursales(idSucursales As List(Of Integer), ByRef sucursales As List(Of sucursal))
        Dim todassuc As New sucursal
        todassuc.nombre = "TODAS"
        todassuc.id = 0
        sucursales.Add(todassuc)
        sucursales.AddRange((From x As sucursal In ClsEnumerados.Instancia.lst_Sucursal
                             Where idSucursales.Contains(x.id)
                             Select x).ToList)
    End Sub

    ''' <summary>
    ''' Grouping gives each branch id once. With no tasks the list is empty and the combo shows only
    ''' "TODAS".
    ''' </summary>
    Private Function obtenerIdSucursalesDGV() As List(Of Integer)
        'Obtener lista de los id de sucursales de dgvTareas
        Dim suc = (From x As tarea In Cls.lst_Tarea
                   Group x By sucursal_id = x.Comunicacion_linea.sucursal_id Into s = Group
                   Select sucursal_id).ToList()
        Return suc
    End Function

    Private Sub setFormatoLink(ByVal lkl As LinkLabel, visitado As Boolean)
        If visitado = True Then
            lkl.BackColor = Color.Black
            lkl.LinkColor = Color.White
        Else
            lkl.BackColor = Color.Transparent
            lkl.LinkColor = Color.Black
        End If
        'mostrar los controles de filtro
        If lkl.Name = lklFinalizada.Name Then
            gbxfin.Visible = visitado
        End If
    End Sub

    ''' <summary>
    ''' Any background other than Transparent counts as selected.
    ''' </summary>
    Private Function EstaVisitado(lkl As LinkLabel) As Boolean
        If lkl.BackColor = Color.Transparent Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub BuscarTareas()
        Dim tareaId As Integer = 0
        ' tareaId stays 0 when no category has this description.
        If ClsEnumerados.Instancia.lst_TareaCategoria.Exists(Function(x) x.descripcion = "REVERIFICAR PREFACTURA") Then _
tareaId = ClsEnumerados.Instancia.lst_TareaCategoria.Find(Function(x) x.descripcion = "REVERIFICAR PREFACTURA").id

        Cls.CargarTareas(EstaVisitado(lklIniciada), EstaVisitado(lklProcesando), EstaVisitado(lklConflicto), EstaVisitado(lklFinalizada), dtpdesde.Value, dtpHasta.Value, 0, 0, tareaId)
        Filtrar()
    End Sub

    Public Sub Filtrar()
        ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then bgstarea.Position = 0
        ' A task is kept when its line's branch equals _idSucursal, or _idSucursal is 0, and the
        ' joined text matches txtBuscar. For example, with _idSucursal = 3 only tasks whose line
        ' has sucursal_id 3 remain.
        bgstarea.DataSource = New SortList(Of tarea)(
        (From t As tarea In Cls.lst_Tarea
         Where (t.Comunicacion_linea.sucursal_id = _idSucursal Or _idSucursal = 0) _
            And (FuncUtiles.ContienePalabras($"{t.descripcion} {t.telefono_contacto} {t.vUsuarioFechaRegistra} {t.vModificacionesUsuarioFecha}", txtBuscar.Text))
         Select t).ToList)

        descripcionCom.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgvTareas.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgvTareas.DataSource = bgstarea
        ' Mono's grid raises no DataBindingComplete when the binding source's list is replaced.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then dgvTareas_DataBindingComplete(dgvTareas, Nothing)
    End Sub

    Private Sub lklEstado_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklFinalizada.LinkClicked, lklIniciada.LinkClicked, lklProcesando.LinkClicked, lklConflicto.LinkClicked
        setFormatoLink(DirectCast(sender, LinkLabel), Not EstaVisitado(DirectCast(sender, LinkLabel)))
        BuscarTareas()
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        BuscarTareas()
    End Sub

    Private Sub cbxSucursales_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxSucursales.SelectedIndexChanged
        ' The value is stored even during start-up so the first Filtrar already uses it.
        _idSucursal = CInt(cbxSucursales.SelectedValue)
        If inicio = True Then Exit Sub
        Filtrar()
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        Filtrar()
    End Sub

    Private Sub dgvTareas_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvTareas.DataBindingComplete
        ' The current date and time from ClsMain. A task whose fecha_hora_fin is earlier gets
        ' lblVencidas's colour, so that label works as the legend. For example, an end of 09:00
        ' checked at 10:00 paints the row.
        Dim año As DateTime = ClsMain.FechaHora
        For Each v As DataGridViewRow In dgvTareas.Rows
            'restablecer los colores anteriores
            v.DefaultCellStyle.ForeColor = colFore
            v.DefaultCellStyle.SelectionForeColor = colSelFore
            v.DefaultCellStyle.BackColor = colBack
            v.DefaultCellStyle.SelectionBackColor = colSelBack

            If v.DataBoundItem.fecha_hora_fin < año Then
                v.DefaultCellStyle.BackColor = lblVencidas.BackColor
            End If
            Dim sucColor As Color = DirectCast(v.DataBoundItem, tarea).vSucursal.vColor

            ' Comparing with Nothing checks against the default Color. A branch without its own
            ' colour falls back to the grid's saved defaults.
            If sucColor <> Nothing Then
                v.Cells(colSucursal.Index).Style.BackColor = sucColor
                v.Cells(colSucursal.Index).Style.SelectionBackColor = sucColor
            Else
                v.Cells(colSucursal.Index).Style.BackColor = colBack
                v.Cells(colSucursal.Index).Style.SelectionBackColor = colSelBack
            End If
        Next
        ' Counts the rows left after filtering, not all loaded tasks.
        lblCantTareas.Text = $"#{ dgvTareas.Rows.Count }"
    End Sub

    Private Sub dgvTareas_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvTareas.CellMouseDoubleClick
        If dgvTareas.CurrentRow Is Nothing Then Exit Sub
        ' Cls.Tarea is set before the editor opens. The whole list is reloaded only when the
        ' dialog returns OK.
        Cls.Tarea = DirectCast(dgvTareas.CurrentRow.DataBoundItem, tarea)
        Dim t As FrmTarea = New FrmTarea(ClsVariablesSesion.Instancia, Cls.Tarea, True)
        If t.ShowDialog() = DialogResult.OK Then
            BuscarTareas()
        End If
    End Sub

    Private Sub cmsTareas_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsTareas.Opening
        ' Client management is offered only when exactly one row is selected.
        If dgvTareas.SelectedRows.Count = 1 Then
            btnGestionCliente.Enabled = True
        Else
            btnGestionCliente.Enabled = False
        End If
    End Sub

    Private Sub btnGestionCliente_Click(sender As Object, e As EventArgs) Handles btnGestionCliente.Click
        If dgvTareas.CurrentRow Is Nothing Then Exit Sub
        Cls.Tarea = CType(dgvTareas.CurrentRow.DataBoundItem, tarea)

        Dim cliente As New cliente
        ' The client is filled by entity id, then the task's entity id and Entidad are copied onto
        ' it.
        cliente.FillByEntidad(Cls.Tarea.entidad_id, ClsVariablesSesion.Instancia.getConn)
        cliente.entidad_id = Cls.Tarea.entidad_id
        cliente.Entidad = Cls.Tarea.Entidad

        Dim gestionCliente As New FrmGestionCliente(cliente)
        ' Opens as a non-modal MDI sibling of this form.
        gestionCliente.MdiParent = Me.MdiParent
        gestionCliente.Show()
    End Sub
End Class
