' Edits the detail collections of the client held in Cls.Cliente: phones, photos, relations and
' bank accounts, plus the weight, height and BMI fields. Each collection is changed in memory, and
' its grid or binding source is then rebound to a new filtered list (state not "D" for phones, not
' Eliminado elsewhere), so most removals set EstadoFila rather than taking the item out of its
' list. Phones are added through FrmTelefono or the inline text boxes, and a repeated number is
' kept only after confirmation and the "GUARDAR TELEFONOS REPETIDOS" permission. Photos share
' nroFoto, a 1-based position among non-deleted photos where 0 means none. Typing a weight or
' height recomputes the BMI text, whose own change event then refreshes the diagnosis label.
Imports System.Math
Imports modEstilos.ClsEstilos
Imports modEntities
Imports modEntities.ClsEnumeraciones
Imports modEntidad
Imports modFunciones.FuncUtiles
Imports modPermisos

Partial Public Class FrmAsociado
    Inherits Form

    '#################################### TELEFONOS #########################################
#Region "Botones"

    ''' <summary>
    ''' Opens FrmTelefono for a new phone and adds it to lst_Telefono only if it is not repeated, or
    ''' if it is repeated and the user confirms and holds the permission. A rejected phone is never
    ''' added, and its state, number and area are blanked instead.
    ''' </summary>
    Private Sub AgregarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarToolStripMenuItem.Click
        Dim telW As New FrmTelefono(ClsVariablesSesion.Instancia)
        With telW
            ' Links the new phone to the current client's id before the dialog opens.
            .ObjTelefono.entidad_id = CType(Cls.Cliente, entidad).id 'setear el IdCliente en el telefono que se esta creando
            .ObjTelefono.EstadoFila = EstadoFila.Nuevo

            If .ShowDialog() = DialogResult.OK Then
                If .ObjTelefono.Repetido Then
                    If MessageBox.Show(Cls.MensajeTelRepetidos(.ObjTelefono) & ControlChars.NewLine & "Desea guardarlo de toda maneras? (Se necesita autorizacion)",
                        "Teléfono Repetido", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.Yes Then
                        ' The permission is checked only after the user has chosen Yes, so
                        ' declining never reaches the authorization prompt.
                        If Not ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "GUARDAR TELEFONOS REPETIDOS", True, "", "Creado dinamicamente, agregar descripcion") Then
                            .ObjTelefono.EstadoFila = ""
                            .ObjTelefono.numero = ""
                            .ObjTelefono.cod_area = ""
                        Else
                            CType(Cls.Cliente, entidad).lst_Telefono.Add(.ObjTelefono)
                        End If
                    Else
                        .ObjTelefono.EstadoFila = ""
                        .ObjTelefono.numero = ""
                        .ObjTelefono.cod_area = ""
                    End If
                Else
                    CType(Cls.Cliente, entidad).lst_Telefono.Add(.ObjTelefono)
                End If

                ' Every path that closes with OK ends here, so the grid is rebuilt from
                ' lst_Telefono even when nothing was added.
                bgsTelefono.DataSource = CType(Cls.Cliente, entidad).lst_Telefono.Where(Function(t) t.EstadoFila <> "D").ToList
                bgsTelefono.ResetBindings(False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Edits the selected phone in the dialog and takes the same repeated-number path as adding. A
    ''' rejection restores only numero and cod_area from the copies taken before the dialog, and
    ''' leaves other fields as the dialog set them.
    ''' </summary>
    Private Sub ModificarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificarToolStripMenuItem.Click
        If DGVlst_Telefono.CurrentRow IsNot Nothing Then
            Dim telW As New FrmTelefono(ClsVariablesSesion.Instancia)
            With telW
                ' The phone is taken from the binding source at its current position, so the
                ' object being edited is the one shown in the selected grid row.
                .ObjTelefono = bgsTelefono(bgsTelefono.Position)

                'guarda una copia del numero y el area por si se invalida el mod no se guarde
                Dim nrotelcpy As String = .ObjTelefono.numero
                Dim codtelcpy As String = .ObjTelefono.cod_area

                ' A saved row is marked Modificado before the dialog opens (a new one stays Nuevo).
                ' The rejection branches below reset it to "".
                If .ObjTelefono.EstadoFila <> EstadoFila.Nuevo Then .ObjTelefono.EstadoFila = EstadoFila.Modificado

                If .ShowDialog() = DialogResult.OK Then
                    ' A phone that is not repeated needs no further step, because the dialog has
                    ' already edited it.
                    If .ObjTelefono.Repetido Then
                        If MessageBox.Show(Cls.MensajeTelRepetidos(.ObjTelefono) & ControlChars.NewLine & "Desea guardarlo de toda maneras? (Se necesita autorizacion)",
                            "Teléfono Repetido", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.Yes Then
                            If Not ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "GUARDAR TELEFONOS REPETIDOS", True, "", "Creado dinamicamente, agregar descripcion") Then
                                .ObjTelefono.EstadoFila = ""
                                .ObjTelefono.numero = nrotelcpy
                                .ObjTelefono.cod_area = codtelcpy
                            End If
                        Else
                            .ObjTelefono.EstadoFila = ""
                            .ObjTelefono.numero = nrotelcpy
                            .ObjTelefono.cod_area = codtelcpy
                        End If
                    End If

                    bgsTelefono.DataSource = CType(Cls.Cliente, entidad).lst_Telefono.Where(Function(t) t.EstadoFila <> "D").ToList
                    bgsTelefono.ResetBindings(False)
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Removing a phone only sets EstadoFila to Eliminado, so it stays in lst_Telefono and is
    ''' hidden by the rebuilt binding list.
    ''' </summary>
    Private Sub QuitarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitarToolStripMenuItem.Click
        If MessageBox.Show("¿Esta seguro que desea eliminar el telefono?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The phone is read before the rebind, because the rebind replaces the list that the
            ' position refers to.
            Dim tel As telefono = bgsTelefono(bgsTelefono.Position)
            tel.EstadoFila = EstadoFila.Eliminado
            ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then bgsTelefono.Position = 0
            bgsTelefono.DataSource = CType(Cls.Cliente, entidad).lst_Telefono.Where(Function(t) t.EstadoFila <> "D").ToList
            bgsTelefono.ResetBindings(False)
            tel = Nothing
        End If
    End Sub

#End Region

    Private Sub txtCodArea_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCorAreaTel.KeyPress
        ' Only digit keys and backspace (character 8) keep their KeyChar; any other key has its
        ' character overwritten.
        If Not IsNumeric(e.KeyChar) And Not (e.KeyChar = ChrW(8)) Then e.KeyChar = CChar("")
    End Sub

    Private Sub txtNrotel_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNroTel.KeyPress
        If Not IsNumeric(e.KeyChar) And Not (e.KeyChar = ChrW(8)) Then e.KeyChar = CChar("")
    End Sub

    ''' <summary>
    ''' Quick-add from the inline boxes, which runs only when both the area code and the number
    ''' contain text. The new phone gets fixed hours "8 - 12" and "16 - 20" and the type text from
    ''' cbxTipoTel.
    ''' </summary>
    Private Sub btnAgregarTel_Click(sender As Object, e As EventArgs) Handles btnAgregarTel.Click
        Try
            If txtCorAreaTel.TextLength > 0 And txtNroTel.TextLength > 0 Then
                Cls.Telefono = Nothing
                With Cls.Telefono
                    .EstadoFila = EstadoFila.Nuevo
                    .cod_area = txtCorAreaTel.Text
                    .numero = txtNroTel.Text
                    .tipo = cbxTipoTel.Text
                    .horario_manana = "8 - 12"
                    .horario_tarde = "16 - 20"
                End With
                ' Repetido is read once and kept, so the permission test and the ElseIf below use
                ' the same answer.
                Dim exist As Boolean = Cls.Telefono.Repetido
                ' OrElse means the permission prompt appears only for a repeated number; a unique
                ' one is added at once.
                If Not exist OrElse ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "GUARDAR TELEFONOS REPETIDOS", True, "", "Creado dinamicamente, agregar descripcion") Then 'el usuario tiene permiso
                    CType(Cls.Cliente, entidad).lst_Telefono.Add(Cls.Telefono)
                    ErrorProvider1.SetError(txtNroTel, Nothing)
                    txtCorAreaTel.Text = ""
                    txtNroTel.Text = ""
                ElseIf exist Then
                    ErrorProvider1.SetError(txtNroTel, Cls.MensajeTelRepetidos(Cls.Telefono))
                    Cls.Telefono = Nothing
                End If
                bgsTelefono.DataSource = CType(Cls.Cliente, entidad).lst_Telefono.Where(Function(t) t.EstadoFila <> "D").ToList
                bgsTelefono.ResetBindings(False)
            End If
            ' Focus goes to the save button whether or not anything was added.
            btnGuardarCliente.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "Fotos"

    ''' <summary>
    ''' Clicking the picture loads an image from disk. If none is chosen, MostrarFoto puts back the
    ''' photo at nroFoto. Otherwise the image is stored as a new photo and becomes the one shown.
    ''' </summary>
    Private Sub PbFoto_Click(sender As Object, e As EventArgs) Handles pbFoto.Click
        'intenta cargar una foto desde el disco duro
        pbFoto.Image = NewImage()
        If pbFoto.Image Is Nothing Then 'el usuario no selecciono ninguna imagen
            MostrarFoto()
        Else
            Dim fot As New foto
            fot.foto = Image2Bytes(pbFoto.Image)
            fot.EstadoFila = EstadoFila.Nuevo
            CType(Cls.Cliente, entidad).lstFoto.Add(fot)
            ' The position is counted among non-deleted photos only. With two active photos and
            ' one deleted, the new photo is third in that list, so IndexOf gives 2 and nroFoto
            ' becomes 3.
            nroFoto = CType(Cls.Cliente, entidad).lstFoto.FindAll(Function(x) x.EstadoFila <> EstadoFila.Eliminado).IndexOf(fot) + 1
            MostrarFoto()
        End If
    End Sub

    Private Sub lblFotoQuitar_Click(sender As Object, e As EventArgs) Handles lblFotoQuitar.Click
        If nroFoto > 0 Then
            If MessageBox.Show("¿Está seguro de que desea eliminar la foto?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                ' The deleted photo is found by the same non-deleted ordering that MostrarFoto
                ' uses, so it matches the one on screen.
                Dim fot = CType(Cls.Cliente, entidad).lstFoto.FindAll(Function(x) x.EstadoFila <> EstadoFila.Eliminado)(nroFoto - 1)
                If fot IsNot Nothing Then
                    fot.EstadoFila = EstadoFila.Eliminado
                    ' Stepping back keeps the display valid. Deleting photo 3 of 3 moves to 2.
                    ' Deleting photo 1 stays at 1, which now holds the photo that used to be
                    ' second.
                    pbxFotoPrev_Click(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts the camera on Timer1 and switches the buttons to live mode. Photo navigation is
    ''' disabled until the camera stops.
    ''' </summary>
    Private Sub btnFotoIniciar_Click(sender As Object, e As EventArgs) Handles btnFotoIniciar.Click
        webcam.Iniciar(Timer1, Me)
        btnFotoDetener.Visible = True
        btnFotoIniciar.Visible = False
        btnFotoCapturar.Visible = True
        btnFotoDescartar.Visible = False
        btnFotoConfirmar.Visible = False
        pbxFotoNext.Enabled = False
        pbxFotoPrev.Enabled = False
    End Sub

    ''' <summary>
    ''' Stops the camera, restores the idle buttons and navigation, and calls MostrarFoto so the
    ''' stored photo replaces the last camera frame.
    ''' </summary>
    Private Sub btnFotoDetener_Click(sender As Object, e As EventArgs) Handles btnFotoDetener.Click
        webcam.Detener(Timer1)
        btnFotoIniciar.Visible = True
        btnFotoDetener.Visible = False
        btnFotoCapturar.Visible = False
        btnFotoDescartar.Visible = False
        btnFotoConfirmar.Visible = False
        pbxFotoNext.Enabled = True
        pbxFotoPrev.Enabled = True
        MostrarFoto()
    End Sub

    ''' <summary>
    ''' Hands pbFoto to webcam.Capturar, then offers only discard or confirm for the captured frame.
    ''' </summary>
    Private Sub btnFotoCapturar_Click(sender As Object, e As EventArgs) Handles btnFotoCapturar.Click
        webcam.Capturar(pbFoto)
        btnFotoCapturar.Visible = False
        btnFotoDescartar.Visible = True
        btnFotoConfirmar.Visible = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick hands pbFoto to webcam.timer_tick while the camera runs.
        webcam.timer_tick(pbFoto)
    End Sub

    ''' <summary>
    ''' Stores the image in pbFoto as a new photo, then stops the camera through the stop handler.
    ''' </summary>
    Private Sub btnFotoConfirmar_Click(sender As Object, e As EventArgs) Handles btnFotoConfirmar.Click
        Dim fot As New foto
        fot.foto = Image2Bytes(pbFoto.Image)
        fot.EstadoFila = EstadoFila.Nuevo
        CType(Cls.Cliente, entidad).lstFoto.Add(fot)
        ' The new photo is appended, so it is last in the non-deleted list, and nroFoto is set to
        ' that count to show it.
        nroFoto = CType(Cls.Cliente, entidad).lstFoto.FindAll(Function(x) x.EstadoFila <> EstadoFila.Eliminado).Count
        btnFotoDetener_Click(Nothing, Nothing)
    End Sub

    Private Sub btnFotoDescartar_Click(sender As Object, e As EventArgs) Handles btnFotoDescartar.Click
        ' Discarding just restarts the camera through the start handler, and the captured frame is
        ' not stored.
        btnFotoIniciar_Click(Nothing, Nothing)
    End Sub

    Private Sub MostrarFoto()
        ' A photo is shown only when nroFoto lies between 1 and the number of non-deleted photos.
        ' Anything else, including 0 or an empty list, shows the default persona image with both
        ' arrows disabled.
        If nroFoto > 0 And CType(Cls.Cliente, entidad).lstFoto.FindAll(Function(x) x.EstadoFila <> EstadoFila.Eliminado).Count > 0 And nroFoto <= CType(Cls.Cliente, entidad).lstFoto.FindAll(Function(x) x.EstadoFila <> EstadoFila.Eliminado).Count Then
            pbFoto.Image = Bytes2Image(CType(Cls.Cliente, entidad).lstFoto.FindAll(Function(x) x.EstadoFila <> EstadoFila.Eliminado)(nroFoto - 1).foto)

            pbxFotoNext.Enabled = nroFoto < CType(Cls.Cliente, entidad).lstFoto.Count
            pbxFotoPrev.Enabled = nroFoto > 1
        Else
            pbFoto.Image = My.Resources.Resources.persona
            pbxFotoNext.Enabled = False
            pbxFotoPrev.Enabled = False
        End If
    End Sub

    Private Sub pbxFotoNext_Click(sender As Object, e As EventArgs) Handles pbxFotoNext.Click
        ' Next wraps around: with 3 active photos and nroFoto = 3, it goes back to 1.
        If nroFoto < CType(Cls.Cliente, entidad).lstFoto.FindAll(Function(x) x.EstadoFila <> EstadoFila.Eliminado).Count Then
            nroFoto += 1
        Else
            nroFoto = 1
        End If

        MostrarFoto()
    End Sub

    Private Sub pbxFotoPrev_Click(sender As Object, e As EventArgs) Handles pbxFotoPrev.Click
        ' Previous does not wrap and stays at 1.
        If nroFoto > 1 Then nroFoto -= 1
        MostrarFoto()
    End Sub

#End Region

#Region "Relacion / Grupo Conviviente"

    ' Button Agregar, de tab Relaciones
    Private Sub btnAgregarRelacion_Click(sender As Object, e As EventArgs) Handles btnAgregarRelacion.Click
        ' Tag holds the entity chosen by the search button, and Nothing means no search result is
        ' pending.
        If lblEntidadBuscada.Tag IsNot Nothing Then
            Dim rel As New relacion
            rel.Entidad_destino = CType(lblEntidadBuscada.Tag, entidad)
            rel.entidad_id_Destino = rel.Entidad_destino.id
            rel.EstadoFila = EstadoFila.Nuevo
            rel.relacion = cbxTipoRelacion.Text
            CType(Cls.Cliente, entidad).lst_Relacion.Add(rel)
            ' ReiniciarGrid also clears the search, so every relation needs a new search before it
            ' can be added.
            ReiniciarGrid()
        End If
    End Sub

    ' Button Eliminar, de tab Relaciones
    Private Sub btnQuitarRelacion_Click(sender As Object, e As EventArgs) Handles btnQuitarRelacion.Click
        If dgvPersonasRelacionadas.SelectedRows.Count > 0 Then
            ' The relation is only marked Eliminado and remains in lst_Relacion.
            DirectCast(dgvPersonasRelacionadas.CurrentRow.DataBoundItem, relacion).EstadoFila = EstadoFila.Eliminado
            ReiniciarGrid()
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the relations grid to non-deleted relations and resets the search label and Tag.
    ''' Agregar stays disabled until btnBuscar selects another entity.
    ''' </summary>
    Private Sub ReiniciarGrid()
        dgvPersonasRelacionadas.DataSource = CType(Cls.Cliente, entidad).lst_Relacion.Where(Function(r) r.EstadoFila <> EstadoFila.Eliminado).ToList
        lblEntidadBuscada.Text = ""
        ' The count includes relations marked Eliminado.
        If CType(Cls.Cliente, entidad).lst_Relacion.Count > 0 Then
            btnQuitarRelacion.Enabled = True
        Else
            btnQuitarRelacion.Enabled = False
        End If
        btnAgregarRelacion.Enabled = False
        lblEntidadBuscada.Tag = Nothing
        lblEntidadBuscada.Text = ""
    End Sub

    ' Button Buscar , de tab Relaciones
    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        With New DlgEntidad(ClsVariablesSesion.Instancia)
            .MdiParent = Nothing
            If .ShowDialog() = DialogResult.OK Then
                ' DlgEntidad returns the chosen entity in its Tag, which is passed on to the label
                ' for btnAgregarRelacion.
                lblEntidadBuscada.Tag = .Tag
                lblEntidadBuscada.Text = DirectCast(.Tag, entidad).AyN
                btnAgregarRelacion.Enabled = True
            Else
                lblEntidadBuscada.Text = ""
                btnAgregarRelacion.Enabled = False
            End If
        End With

    End Sub

#End Region

#Region "Cuenta Bancaria"
    ''' <summary>
    ''' Al totar click en el ContextMenuStrip de Cuentas Bancarias, se habilitan o no las
    ''' opciones en funcion de si tiene permiso para Agregar y/o si hay un elemento seleccionado
    ''' </summary>
    Private Sub cmsCuentaBancaria_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsCuentaBancaria.Opening

        ' Every item starts disabled, so without the CARGAR_CUENTA_BANCARIA permission the whole
        ' menu stays disabled.
        For Each opc As ToolStripItem In cmsCuentaBancaria.Items
            opc.Enabled = False
        Next
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "CARGAR_CUENTA_BANCARIA", False, "", "Creado dinamicamente, agregar descripcion") Then
            btnCtaBancNueva.Enabled = True
            ' Position -1 means the binding source has no current account, so only Nueva stays
            ' enabled.
            If bgsEntidadCuenta.Position > -1 Then
                btnCtaBancModificar.Enabled = True
                btnCtaBancEliminar.Enabled = True
                btnCopiar.Enabled = True
                ' The copy label follows the grid's current column: the CBU column offers the CBU,
                ' and any other column offers the CUIT.
                If dgvCuenta.CurrentCell.ColumnIndex = colCBU.Index Then
                    btnCopiar.Text = "Copiar CBU"
                Else
                    btnCopiar.Text = "Copiar CUIT"
                End If
            Else
                btnCtaBancModificar.Enabled = False
                btnCtaBancEliminar.Enabled = False
                btnCopiar.Enabled = False
                btnCopiar.Text = "Copiar"
            End If
        End If
    End Sub

    Private Sub btnCtaBancNueva_Click(sender As Object, e As EventArgs) Handles btnCtaBancNueva.Click
        ' The dialog is given the name as surname, a space and first name, together with the
        ' current CUIL text.
        Dim frmCtaEnt As New FrmCuentaEnt(ClsVariablesSesion.Instancia, False, txtApellido.Text & " " & txtNombre.Text, txtCuil.Text, True)
        If frmCtaEnt.ShowDialog = DialogResult.OK Then
            Cls.Cliente.Entidad.lstEntidadCuenta.Add(frmCtaEnt.Tag)
            ' The new account's cuit is copied back into txtCuil, and the box is cleared if
            ' CuitValido rejects it.
            txtCuil.Text = DirectCast(frmCtaEnt.Tag, entidad_cuenta).cuit
            If Not CuitValido(txtCuil.Text) Then txtCuil.Text = ""
            bgsEntidadCuenta.DataSource = Cls.Cliente.Entidad.lstEntidadCuenta.Where(Function(ec) ec.EstadoFila <> EstadoFila.Eliminado).ToList
            bgsEntidadCuenta.ResetBindings(False)
        End If
    End Sub

    Private Sub btnCtaBancModificar_Click(sender As Object, e As EventArgs) Handles btnCtaBancModificar.Click
        ' The selected account is passed to the dialog, so on OK only a rebind is needed to show
        ' the changes.
        Dim frmCtaEnt As New FrmCuentaEnt(bgsEntidadCuenta(bgsEntidadCuenta.Position), ClsVariablesSesion.Instancia, False)
        If frmCtaEnt.ShowDialog() = DialogResult.OK Then
            bgsEntidadCuenta.DataSource = Cls.Cliente.Entidad.lstEntidadCuenta.Where(Function(ec) ec.EstadoFila <> EstadoFila.Eliminado).ToList
            bgsEntidadCuenta.ResetBindings(False)
        End If
    End Sub

    Private Sub btnCtaBancEliminar_Click(sender As Object, e As EventArgs) Handles btnCtaBancEliminar.Click
        Dim oEntidadCuenta As entidad_cuenta = bgsEntidadCuenta(bgsEntidadCuenta.Position)
        If MessageBox.Show("¿Está seguro de que desea eliminar la cuenta " & oEntidadCuenta.descripcion & "?",
                           "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' An account whose id is 0 is removed from the list outright. Any other id is only
            ' marked Eliminado and stays in the list.
            If oEntidadCuenta.id = 0 Then
                Cls.Cliente.Entidad.lstEntidadCuenta.Remove(oEntidadCuenta)
            Else
                oEntidadCuenta.EstadoFila = EstadoFila.Eliminado
            End If
            ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then bgsEntidadCuenta.Position = 0
            bgsEntidadCuenta.DataSource = Cls.Cliente.Entidad.lstEntidadCuenta.Where(Function(ec) ec.EstadoFila <> EstadoFila.Eliminado).ToList
            bgsEntidadCuenta.ResetBindings(False)
        End If
        oEntidadCuenta = Nothing
    End Sub

#End Region


    Private Sub txtNutri_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPeso.KeyPress, txtEstatura.KeyPress
        ' contDecimal receives the box and the key, and its result replaces the typed character.
        e.KeyChar = contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub txtNutri_TextChanged(sender As Object, e As EventArgs) Handles txtPeso.TextChanged, txtEstatura.TextChanged
        ' Any change to weight or height recomputes the BMI, which in turn refreshes the diagnosis
        ' label through txtImc_TextChanged.
        calcularImc()
    End Sub

    Public Sub calcularImc()
        ' Both values must be numeric, and a height of zero, however typed, is excluded before getIMC.
        If IsNumeric(txtPeso.Text) AndAlso IsNumeric(txtEstatura.Text) AndAlso CDec(txtEstatura.Text) <> 0 Then
            txtImc.Text = CType(cliente_nutricional.getIMC(txtPeso.Text, txtEstatura.Text), String)
        Else
            txtImc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' When calcularImc blanks the BMI, this shows the prompt to enter weight and height instead of
    ''' a diagnosis.
    ''' </summary>
    Private Sub txtImc_TextChanged(sender As Object, e As EventArgs) Handles txtImc.TextChanged
        If IsNumeric(txtImc.Text) Then
            lblDiagNutric.Text = cliente_nutricional.getDiagnosticoNutricional(txtImc.Text)
        Else
            lblDiagNutric.Text = "(Indicar peso y estatura)"
        End If
    End Sub

End Class
