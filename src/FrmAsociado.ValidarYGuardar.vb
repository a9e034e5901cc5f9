' Loads a client into the entry form, checks the entered fields, and writes them back to
' Cls.Cliente before asking Cls.SaveCliente to persist the client. CargarCliente copies
' Cls.Cliente into the controls, and the Validating handlers guard single fields.
' BtnGuardarCliente_Click runs those handlers through ValidateChildren, checks for a duplicate
' document and copies every control back into the client, its credit data, category and
' characteristics. Shared state includes Cls.Cliente, the one-shot reminder flags dniRecordar and
' cumpleRecordar, _tienePermisoVendedor and the bgsEmail binding. The date 1900-01-01 is written
' on save when a date checkbox is off, and on load it turns that checkbox off.
Imports System.ComponentModel
Imports modEntidad
Imports modEntities
Imports modFunciones
Imports modPermisos
Imports modImagenes

Partial Public Class FrmAsociado
    Inherits Form

    ''' <summary>
    ''' Setting e.Cancel keeps focus on the box and makes ValidateChildren return False, so a save
    ''' is blocked until a name is typed; only Length is checked, so spaces alone pass.
    ''' </summary>
    Private Sub txtNombre_Validating(sender As Object, e As CancelEventArgs) Handles txtNombre.Validating
        If txtNombre.Text.Length = 0 Then
            ErrorProvider1.SetError(txtNombre, "Debe ingresar el Nombre")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(txtNombre, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The document is never required: the warning appears once while dniRecordar is True, then the
    ''' flag is cleared so the next leave clears the error, and e.Cancel is never set.
    ''' </summary>
    Private Sub txtDocumento_Validating(sender As Object, e As CancelEventArgs) Handles txtDocumento.Validating
        If txtDocumento.Text.Length = 0 And dniRecordar Then
            ErrorProvider1.SetError(txtDocumento, "Recuerde colocar el documento")
            dniRecordar = False
        Else
            ErrorProvider1.SetError(txtDocumento, Nothing)
        End If
    End Sub

    Private Sub dtpFechaNacimiento_Validating(sender As Object, e As CancelEventArgs) Handles dtpFechaNacimiento.Validating
        ' The string literal is compared to the picker's Date by implicit conversion; the reminder
        ' fires only when the box is checked, the picker still holds the 1900-01-01 placeholder
        ' and cumpleRecordar is still True, and it never cancels.
        If chkFechaNacimiento.Checked And dtpFechaNacimiento.Value = "1900-01-01 00:00:00" And cumpleRecordar Then
            ErrorProvider1.SetError(dtpFechaNacimiento, "Recuerde colocar la fecha de cumpleaños")
            cumpleRecordar = False
        Else
            ErrorProvider1.SetError(dtpFechaNacimiento, Nothing)
        End If
    End Sub

    Private Sub cbxLocalidad_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles cbxLocalidad.Validating
        ' Two ways to fail: no selection (value 0), or typed text that no longer matches the
        ' selected item's nombre, e.g. item "Rosario" but text edited to "Rosar".
        If cbxLocalidad.SelectedValue = 0 Then
            ErrorProvider1.SetError(cbxLocalidad, "Seleccione la localidad")
            e.Cancel = True
        Else
            If DirectCast(cbxLocalidad.SelectedItem, localidad).nombre <> cbxLocalidad.Text Then
                ErrorProvider1.SetError(cbxLocalidad, "Seleccione la localidad")
                e.Cancel = True
            Else
                ErrorProvider1.SetError(cbxLocalidad, Nothing)
            End If
        End If
    End Sub

    Private Sub cbxProfesion_Validating(sender As Object, e As CancelEventArgs) Handles cbxProfesion.Validating
        ' Text typed into the combo that matches no item leaves SelectedValue as Nothing, which
        ' cancels validation.
        If cbxProfesion.SelectedValue Is Nothing Then
            ErrorProvider1.SetError(cbxProfesion, "Seleccione una Profesion valida")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(cbxProfesion, Nothing)
        End If
    End Sub

    Private Sub cbxOcupacion_Validating(sender As Object, e As CancelEventArgs) Handles cbxOcupacion.Validating
        If cbxOcupacion.SelectedValue Is Nothing Then
            ErrorProvider1.SetError(cbxOcupacion, "Seleccione una Ocupacion valida")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(cbxOcupacion, Nothing)
        End If
    End Sub

    Private Sub txtCuil_Validating(sender As Object, e As CancelEventArgs) Handles txtCuil.Validating
        ' An empty CUIT is accepted, and when esParaguay is True the text is not checked at all;
        ' otherwise FuncUtiles.CuitValido decides and a failure cancels.
        If txtCuil.TextLength <> 0 Then
            If Not esParaguay Then
                If FuncUtiles.CuitValido(txtCuil.Text) Then
                    ErrorProvider1.SetError(sender, Nothing)
                Else
                    ErrorProvider1.SetError(sender, "El CUIT no es válido")
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub BtnGuardarCliente_Click(sender As Object, e As EventArgs) Handles btnGuardarCliente.Click
        ' ValidateChildren fires every Validating handler above; if any sets e.Cancel nothing is
        ' written or saved.
        If Me.ValidateChildren Then
            If IsNumeric(txtDocumento.Text) Then
                ' The duplicate check runs only for numeric documents longer than two characters;
                ' shorter or non-numeric ones go straight to the general confirmation.
                If txtDocumento.Text.Trim.Length > 2 Then
                    Dim clienteDoc As New ClsCliente
                    clienteDoc.Cliente = Cls.Cliente
                    If clienteDoc.IsExistNroDoc(txtDocumento.Text.Trim, "") Then
                        ' Default button is No; declining exits, and accepting still requires the
                        ' "ALTA CLIENTE DNI REPETIDO" permission, whose refusal returns before any
                        ' field is written.
                        If MessageBox.Show("El DNI ingresado ya existe. ¿Está seguro de que desea guardarlo? Requiere autorización.",
                                           "Atención",
                                           MessageBoxButtons.YesNo,
                                           MessageBoxIcon.None,
                                           MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                            If Not ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario,
                                                                  "ALTA CLIENTE DNI REPETIDO",
                                                                  True,
                                                                  "",
                                                                  "Creado dinamicamente, agregar descripcion") Then Return
                        Else
                            Exit Sub
                        End If

                    End If
                End If
            End If
            If MessageBox.Show("¿Está seguro de que desea guardar los datos?",
                "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None) = DialogResult.No Then Exit Sub
            ' From here the controls are copied into Cls.Cliente through c; fields guarded by an
            ' empty-text test keep whatever value the client already had.
            Dim c As cliente = Cls.Cliente
            c.cuil = txtCuil.Text
            If cbxEstadoCivil.Text <> "" Then c.estado_civil = cbxEstadoCivil.Text
            If txtDocumento.Text <> "" Then c.nro_documento = txtDocumento.Text
            If mtbCupo.Text <> "" Then c.cupo = CDec(mtbCupo.Text)
            ' An unchecked anniversary stores the 1900-01-01 placeholder, which CargarCliente
            ' reads back as an unchecked box.
            If CheckBoxAniversario.Checked Then
                c.fecha_casamiento = dtpFechaCasamiento.Value
            Else
                c.fecha_casamiento = "1900-01-01 00:00:00"
            End If
            c.apellido = txtApellido.Text
            c.nombre = txtNombre.Text
            ' A sex typed outside lst_Sexo is replaced by the first entry of that list rather than
            ' rejected.
            If ClsEnumerados.Instancia.lst_Sexo.Contains(cbxSexo.Text) Then
                c.sexo = cbxSexo.Text
            Else
                c.sexo = ClsEnumerados.Instancia.lst_Sexo.First()
            End If
            c.domicilio = txtDomicilio.Text
            If chkFechaNacimiento.Checked Then
                c.fecha_nacimiento = dtpFechaNacimiento.Value
            Else
                c.fecha_nacimiento = "1900-01-01 00:00:00"
                c.tieneanio = True
            End If
            If chkBloquearCliente.Checked Then
                c.fecha_bloqueo = dtpFechaBloqueo.Value
            Else
                ' Unblocking stores whatever dbCOLUMNS.getDefaultValue returns for the field's
                ' type.
                c.fecha_bloqueo = dbCOLUMNS.getDefaultValue(c.fecha_bloqueo.GetType())
            End If
            c.tipo_documento = cbxTipoDocumento.Text
            c.observacion = txtObservaciones.Text
            c.iva = cbxIva.Text
            ' A zero or negative localidad keeps the client's existing localidad_id.
            If cbxLocalidad.SelectedValue > 0 Then
                c.localidad_id = cbxLocalidad.SelectedValue
            End If
            If txtLegajo.Text <> "" Then
                c.legajo = txtLegajo.Text
            End If
            c.exdomicilio = txtExdomicilio.Text
            c.domicilio_laboral = txtDomicilioLaboral1.Text
            c.sucursal_id = cbxSucursal.SelectedValue
            c.profesion_id = cbxProfesion.SelectedValue
            ' An empty profesion falls back to the first entry of
            ' ClsEnumerados.Instancia.Profesiones.
            If c.profesion_id = 0 Then
                c.profesion_id = ClsEnumerados.Instancia.Profesiones.First.id
            End If
            c.ocupacion_id = cbxOcupacion.SelectedValue
            ' The vendor is written only after btnBloqueoVendedor_Click granted the permission in
            ' this form.
            If _tienePermisoVendedor Then c.usuario_id = cbxVendedor.SelectedValue
            c.tienemail = chkMail.Checked
            ' Runs after the assignment above, so a sucursal of 0 is replaced by the session's
            ' branch.
            If cbxSucursal.SelectedValue = 0 Then c.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            c.setAdicional("Transporte", txtTransporteHabitual.Text)
            c = Nothing
            ' Credit data is written only while tabDatosComple is still among tabGeneral's pages;
            ' the Count is turned into a Boolean, so any nonzero count is True.
            If tabGeneral.TabPages.Cast(Of TabPage)().ToList().Where(Function(t) t.Name = tabDatosComple.Name).ToList.Count Then
                Dim dc As dato_crediticio = Cls.Cliente.Dato_Crediticio
                dc.domicilio_propiedad = txtDomicilioDatosCrediticios.Text
                dc.estado_propiedad = cbxEstadoPropiedad.Text
                ' pago_propiedad is assigned again further down whenever the combo text is not
                ' empty, and that later assignment wins even when this combo is disabled.
                If cbxPagoPropiedad.Enabled Then dc.pago_propiedad = cbxPagoPropiedad.Text
                dc.habita_desde = dtpHabitaDesde.Value
                If dtpFechaFin.Enabled Then dc.fecha_fin = dtpFechaFin.Value
                dc.propietario = txtPropietario.Text
                ' "Otros" replaces the value set a few lines up with the free text plus a trailing
                ' period.
                If cbxEstadoPropiedad.Text = "Otros" Then
                    dc.estado_propiedad = txtOtrosCasos.Text & "."
                Else
                    dc.estado_propiedad = cbxEstadoPropiedad.Text
                End If
                dc.lugar_trabajo = txtLugarTrabajo.Text
                dc.relacion_laboral = cbxRelacionLaboral.SelectedValue
                dc.fecha_ingreso = dtpFechaIngreso.Value
                dc.jubilado_caja = txtJubiladoCaja.Text
                If txtNroBeneficiario.Text <> "" Then dc.nro_beneficiario = txtNroBeneficiario.Text
                If txtIngresosMensuales.Text <> "" Then dc.ingresos = txtIngresosMensuales.Text
                If txtIngresosDemostrables.Text <> "" Then dc.ingresos_demostrables = txtIngresosDemostrables.Text

                If txtOtrosIngresos.Text <> "" Then dc.otros_ingresos = txtOtrosIngresos.Text
                If cbxPagoPropiedad.Text <> "" Then dc.pago_propiedad = cbxPagoPropiedad.Text
                ' Overwrites the SelectedValue assigned earlier, so the stored relacion_laboral
                ' ends up as the combo's display text.
                dc.relacion_laboral = cbxRelacionLaboral.Text

                dc.observaciones = txtObservacionesDatosLaborales.Text
                ' The twelve boxes are joined with no separator, in the order casa, domicilio,
                ' telephone, contact for references 1, 2 and 3.
                dc.referenciascomerciales = txtCasa1.Text & txtDomicilio1.Text & txtTEParticular1.Text & txtContacto1.Text &
                                    txtCasa2.Text & txtDomicilio2.Text & txtTEParticular2.Text & txtContacto2.Text &
                                    txtCasa3.Text & txtDomicilio3.Text & txtTEParticular3.Text & txtContacto3.Text
                dc.entidad_id = Cls.Cliente.entidad_id
                dc = Nothing
            End If

            ' The new category row is added after the loop so the loop marks only the older links
            ' "D" and not the one being added.
            If cbxCategoria.SelectedItem IsNot Nothing AndAlso cbxCategoria.SelectedValue IsNot Nothing Then

                Cls.ClienteClienteCat.cliente_categoria_id = cbxCategoria.SelectedValue
                Cls.ClienteClienteCat.EstadoFila = "N"
                For Each categoria As cliente_cliente_cat In Cls.Cliente.lst_ClienteClienteCat
                    categoria.EstadoFila = "D"
                Next
                Cls.Cliente.lst_ClienteClienteCat.Add(Cls.ClienteClienteCat)
            End If
            ' Only selected characteristics are handled: an existing link marked "D" is revived by
            ' clearing its state, a missing one is added as "N"; unselected links are not touched
            ' here.
            If frmCaracDim IsNot Nothing Then
                Dim lstSeleccionadas As List(Of caracteristica) = frmCaracDim.getCaracteristicasSeleccionadas()
                For Each c2d As caracteristica In lstSeleccionadas

                    ' Copying the loop variable gives the Find lambda its own local.
                    Dim c2 As caracteristica = c2d
                    Dim ec As entidad_caracteristica = Cls.Cliente.lstEntidadCaracteristica.Find(Function(i) i.caracteristica_id = c2.id)
                    If ec IsNot Nothing Then
                        If ec.EstadoFila = "D" Then
                            ec.EstadoFila = ""
                        End If

                    Else
                        ec = New entidad_caracteristica()
                        ec.caracteristica_id = c2.id
                        ec.EstadoFila = "N"
                        Cls.Cliente.lstEntidadCaracteristica.Add(ec)
                    End If

                Next
            End If
            ' If SaveCliente returns False nothing else happens and the form stays open; on
            ' success the caller gets DialogResult.OK and the client in Tag.
            If Cls.SaveCliente(tabGeneral, tabAsociado, tabDatosComple) Then
                DialogResult = DialogResult.OK
                Tag = Cls.Cliente
                MessageBox.Show("El Cliente se ha guardado con éxito", "Éxito!!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' Only a newly created client (state "N" from CargarCliente) is offered the
                ' prefacturation form; the entity id is synced first, and this form closes after
                ' that dialog returns.
                If Cls.Cliente.EstadoFila_cliente = "N" Then
                    If MessageBox.Show("Desea ir a la PREFACTURA del cliente " & Cls.Cliente.ApeyNom.ToUpper, "Ir a Prefactura", MessageBoxButtons.YesNo) =
                        DialogResult.Yes Then
                        Cls.Cliente.Entidad.id = Cls.Cliente.entidad_id
                        Dim frm As New FrmPrefacturaCliente(Cls.Cliente)
                        frm.Parent = Nothing
                        frm.ShowDialog()
                        Me.Close()
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Copies Cls.Cliente into the controls and sets the row state that the save relies on: a
    ''' nonzero entidad_id means update ("U") with id taken from entidad_id, otherwise insert ("N")
    ''' with blocking switched off.
    ''' </summary>
    Private Sub CargarCliente()
        Dim c = Cls.Cliente
        If c.entidad_id <> 0 Then
            c.EstadoFila_cliente = "U"
            c.id = c.entidad_id
        Else
            c.EstadoFila_cliente = "N"
            chkBloquearCliente.Checked = False
            pnlFechaBloqueo.Visible = False
        End If

        txtCuil.Text = c.cuil
        txtApellido.Text = c.apellido
        txtNombre.Text = c.nombre
        cbxEstadoCivil.Text = c.estado_civil
        If c.sexo IsNot Nothing AndAlso cbxSexo.Items.Contains(c.sexo) Then
            cbxSexo.Text = c.sexo
        Else
            cbxSexo.Text = ClsEnumerados.Instancia.lst_Sexo.First()
        End If
        txtDomicilio.Text = c.domicilio
        ' The 1900-01-01 placeholder unchecks the box and disables the picker, though the picker
        ' still receives that date.
        If c.fecha_nacimiento = Date.Parse("1900-01-01 00:00:00") Then
            chkFechaNacimiento.Checked = False
        Else
            chkFechaNacimiento.Checked = True
        End If
        dtpFechaNacimiento.Enabled = chkFechaNacimiento.Checked
        dtpFechaNacimiento.Value = c.fecha_nacimiento
        cbxTipoDocumento.Text = c.tipo_documento
        If c.vTieneFechaBloqueo Then
            pnlFechaBloqueo.Visible = True
            dtpFechaBloqueo.Value = c.fecha_bloqueo
            chkBloquearCliente.Checked = True
        Else
            chkBloquearCliente.Checked = False
        End If
        ' A document of 0 leaves the text box as it is instead of showing "0".
        If c.nro_documento <> 0 Then
            txtDocumento.Text = c.nro_documento
        End If
        bgsEmail.DataSource = c.lstMail
        ' Any loaded mail marks the client as having mail, which chkMail then reflects near the
        ' end.
        If c.lstMail.Count > 0 Then c.tienemail = True
        bgsEmail.ResetBindings(False)

        txtObservaciones.Text = c.observacion
        cbxIva.Text = c.iva

        ' A single foto on the client is moved into lstFoto as a new row and cleared, so a second
        ' load does not add it again.
        If c.foto IsNot Nothing Then
            Dim f As New foto
            f.foto = c.foto
            f.EstadoFila = "N"
            c.lstFoto.Add(f)
            c.foto = Nothing
        End If
        ' nroFoto is set to the photo count before MostrarFoto runs.
        nroFoto = c.lstFoto.Count
        MostrarFoto()
        btnFotoDetener.Top = btnFotoIniciar.Top
        If c.localidad_id <> 0 Then
            ' Country, then province, then locality are selected in that order; any exception is
            ' shown in a message box and loading continues.
            Try
                cbxPais.SelectedValue = c.Localidad.Provincia.pais_id
                cbxProvincia.SelectedValue = c.Localidad.Provincia.id
                cbxLocalidad.SelectedValue = c.localidad_id
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        If c.legajo <> 0 Then
            txtLegajo.Text = c.legajo
        End If
        mtbCupo.Text = c.cupo
        txtExdomicilio.Text = c.exdomicilio
        txtDomicilioLaboral1.Text = c.domicilio_laboral
        If c.fecha_casamiento = Date.Parse("1900-01-01 00:00:00") Then
            CheckBoxAniversario.Checked = False
        Else
            CheckBoxAniversario.Checked = True
        End If
        dtpFechaCasamiento.Enabled = CheckBoxAniversario.Checked
        dtpFechaCasamiento.Value = c.fecha_casamiento
        ' A sucursal of 0 clears the combo text instead of selecting an item.
        If c.sucursal_id <> 0 Then
            cbxSucursal.SelectedValue = c.sucursal_id
        Else
            cbxSucursal.Text = ""
        End If
        If c.profesion_id <> 0 Then
            cbxProfesion.SelectedValue = c.profesion_id
        End If
        If c.ocupacion_id <> 0 Then
            cbxOcupacion.SelectedValue = c.ocupacion_id
        End If
        If c.usuario_id <> 0 Then
            cbxVendedor.SelectedValue = c.usuario_id
        End If
        ' Phones marked "D" are left out of the grid, but tienetelefono below counts the whole
        ' list, deleted rows included.
        bgsTelefono.DataSource = Cls.Cliente.lst_Telefono.Where(Function(t) t.EstadoFila <> "D").ToList

        bgsTelefono.ResetBindings(False)
        If c.lst_Telefono.Count > 0 Then c.tienetelefono = True
        chkMail.Checked = c.tienemail
        ReiniciarGrid()
        ' And evaluates both sides and the Count is turned into a Boolean; the first category
        ' link, whatever its state, is preselected.
        If cbxCategoria.Visible = True And Cls.Cliente.lst_ClienteClienteCat.Count Then
            cbxCategoria.SelectedValue = c.lst_ClienteClienteCat.First.cliente_categoria_id
        End If
        CargarDatosCrediticios()

    End Sub

    Private Sub btnAutorizarBloquearCliente_Click(sender As Object, e As EventArgs) Handles btnAutorizarBloquearCliente.Click
        ' The blocking checkbox, label and date picker stay disabled until the "BLOQUEAR CLIENTE"
        ' permission is granted here.
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario,
                                          "BLOQUEAR CLIENTE",
                                          True,
                                          "",
                                          "Creado dinamicamente, agregar descripcion") Then
            chkBloquearCliente.Enabled = True
            lblApartirDe.Enabled = True
            dtpFechaBloqueo.Enabled = True
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The date panel is shown and enabled only while blocking is checked, so the save reads
    ''' dtpFechaBloqueo only in that case.
    ''' </summary>
    Private Sub chkBloquearCliente_CheckedChanged(sender As Object, e As EventArgs) Handles chkBloquearCliente.CheckedChanged
        If chkBloquearCliente.Checked = True Then
            pnlFechaBloqueo.Visible = True
            pnlFechaBloqueo.Enabled = True
        Else
            pnlFechaBloqueo.Visible = False
            pnlFechaBloqueo.Enabled = False
        End If
    End Sub

    Private Sub txtDocumento_Enter(sender As Object, e As EventArgs) Handles txtDocumento.Enter
        txtDocumento.SelectAll()
    End Sub

    Private Sub btoAddMail_Click(sender As Object, e As EventArgs) Handles btoAddMail.Click
        Dim fmail As New FrmMail(ClsVariablesSesion.Instancia)
        ' FrmMail returns the new mail in Tag; the list is re-bound to a filtered copy so rows
        ' marked "D" stay hidden.
        If fmail.ShowDialog = DialogResult.OK Then
            Cls.Cliente.lstMail.Add(fmail.Tag)
            bgsEmail.DataSource = Cls.Cliente.lstMail.Where(Function(em) Not em.EstadoFila Like "D").ToList
            bgsEmail.ResetBindings(False)
        End If

    End Sub
    Private Sub btoDelMail_Click(sender As Object, e As EventArgs) Handles btoDelMail.Click
        If lstMail.SelectedItem IsNot Nothing Then
            Dim mail2del As mail = CType(lstMail.SelectedItem, mail)
            ' A mail with an id above 0 is kept and marked "D", while an unsaved one is removed
            ' from the list outright.
            If mail2del.id > 0 Then
                mail2del.EstadoFila = "D"
                bgsEmail.DataSource = Cls.Cliente.lstMail.Where(Function(em) Not em.EstadoFila Like "D").ToList
            Else
                Cls.Cliente.lstMail.Remove(lstMail.SelectedItem)
                bgsEmail.DataSource = Cls.Cliente.lstMail.Where(Function(em) Not em.EstadoFila Like "D").ToList
            End If
            bgsEmail.ResetBindings(False)
        End If

    End Sub

    Private Sub lstMail_DoubleClick(sender As Object, e As EventArgs) Handles lstMail.DoubleClick
        If lstMail.SelectedItem IsNot Nothing Then
            Dim mail2edit As mail = CType(lstMail.SelectedItem, mail)
            ' The edit dialog works on the selected mail object itself, so only the binding is
            ' refreshed afterwards.
            Dim fmail As New FrmMail(mail2edit, ClsVariablesSesion.Instancia)
            If fmail.ShowDialog = DialogResult.OK Then
                bgsEmail.ResetBindings(False)
            End If
        End If
    End Sub

    Private Sub btnBloqueoSucursal_Click(sender As Object, e As EventArgs) Handles btnBloqueoSucursal.Click
        Dim ua As New usuario_autorizado
        ' Or does not short-circuit, so the UNLOCK_SUC permission check runs even when
        ' autorizado_id is positive.
        If ua.autorizado_id > 0 Or ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario,
                                          "UNLOCK_SUC",
                                          True,
                                          "",
                                          "Creado dinamicamente, agregar descripcion") Then
            cbxSucursal.Enabled = True
        Else
            MessageBox.Show("Ud. No esta autorizado a la operacion que desea realizar", "Cancelado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub btnBloqueoVendedor_Click(sender As Object, e As EventArgs) Handles btnBloqueoVendedor.Click
        Dim ua As New usuario_autorizado
        If ua.autorizado_id > 0 Or ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario,
                                          "UNLOCK_VENDEDOR",
                                          True,
                                          "",
                                          "Creado dinamicamente, agregar descripcion") Then
            ' _tienePermisoVendedor is what lets BtnGuardarCliente_Click write the vendor; a
            ' refusal clears it and locks the combo again.
            _tienePermisoVendedor = True
            cbxVendedor.Enabled = True
        Else
            cbxVendedor.Enabled = False
            _tienePermisoVendedor = False
            MessageBox.Show("Ud. No esta autorizado a la operacion que desea realizar", "Cancelado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub chkMail_CheckedChanged(sender As Object, e As EventArgs) Handles chkMail.CheckedChanged
        ' The mail list and its buttons follow the checkbox, while lstMail_DataSourceChanged
        ' decides whether the checkbox itself can change.
        lstMail.Enabled = chkMail.Checked
        btoAddMail.Enabled = chkMail.Checked
        btoDelMail.Enabled = chkMail.Checked
    End Sub

    Private Sub lstMail_DataSourceChanged(sender As Object, e As EventArgs) Handles lstMail.DataSourceChanged
        chkMail.Enabled = bgsEmail.Count = 0 'Si hay mails en la grilla no puede desmarcarse

    End Sub

End Class 'FrmAsociado
