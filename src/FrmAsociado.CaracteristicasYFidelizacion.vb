' Handles the customer form's nutrition, loyalty, credit and address parts, plus Enter-key
' navigation. Most handlers work on lists held by Cls and the Cliente it carries, and keep the
' current row in fields such as Cls.EntidadCaracteristica, Cls.ClienteIntolerancias and
' Cls.Motivacion. Removing a row either drops it from its list or marks its EstadoFila "D". Every
' refresh rebinds a grid to a FindAll copy that leaves out "D" rows. AgregarPestanias decides
' which pages stay, and CargarDatosCrediticios fills the credit page only if that page is still in
' tabGeneral, so it depends on AgregarPestanias running first.
Imports modEntidad
Imports modFunciones
Imports modWebServices
Imports modEntities
Imports modPermisos

Partial Public Class FrmAsociado
    Inherits System.Windows.Forms.Form

#Region "Diagnosticos Medicos"

    Private Sub btnBuscarDiagMed_Click(sender As Object, e As EventArgs) Handles btnBuscarDiagMed.Click

        ' The picker returns its chosen characteristics in its Tag, and the loop treats each item
        ' there as a caracteristica.
        Using frm As Form = New FrmCaracteristica(ClsVariablesSesion.Instancia, True, "DIAGNOSTICO", True)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            For Each caracteristica As caracteristica In frm.Tag
                ' The search looks for the characteristic id in the entity's own list, so a
                ' characteristic picked twice is reused rather than added again.
                Dim entCarac As entidad_caracteristica = Cls.Cliente.Entidad.lstEntidadCaracteristica.Find(Function(x) x.caracteristica_id = caracteristica.id)
                If entCarac Is Nothing Then
                    entCarac = New entidad_caracteristica With {
                        .Entidad = Cls.Cliente.Entidad,
                        .caracteristica_id = caracteristica.id
                    }
                    Cls.Cliente.Entidad.lstEntidadCaracteristica.Add(entCarac)
                Else
                    ' Clearing the row state undoes an earlier removal: a row marked "D" and then
                    ' picked again is shown once more, with no duplicate entry.
                    entCarac.EstadoFila = Nothing
                End If
            Next


            ' FindAll builds a new list, so the grid must be rebound to see rows that were added
            ' or restored; it still holds the same objects as the entity's list.
            dgvEntidadCaracteristicas.DataSource = Cls.Cliente.Entidad.lstEntidadCaracteristica.FindAll(Function(x) x.EstadoFila <> "D").ToList
        End If
        End Using
    End Sub

    Private Sub dgvEntidadCaracteristicas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvEntidadCaracteristicas.SelectionChanged
        If dgvEntidadCaracteristicas.CurrentRow IsNot Nothing Then
            ' The bound item is the very object held in lstEntidadCaracteristica, so changes made
            ' through Cls.EntidadCaracteristica reach the entity's list.
            Cls.EntidadCaracteristica = dgvEntidadCaracteristicas.CurrentRow.DataBoundItem
        Else
            Cls.EntidadCaracteristica = Nothing
        End If
    End Sub

    Private Sub btnQuitarCaracteristica_Click(sender As Object, e As EventArgs) Handles btnQuitarCaracteristica.Click
        ' Each selected row goes one of two ways: with entidad_id 0 it leaves the list outright;
        ' otherwise it is marked "D" and stays in the list, hidden by the filter below.
        For Each row As DataGridViewRow In dgvEntidadCaracteristicas.SelectedRows
            Cls.EntidadCaracteristica = row.DataBoundItem
            If Cls.EntidadCaracteristica.entidad_id = 0 Then
                Cls.Cliente.Entidad.lstEntidadCaracteristica.Remove(Cls.EntidadCaracteristica)
            Else
                Cls.EntidadCaracteristica.EstadoFila = "D"
            End If
        Next
        dgvEntidadCaracteristicas.DataSource = Cls.Cliente.Entidad.lstEntidadCaracteristica.FindAll(Function(x) x.EstadoFila <> "D").ToList
    End Sub
#End Region


#Region "Intolerancia de Productos"

    ''' <summary>
    ''' Sets Cls.ClienteIntolerancias to the binding source's current item, which
    ''' EliminarToolStripMenuItem_Click then removes.
    ''' </summary>
    Private Sub dgvProductos_SelectionChanged(sender As Object, e As EventArgs) Handles dgvProductos.SelectionChanged
        ' Mono's grid raises SelectionChanged while it clears the old rows of a shorter list, before
        ' the binding source's position follows that list.
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso bgsIntoleranciaProductos.Position >= bgsIntoleranciaProductos.Count Then Exit Sub
        ' With no rows the current intolerance is cleared, so a later handler does not act on a
        ' row that is no longer shown.
        If dgvProductos.RowCount > 0 Then
            Cls.ClienteIntolerancias = bgsIntoleranciaProductos(bgsIntoleranciaProductos.Position)
        Else
            Cls.ClienteIntolerancias = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Rows in state "N" are ones added by btnAgregar_Click; they leave the list outright. Any
    ''' other row is marked "D" and stays in the list.
    ''' </summary>
    Private Sub EliminarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminarToolStripMenuItem.Click
        If bgsIntoleranciaProductos.Position > -1 Then
            If Cls.ClienteIntolerancias.EstadoFila = "N" Then
                Cls.lstClienteIntolerancias.Remove(Cls.ClienteIntolerancias)
            Else
                Cls.ClienteIntolerancias.EstadoFila = "D"
            End If
            ' Besides hiding "D" rows, the filter leaves out intolerances whose Producto id is 0.
            ' Mono's grid keeps the old position in the new, shorter list: it starts again from the first row.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then bgsIntoleranciaProductos.Position = 0
            bgsIntoleranciaProductos.DataSource = Cls.lstClienteIntolerancias.FindAll(Function(x) x.EstadoFila <> "D" And x.Producto.id <> 0)
            ' ResetBindings(False) makes the grid read the new list again, so its rows and
            ' position match the filtered copy.
            bgsIntoleranciaProductos.ResetBindings(False)
        End If
    End Sub

#End Region

#Region "Motivaciones"

    Private Sub cmsMotivaciones_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsMotivaciones.Opening
        ' Cancelling the menu when no row is current keeps its items from running without a
        ' selected motivation.
        If dgvMotivaciones.CurrentRow Is Nothing Then
            e.Cancel = True
        End If
    End Sub

    Private Sub btnFuenBuscar_Click(sender As Object, e As EventArgs) Handles btnFuenBuscar.Click
        Dim frm As Form = ClsPermisos.loadForm(New DlgFuente, True)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The fuente picker returns a List(Of fuente) in its Tag. Each fuente becomes one new
            ' motivation dated ClsMain.FechaHoy. Nothing checks for duplicates, so the same fuente
            ' picked twice gives two rows.
            For Each fuente As fuente In CType(frm.Tag, List(Of fuente))
                Cls.Motivacion = Nothing
                With Cls.Motivacion
                    .entidad_id = Cls.Cliente.entidad_id
                    .Fuente = fuente
                    .fuente_id = .Fuente.id
                    .fecha_alta = ClsMain.FechaHoy
                End With
                Cls.Cliente.lst_Motivacion.Add(Cls.Motivacion)
            Next
            dgvMotivaciones.DataSource = Cls.Cliente.lst_Motivacion.FindAll(Function(x) x.EstadoFila <> "D").ToList
        End If
    End Sub

    Private Sub btnQuitarMotivacion_Click(sender As Object, e As EventArgs) Handles btnQuitarMotivacion.Click
        ' The motivation is marked "D" but stays in lst_Motivacion; the rebinding only hides it.
        Cls.Motivacion.EstadoFila = "D"
        dgvMotivaciones.DataSource = Cls.Cliente.lst_Motivacion.FindAll(Function(x) x.EstadoFila <> "D").ToList
    End Sub

    Private Sub dgvMotivaciones_SelectionChanged(sender As Object, e As EventArgs) Handles dgvMotivaciones.SelectionChanged
        If dgvMotivaciones.CurrentRow IsNot Nothing Then
            Cls.Motivacion = dgvMotivaciones.CurrentRow.DataBoundItem
        Else
            Cls.Motivacion = Nothing
        End If
    End Sub

#End Region

    Public Sub InicializarArbol()
        ' Clearing first means each call builds the category tree from an empty set of nodes.
        Me.trvCategoriaCliente.Nodes.Clear()
        Cls.ArmarArbolClienteCategorias(Me.trvCategoriaCliente)
    End Sub

    Private Sub trvCategoriaCliente_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles trvCategoriaCliente.AfterCheck
        Cls.ControlarCheckCategoria(e.Node)
        If e.Node.Checked Then
            e.Node.Expand()
        End If
        ' Setting a child's Checked raises AfterCheck for that child, so the check state spreads
        ' to every descendant and ControlarCheckCategoria runs for each one.
        For Each subnodo As TreeNode In e.Node.Nodes
            subnodo.Checked = e.Node.Checked
        Next
    End Sub

    Private Sub HobbieTreeView_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles HobbieTreeView.AfterCheck
        Cls.ControlarCheckHobbie(e.Node)
    End Sub

    Private Sub btnVerZoom_Click(sender As Object, e As EventArgs) Handles btnVerZoom.Click
        ' nroFoto is a 1-based position among the photos not marked "D". For example, nroFoto 2
        ' with three such photos opens the one at index 1. A value of 0, or one above the count,
        ' opens nothing.
        If nroFoto > 0 And Cls.Cliente.lstFoto.FindAll(Function(x) x.EstadoFila <> "D").Count > 0 And nroFoto <= Cls.Cliente.lstFoto.FindAll(Function(x) x.EstadoFila <> "D").Count Then
            Dim frmfoto As New FrmVerFoto(Cls.Cliente.lstFoto.FindAll(Function(x) x.EstadoFila <> "D")(nroFoto - 1), ClsVariablesSesion.Instancia)
            frmfoto.ShowDialog()
        End If
    End Sub

    Private Sub FrmAsociado_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Not wired through Handles; txtDocumento_KeyPress calls it so that Enter there also moves to
    ''' the next control.
    ''' </summary>
    Private Sub NavegarConEnter(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub DGVlst_Telefono_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVlst_Telefono.KeyDown
        ' SuppressKeyPress stops the grid from also acting on Enter, such as moving to the next
        ' row, before focus jumps to txtCuil.
        If e.KeyCode = Keys.Enter Then
            txtCuil.Focus()
            txtCuil.Select(0, txtCuil.ToString.Length)
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub cbxPais_KeyDown(sender As Object, e As KeyEventArgs) Handles cbxPais.KeyDown
        ' Key value 13 is Enter; sending Tab moves focus to the next control in tab order, as on
        ' the rest of the form.
        If e.KeyValue = 13 Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cbxProvincia_KeyDown(sender As Object, e As KeyEventArgs) Handles cbxProvincia.KeyDown
        If e.KeyValue = 13 Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cbxLocalidad_KeyDown(sender As Object, e As KeyEventArgs) Handles cbxLocalidad.KeyDown
        If e.KeyValue = 13 Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cbxOcupacion_KeyDown(sender As Object, e As KeyEventArgs) Handles cbxOcupacion.KeyDown
        If e.KeyValue = 13 Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub btnCopiar_Click(sender As Object, e As EventArgs) Handles btnCopiar.Click
        ' Dashes are removed before copying: a cell showing "12-345-6" puts "123456" on the
        ' clipboard.
        My.Computer.Clipboard.SetText(dgvCuenta.CurrentCell.Value.ToString.Replace("-", ""))
    End Sub

    Private Sub btnHabilitarCategoria_Click(sender As Object, e As EventArgs) Handles btnHabilitarCategoria.Click
        If cbxCategoria.Enabled = False Then
            ' Passing either of the two permission checks, which differ only in their third
            ' argument, unlocks the category combo. The button is then disabled, so the unlock
            ' happens once.
            If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR CATEGORIA CLIENTE", False, "", "Creado dinamicamente, agregar descripcion") OrElse ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR CATEGORIA CLIENTE", True, "", "Creado dinamicamente, agregar descripcion") Then
                cbxCategoria.Enabled = True
                btnHabilitarCategoria.Enabled = False
            End If
        End If
    End Sub

    Private Sub TraerFotosWebService()
        ' Only when photos come from the web service: the traerFotosWS flag is cleared and
        ' ClsFoto.GetWsFotos fills the customer's photo list.
        If Cls.UsaFotosWebService Then
            traerFotosWS = False
            ClsFoto.GetWsFotos(Cls.Cliente.lstFoto, True)
        End If
    End Sub

    ''' <summary>
    ''' Adds the pages that depend on parameters: the customer's documents (characteristics of
    ''' type DOCUMENTO CLIENTE) and its images, and keeps or removes the credit, nutrition and
    ''' loyalty pages (the loyalty trees are built here).
    ''' </summary>
    Private Sub AgregarPestanias()
        ' Each parameter is read with "SI" as its default and a description. Any other value
        ' removes the page, which later code such as CargarDatosCrediticios checks for.
        If parametro.GetValor("MOSTRAR DATOS CREDITICIOS CLIENTE", "SI", "Muestra la pestaña de datos crediticios en los datos del cliente") <> "SI" Then tabGeneral.TabPages.Remove(tabDatosComple)
        If parametro.GetValor("MOSTRAR DATOS NUTRICIONALES CLIENTE", "SI", "Muestra la pestaña de datos nutricionales en los datos del cliente") <> "SI" Then
            tabGeneral.TabPages.Remove(TabDatosNutricionales)
        Else
            dgvProductos.AutoGenerateColumns = False
            ' The customer's saved intolerances and diagnoses are shown again.
            Cls.lstClienteIntolerancias = cliente_intolerancias.FillListByEntidad(Cls.Cliente.entidad_id)
            ' The grid is bound through bgsIntoleranciaProductos, so the binding source's Position
            ' drives the selection and delete handlers.
            bgsIntoleranciaProductos.DataSource = Cls.lstClienteIntolerancias.FindAll(Function(x) x.EstadoFila <> "D")
            dgvProductos.DataSource = bgsIntoleranciaProductos
            dgvEntidadCaracteristicas.DataSource = Cls.Cliente.Entidad.lstEntidadCaracteristica.FindAll(Function(x) x.EstadoFila <> "D").ToList
        End If
        If parametro.GetValor("MOSTRAR FIDELIZACION CLIENTE", "SI", "Muestra la pestaña de fidelización (categorías, motivaciones y hobbies) en los datos del cliente") <> "SI" Then
            tabGeneral.TabPages.Remove(TabFidelizacion)
        Else
            InicializarArbol()
            HobbieTreeView.Nodes.Clear()
            Cls.ArmarArbolClienteHobbie(HobbieTreeView)
            dgvMotivaciones.DataSource = Cls.Cliente.lst_Motivacion.FindAll(Function(x) x.EstadoFila <> "D").ToList
        End If
        ' Documentation and images are built at run time: a hosted form is placed in a new TabPage
        ' appended to the end of tabGeneral.
        If parametro.GetValor("MOSTRAR DOCUMENTACION CLIENTE", "SI", "Muestra la pestaña de documentación (características " & tipoCarDocumentoCli & ") en los datos del cliente") = "SI" Then
            frmCaracDim = New FrmCaracteristicasDinam(ClsVariablesSesion.Instancia, tipoCarDocumentoCli, Cls.Cliente)
            Dim tp As New TabPage("Documentación") With {.Name = "tabDocumentacion"}
            tp.Controls.Add(frmCaracDim)
            frmCaracDim.Show()
            tabGeneral.TabPages.Add(tp)
        End If
        If parametro.GetValor("MOSTRAR IMAGENES CLIENTE", "SI", "Muestra la pestaña de imágenes en los datos del cliente") = "SI" Then
            frmImgAdm = New modImagenes.FrmImagenesEntidadAdm(ClsVariablesSesion.Instancia, Cls.Cliente)
            Dim tp As New TabPage("Imágenes") With {.Name = "tabImagenes"}
            tp.Controls.Add(frmImgAdm)
            frmImgAdm.Show()
            tabGeneral.TabPages.Add(tp)
            ' The lambda captures this tp, so the image list is refreshed each time the user
            ' switches to that page.
            AddHandler tabGeneral.SelectedIndexChanged, Sub(s, e) If tabGeneral.SelectedTab Is tp Then frmImgAdm.Refrescar()
        End If
    End Sub

    Private Sub CheckBoxAniversario_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAniversario.CheckedChanged
        dtpFechaCasamiento.Enabled = CheckBoxAniversario.Checked
    End Sub

    Private Sub chkFechaNacimiento_CheckedChanged(sender As Object, e As EventArgs) Handles chkFechaNacimiento.CheckedChanged
        dtpFechaNacimiento.Enabled = chkFechaNacimiento.Checked
    End Sub

    Private Sub chkVendedor_CheckedChanged(sender As Object, e As EventArgs) Handles chkVendedor.CheckedChanged
        ' The salesperson can be chosen only once btnBloqueoVendedor has granted the permission.
        cbxVendedor.Enabled = chkVendedor.Checked AndAlso _tienePermisoVendedor
    End Sub

    Private Sub btnCerrarCliente_Click(sender As Object, e As EventArgs) Handles btnCerrarCliente.Click
        Me.Close()
    End Sub

    Private Sub txtApellido_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtApellido.Validating
        ' A surname of only spaces counts as empty, and cancelling keeps focus in the box until a
        ' surname is typed.
        If txtApellido.Text.Trim.Length = 0 Then
            ErrorProvider1.SetError(txtApellido, "Debe ingresar el Apellido")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(txtApellido, Nothing)
        End If
    End Sub

    Private Sub txtDocumento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDocumento.KeyPress
        ' The document number is numeric: only digits and editing keys pass; Enter moves on.
        If e.KeyChar = ChrW(13) Then
            NavegarConEnter(sender, e)
        ElseIf Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cbxPais_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPais.SelectedIndexChanged
        ' TryCast gives Nothing when no country is selected, and an empty province list then
        ' clears the combo. Its new selection runs cbxProvincia_SelectedIndexChanged, which
        ' reloads the localities the same way.
        Dim p = TryCast(cbxPais.SelectedItem, pais)
        With cbxProvincia
            .DisplayMember = "nombre"
            .ValueMember = "id"
            .DataSource = If(p Is Nothing, New List(Of provincia), ClsGeo.getProvincias(p.id))
        End With
    End Sub

    Private Sub cbxProvincia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxProvincia.SelectedIndexChanged
        Dim p = TryCast(cbxProvincia.SelectedItem, provincia)
        With cbxLocalidad
            .DisplayMember = "nombre"
            .ValueMember = "id"
            .DataSource = If(p Is Nothing, New List(Of localidad), ClsGeo.getLocalidades(p.id))
        End With
    End Sub

    Private Sub cbxSucursal_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxSucursal.SelectedValueChanged
        ' The customer follows the branch chosen (the save writes it again from the combo).
        If TypeOf cbxSucursal.SelectedValue Is Integer Then Cls.Cliente.sucursal_id = CInt(cbxSucursal.SelectedValue)
    End Sub

    Private Sub cbxEstadoPropiedad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxEstadoPropiedad.SelectedIndexChanged
        ' "Otros" is described in its own box; only an owned home has a payment state.
        txtOtrosCasos.Enabled = cbxEstadoPropiedad.Text = "Otros"
        cbxPagoPropiedad.Enabled = cbxEstadoPropiedad.Text.ToUpper.StartsWith("PROPIA")
        ' Enabling or disabling the payment combo does not change its index, so the end-date rule
        ' is evaluated again here by calling its handler directly.
        cbxPagoPropiedad_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub cbxPagoPropiedad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPagoPropiedad.SelectedIndexChanged
        ' A home still being paid (mortgage, instalments) or rented has an end date ("Hasta").
        dtpFechaFin.Enabled = (cbxPagoPropiedad.Enabled AndAlso cbxPagoPropiedad.Text <> "" AndAlso cbxPagoPropiedad.Text <> "Pagada") OrElse
                              cbxEstadoPropiedad.Text = "Alquilada"
    End Sub

    Private Sub btnBuscarProducto_Click(sender As Object, e As EventArgs) Handles btnBuscarProducto.Click
        Dim dlg As New modStock.DlgProducto(ClsVariablesSesion.Instancia)
        If dlg.ShowDialog = DialogResult.OK AndAlso dlg.Tag IsNot Nothing Then
            ' The product found waits in the box's Tag until Agregar adds it; the box, its label
            ' and Agregar start hidden and show once there is a product to add.
            txtDescProd.Tag = dlg.Tag
            txtDescProd.Text = CType(dlg.Tag, producto).descripcion
            Label61.Visible = True : txtDescProd.Visible = True : btnAgregar.Visible = True
        End If
    End Sub

    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        ' After an add the Tag is cleared, so pressing Agregar again without a new search does
        ' nothing.
        Dim prod = TryCast(txtDescProd.Tag, producto)
        If prod Is Nothing Then Exit Sub
        ' Only a row not marked "D" blocks the add. A product whose earlier row was deleted gets a
        ' fresh row in state "N", which Eliminar later removes outright.
        If Not Cls.lstClienteIntolerancias.Exists(Function(x) x.EstadoFila <> "D" And x.producto_id = prod.id) Then
            Cls.ClienteIntolerancias = New cliente_intolerancias With {.entidad_id = Cls.Cliente.entidad_id, .producto_id = prod.id, .Producto = prod, .EstadoFila = "N"}
            Cls.lstClienteIntolerancias.Add(Cls.ClienteIntolerancias)
        End If
        txtDescProd.Tag = Nothing
        txtDescProd.Text = ""
        ' The grid is rebound through the binding source, with the same filter as Eliminar, so
        ' both refreshes show the same rows.
        bgsIntoleranciaProductos.DataSource = Cls.lstClienteIntolerancias.FindAll(Function(x) x.EstadoFila <> "D" And x.Producto.id <> 0)
        dgvProductos.DataSource = bgsIntoleranciaProductos
        bgsIntoleranciaProductos.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Shows the stored credit data in its page, the way the save reads it back: a tenure not in
    ''' the list is "Otros" with its text (saved with a final period), and the commercial
    ''' references, saved joined, go whole into the first box so that saving again keeps them.
    ''' </summary>
    Private Sub CargarDatosCrediticios()
        ' A customer with entidad_id 0 has no stored credit data, and with the page removed there
        ' are no boxes to fill.
        If Cls.Cliente.entidad_id = 0 OrElse Not tabGeneral.TabPages.Contains(tabDatosComple) Then Exit Sub
        Dim dc As dato_crediticio = Cls.Cliente.Dato_Crediticio
        If dc.id = 0 Then Exit Sub
        txtDomicilioDatosCrediticios.Text = dc.domicilio_propiedad
        ' A tenure text not in the combo comes from "Otros". For example, a stored "Casa
        ' familiar." selects "Otros" and shows "Casa familiar" in txtOtrosCasos. A value that is
        ' in the list is selected as it is.
        If dc.estado_propiedad <> "" AndAlso Not cbxEstadoPropiedad.Items.Contains(dc.estado_propiedad) AndAlso cbxEstadoPropiedad.Items.Contains("Otros") Then
            cbxEstadoPropiedad.Text = "Otros"
            txtOtrosCasos.Text = dc.estado_propiedad.TrimEnd("."c)
        Else
            cbxEstadoPropiedad.Text = dc.estado_propiedad
        End If
        cbxPagoPropiedad.Text = dc.pago_propiedad
        ' A stored date at or below DateTimePicker.MinimumDateTime is not assigned, because the
        ' picker rejects values under its minimum. The picker keeps its current value.
        If dc.habita_desde > DateTimePicker.MinimumDateTime Then dtpHabitaDesde.Value = dc.habita_desde
        If dc.fecha_fin > DateTimePicker.MinimumDateTime Then dtpFechaFin.Value = dc.fecha_fin
        txtPropietario.Text = dc.propietario
        txtLugarTrabajo.Text = dc.lugar_trabajo
        cbxRelacionLaboral.Text = dc.relacion_laboral
        If dc.fecha_ingreso > DateTimePicker.MinimumDateTime Then dtpFechaIngreso.Value = dc.fecha_ingreso
        txtJubiladoCaja.Text = dc.jubilado_caja
        txtNroBeneficiario.Text = dc.nro_beneficiario
        ' A zero amount leaves the box empty rather than showing "0".
        txtIngresosMensuales.Text = If(dc.ingresos = 0, "", dc.ingresos.ToString)
        txtIngresosDemostrables.Text = If(dc.ingresos_demostrables = 0, "", dc.ingresos_demostrables.ToString)
        txtOtrosIngresos.Text = If(dc.otros_ingresos = 0, "", dc.otros_ingresos.ToString)
        txtObservacionesDatosLaborales.Text = dc.observaciones
        txtCasa1.Text = dc.referenciascomerciales
    End Sub
End Class
