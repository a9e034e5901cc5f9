' Adds to the client management form the handlers for its receipts grid, its communications
' agenda, client editing, invoice re-posting and invoice deletion. Receipt and invoice actions
' call a business object (ClsCobranzas, ClsFacturaVta or Cls) between IniciarTrn and Commit, roll
' back on any exception, and refresh the grids and balance only on success. The communications
' side keeps the current conversation and the reply being written in ClsCom, which the grid
' selection, the dialogue panel, the reply panel and the star rating all read or write. The
' noRefrescar flag stops the panel from redrawing while the list is rebound, and redactando
' records whether a reply is being composed.
Imports System.ComponentModel
Imports System.Drawing
Imports modComunicacion
Imports modEntidad
Imports modEntities
Imports modFunciones
Imports modPermisos
Imports modPermisos.ClsPermisos
Imports modRecursos
Imports modReportes
Imports modTesoreria
Imports modVentas
Imports Telerik.Reporting
Imports Telerik.ReportViewer.WinForms

Partial Public Class FrmGestionCliente
    Inherits Form

#Region "RECIBOS"
    ''' <summary>
    ''' Both buttons share this handler: the second argument to FrmCobranzas is True only when the
    ''' sender's name matches btnNuevoRecibo, so the test button passes False. Receipts and balance
    ''' are reloaded only when the dialog returns OK.
    ''' </summary>
    Private Sub btnNuevoRecibo_Click(sender As Object, e As EventArgs) Handles btnNuevoRecibo.Click, btnNuevoReciboPrueba.Click
        ' sender.name is resolved late-bound, so the buttons are told apart by their Name strings
        ' rather than by reference.
        Dim frm As Form = loadForm(New FrmCobranzas(Cls.Cliente, IIf(sender.name = btnNuevoRecibo.Name, True, False), ClsVariablesSesion.Instancia, Nothing, True, True, False), False)
        With frm
            ' ShowDialog refuses a form that is an MDI child, so the parent is cleared before the
            ' form is shown modally.
            .MdiParent = Nothing
            If .ShowDialog() = DialogResult.OK Then
                BuscarRecibos()
                RefrescarSaldo()
            End If
        End With
    End Sub
    Private Sub btnAnularRecibo_Click(sender As Object, e As EventArgs) Handles btnAnularRecibo.Click
        ' The permission check comes first; if the user is refused, nothing else runs.
        If EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ANULAR_RECIBO", True, "", "Creado dinamicamente, agregar descripcion") Then
            ' Voiding needs exactly one selected row, but the prompt and the voided receipt are
            ' both read from CurrentRow.
            If dgvRecibos.SelectedRows.Count = 1 Then
                If (MessageBox.Show("Esta seguro que desea anular el Recibo nro: " & CType(dgvRecibos.CurrentRow.DataBoundItem, recibo).nro_recibo & _
                                    " por un importe total de $" & CType(dgvRecibos.CurrentRow.DataBoundItem, recibo).v_total, _
                                    "Anular Recibo", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK) Then
                    ' AnularRecibo runs inside a transaction owned by cob, so the commit or
                    ' rollback must go through cob.gettrn.
                    Dim cob As New ClsCobranzas(ClsVariablesSesion.Instancia)
                    cob.Recibo = CType(dgvRecibos.CurrentRow.DataBoundItem, recibo)
                    Dim vblnContinuar As Boolean = False
                    ' Any exception from AnularRecibo or Commit rolls back and shows its message,
                    ' leaving vblnContinuar False, so the grids are not refreshed after a failed
                    ' void.
                    cob.IniciarTrn()
                    Try
                        cob.AnularRecibo()
                        cob.gettrn.Commit()
                        vblnContinuar = True
                    Catch ex As Exception
                        cob.gettrn.Rollback()
                        MessageBox.Show(ex.Message)
                    End Try
                    If vblnContinuar = True Then
                        MessageBox.Show("Recibo anulado con exito", "Recibo Anulado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        BuscarRecibos()
                        RefrescarSaldo()
                    End If
                End If
            End If
        End If

    End Sub
    Private Sub cmsRecibos_Opening(sender As Object, e As CancelEventArgs) Handles cmsRecibos.Opening
        ' The void item is enabled only when the grid has rows and the current receipt's
        ' sucursal_id equals the session branch id. For example, a receipt from branch 3 viewed in
        ' a session at branch 2 leaves it disabled.
        btnAnularRecibo.Enabled = dgvRecibos.RowCount <> 0 AndAlso CType(dgvRecibos.CurrentRow.DataBoundItem, recibo).sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
    End Sub
    Private Sub dgvRecibos_SelectionChanged(sender As Object, e As EventArgs) Handles dgvRecibos.SelectionChanged
        ' With a single selected row, the receipt's lines and payments are bound to the two detail
        ' grids, and the receipt is stored in Cls.Recibo for the rest of the form.
        If dgvRecibos.SelectedRows.Count = 1 Then
            dgvReciboLinea.DataSource = (CType(dgvRecibos.CurrentRow.DataBoundItem, recibo).lst_ReciboLinea)
            dgvPagosRecibo.DataSource = CType(dgvRecibos.CurrentRow.DataBoundItem, recibo).lst_Pago
            gbxReciboLn.Text = "Items del Recibo Nro: " & CType(dgvRecibos.CurrentRow.DataBoundItem, recibo).nro_recibo
            gbxReciboPagos.Text = "Pagos del Recibo Nro: " & CType(dgvRecibos.CurrentRow.DataBoundItem, recibo).nro_recibo
            Cls.Recibo = CType(dgvRecibos.CurrentRow.DataBoundItem, recibo)
        Else
            gbxReciboLn.Text = "Items del Recibo Nro: "
            gbxReciboPagos.Text = "Pagos del Recibo Nro: "
            dgvReciboLinea.DataSource = Nothing
            dgvPagosRecibo.DataSource = Nothing
            Cls.Recibo = Nothing
        End If
    End Sub
    Private Sub ReImprimirReciboToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReImprimirReciboToolStripMenuItem.Click
        ' Reprinting needs a current row; the detailed receipt report is loaded with that receipt
        ' and False and shown modelessly in a report viewer that is a sibling MDI child.
        If dgvRecibos.CurrentRow Is Nothing Then Exit Sub
        Dim frm As New FrmConsultaReports
        Dim Report As New rptReciboDetallado(ClsVariablesSesion.Instancia)
        Report.CargarDatos(CType(dgvRecibos.CurrentRow.DataBoundItem, recibo), False)
        With frm
            .MdiParent = Me.MdiParent
            .ReportViewer1.Report = Report
            .ReportViewer1.RefreshReport()
            .Show()
        End With
    End Sub
#End Region
#Region "Comunicaciones"

    ''' <summary>
    ''' The back and forward arrows move both date pickers by one month (signo is -1 only for
    ''' pbxComAnt), then run the full search.
    ''' </summary>
    Private Sub pbxComFechas_Click(sender As Object, e As EventArgs) Handles pbxComSig.Click, pbxComAnt.Click
        Dim signo As Integer = 1
        If sender Is pbxComAnt Then signo *= -1
        ' AddMonths clamps the day, so a range ending on day 31 that moves into a 30-day month
        ' ends on day 30.
        dtpComDesde.Value = dtpComDesde.Value.AddMonths(signo)
        dtpComHasta.Value = dtpComHasta.Value.AddMonths(signo)
        btnComBuscar_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Reloads ClsCom.lstComunicacion for the date range and rebinds it through bgsComunicacion.
    ''' </summary>
    Private Sub BuscarComunicaciones()
        ClsCom.CargarComunicacionesCliente(dtpComDesde.Value, dtpComHasta.Value, "", 0)
        ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then bgsComunicacion.Position = 0
        bgsComunicacion.DataSource = ClsCom.lstComunicacion
        dgvComunicacion.DataSource = bgsComunicacion
        ' ResetBindings forces the grid to re-read the list even when the same list object is
        ' assigned again.
        bgsComunicacion.ResetBindings(False)
        ' An empty result clears the dialogue panel and disables replying, because there is no
        ' conversation to answer.
        If bgsComunicacion.Count = 0 Then
            pnlDialogos.Controls.Clear()
            btnResponder.Enabled = False
        Else
            btnResponder.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The search is a set sequence: it reloads and moves to the first row while noRefrescar is
    ''' set, so the SelectionChanged events raised by rebinding only track ClsCom.Comunicacion
    ''' without redrawing.
    ''' </summary>
    Private Sub btnComBuscar_Click(sender As Object, e As EventArgs) Handles btnComBuscar.Click
        noRefrescar = True
        BuscarComunicaciones()
        bgsComunicacion.MoveFirst()
        noRefrescar = False
        ' The manual call after the flag is cleared draws the dialogues of the first row once.
        dgvComunicacion_SelectionChanged(Nothing, Nothing)
        ' Highlighting runs last, so it colours the freshly bound rows.
        PintarComunicaciones()
    End Sub
    ''' <summary>
    ''' Keeps ClsCom.Comunicacion in step with the current row, which AgregarDialogo and
    ''' MostrarDialogos rely on.
    ''' </summary>
    Private Sub dgvComunicacion_SelectionChanged(sender As Object, e As EventArgs) Handles dgvComunicacion.SelectionChanged
        If Disposing OrElse IsDisposed Then Exit Sub ' Mono clears the grid's selection while disposing the form
        If dgvComunicacion.CurrentRow IsNot Nothing Then
            ClsCom.Comunicacion = CType(dgvComunicacion.CurrentRow.DataBoundItem, comunicacion)
        Else
            ClsCom.Comunicacion = Nothing
        End If
        ' The current conversation is updated before this exit, so it stays correct even while
        ' redrawing is suppressed.
        If noRefrescar Then Exit Sub
        MostrarDialogos()
    End Sub
    ''' <summary>
    ''' Highlights the rows whose content contains txtContenidoCom, ignoring case. Each row is first
    ''' reset to the default colours so earlier highlights disappear; an empty filter leaves every
    ''' row plain.
    ''' </summary>
    Private Sub PintarComunicaciones()
        Dim r As DataGridViewRow, com As comunicacion
        For Each r In dgvComunicacion.Rows
            com = r.DataBoundItem
            r.DefaultCellStyle.BackColor = backColorCelda
            r.DefaultCellStyle.SelectionBackColor = selBackColCelda
            If txtContenidoCom.TextLength > 0 Then
                ' The category description is tested first; only when it does not match are the
                ' conversation's lines scanned.
                If com.Comunicacion_cat.descripcion.ToUpper.Contains(txtContenidoCom.Text.ToUpper) Then
                    r.DefaultCellStyle.BackColor = selBackColCelda
                    r.DefaultCellStyle.SelectionBackColor = selBackColCelda
                Else
                    ' Each line's observations are checked before its reason's description, and
                    ' the scan stops at the first matching line.
                    For Each lnc In com.lst_ComunicacionLinea
                        If lnc.observaciones.ToUpper.Contains(txtContenidoCom.Text.ToUpper) Then
                            r.DefaultCellStyle.BackColor = selBackColCelda
                            r.DefaultCellStyle.SelectionBackColor = selBackColCelda
                            ' A matching current row has its dialogues redrawn so the filter text
                            ' passed to DibujarDialogos is applied; the line after the loop
                            ' redraws the current row again in any case.
                            If r Is dgvComunicacion.CurrentRow Then MostrarDialogos()
                            Exit For
                        ElseIf lnc.Motivo.descripcion.ToUpper.Contains(txtContenidoCom.Text.ToUpper) Then
                            r.DefaultCellStyle.BackColor = selBackColCelda
                            r.DefaultCellStyle.SelectionBackColor = selBackColCelda
                            If r Is dgvComunicacion.CurrentRow Then MostrarDialogos()
                            Exit For
                        End If
                    Next
                End If
            End If
            If r Is dgvComunicacion.CurrentRow Then MostrarDialogos()
            com = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Starts a new conversation. FrmIngresar offers the active categories and returns the chosen
    ''' one in its Tag. The conversation's id is left non-positive, so AgregarDialogo later marks it
    ''' as new ("N").
    ''' </summary>
    Private Sub btnComNueva_Click(sender As Object, e As EventArgs) Handles btnComNueva.Click
        Dim f As New FrmIngresar("Nueva entrada en la agenda del socio:", _
                                 "Iniciada por", _
                                 ClsEnumerados.Instancia.lst_ComunicacionCatActivas, _
                                 "id", "descripcion", "")
        If f.ShowDialog = DialogResult.OK Then
            ClsCom.Comunicacion = Nothing
            ' The category is set on the conversation that ClsCom exposes after the reset, before
            ' the reply panel opens with the "enter an observation" warning.
            ClsCom.Comunicacion.Comunicacion_cat = CType(f.Tag, comunicacion_cat)
            HabilitarResponder(True)
        End If
    End Sub
    Private Sub txtContenidoCom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtContenidoCom.KeyPress
        ' Pressing Enter in the filter box reapplies the highlighting without a new search.
        If e.KeyChar = ChrW(Keys.Enter) Then PintarComunicaciones()
    End Sub
    ''' <summary>
    ''' Redraws the dialogue panel for the current conversation, passing the filter text and
    ''' highlight colour to DibujarDialogos; with no current row it only rebinds the list.
    ''' </summary>
    Private Sub MostrarDialogos()
        btnResponder.ForeColor = Color.Maroon : btnResponder.Enabled = True
        pnlDialogos.Controls.Clear()
        If dgvComunicacion.CurrentRow IsNot Nothing Then
            ' The status combo is set to the conversation's current state, which AgregarDialogo
            ' reads back when saving.
            cbxRespEstado.Text = ClsCom.Comunicacion.Comunicacion_estado.nombre
            ClsCom.DibujarDialogos(pnlDialogos, My.Resources.Resources.star_on, txtContenidoCom.Text, selBackColCelda, "TODAS", 0)
        Else
            bgsComunicacion.ResetBindings(False)
        End If
    End Sub
    ''' <summary>
    ''' Re-lays out the dialogues after a resize. Each dialogue panel is widened to the container
    ''' width minus four separations, its labels and links are right-aligned, and each observations
    ''' box is resized to fit its text.
    ''' </summary>
    Private Sub RedibujarDialogos()
        For Each ctrl As Control In pnlDialogos.Controls
            If ctrl.GetType = GetType(Panel) Then
                ctrl.Width = pnlDialogos.Width - (separacion * 4)
                ' Placeholder controls mean a dialogue panel missing one of the named children
                ' still gets positioned, just without effect.
                Dim lblPara As New Control, lblEntidad As New Control, lklCrearTarea As New Control, lklVerTareas As New Control
                For Each c In ctrl.Controls
                    Select Case c.name
                        Case "lblEntidad"
                            lblEntidad = c
                        Case "lblPara"
                            lblPara = c
                        Case "lklCrearTarea"
                            lklCrearTarea = c
                        Case "lklVerTareas"
                            lklVerTareas = c
                        Case "txtObservaciones"
                            ' Child controls are handled late-bound (c.name, c.width, c.Lines), so
                            ' only the Name strings decide which control gets which treatment.
                            c.width = ctrl.Width - (separacion * 2)
                            ' The height starts at one row per text line and gains a row for each
                            ' full box width a line overflows, measured in Verdana 8. For example,
                            ' 2 lines where one measures 500 px in a 200 px box give 2 + Int(2.5)
                            ' = 4 rows.
                            Dim alto As Integer = c.Lines.Length
                            Using g As Graphics = Me.CreateGraphics, fnt As New Font("Verdana", 8)
                                For Each s As Object In c.Lines
                                    If g.MeasureString(s, fnt).Width > c.Width Then
                                        alto += Int(g.MeasureString(s, fnt).Width / c.Width)
                                    End If
                                    ' Each row counts as 15 px, so the example above gives a
                                    ' height of 60. The height is set inside the loop, so a box
                                    ' with no lines keeps its old height.
                                    c.Height = alto * 15
                                Next
                            End Using
                    End Select
                Next
                ' Entity and recipient labels are right-aligned as a pair, as are the create-task
                ' and view-tasks links.
                lblEntidad.Left = ctrl.Width - lblEntidad.Width - separacion
                lblPara.Left = lblEntidad.Left - lblPara.Width - 3
                lklCrearTarea.Left = ctrl.Width - lklCrearTarea.Width - separacion
                lklVerTareas.Left = lklCrearTarea.Left - lklVerTareas.Width - separacion
            ElseIf ctrl.Name = "lblFechaHora" Then
                ctrl.Left = Me.pnlDialogos.Width - ctrl.Width - separacion * 4
            End If

        Next
    End Sub
    ''' <summary>
    ''' The layout is redone whenever the split container changes size.
    ''' </summary>
    Private Sub spcDialogos_Panel1_SizeChanged(sender As Object, e As EventArgs) Handles spcDialogos.SizeChanged
        RedibujarDialogos()
    End Sub
    ''' <summary>
    ''' Acts as a toggle: it opens the reply panel, or, while a reply is being written, asks before
    ''' discarding it.
    ''' </summary>
    Private Sub btnResponder_Click(sender As Object, e As EventArgs) Handles btnResponder.Click
        If Not redactando Then
            HabilitarResponder()
        Else
            If MessageBox.Show("¿Desea descartar el diálogo?", "Atención", MessageBoxButtons.OKCancel) = DialogResult.OK Then InhabilitarResponder()
        End If
    End Sub
    ''' <summary>
    ''' Leaves compose mode: clears the reply fields, locks the reply panel, unlocks the
    ''' conversation grid and turns all four stars off.
    ''' </summary>
    Private Sub InhabilitarResponder()
        redactando = False
        lblRespEntidad.Text = "" : txtRespObservac.Clear()
        pnlResponder.Enabled = False : btnResponder.Text = "Agregar" : btnResponder.ForeColor = Color.Maroon
        dgvComunicacion.Enabled = True : ErrorProvider1.Dispose()
        For I = 1 To 4
            PintarEstrella(I, False)
        Next
    End Sub
    ''' <summary>
    ''' The conversation grid is disabled while a reply is written, so ClsCom.Comunicacion cannot
    ''' change under it.
    ''' </summary>
    Private Sub HabilitarResponder(Optional mostrarAdvertencia As Boolean = False)
        redactando = True
        pnlResponder.Enabled = True : cbxContacto.Checked = False : btnResponder.Text = "Descartar"
        btnRespEnviar.ForeColor = Color.Maroon : dgvComunicacion.Enabled = False
        ' Lighting star 1 also writes its tooltip into the line's valoracion through
        ' PintarEstrella, giving a default rating of one star.
        PintarEstrella(1, True)
        If mostrarAdvertencia Then ErrorProvider1.SetError(txtRespObservac, "Ingrese alguna observación")
    End Sub
    Private Sub txtRespObservac_Validating(sender As Object, e As CancelEventArgs) Handles txtRespObservac.Validating
        ' The error is cleared only when the text is not blank or the box is disabled; setting the
        ' error is left to the send and open-reply code.
        If txtRespObservac.Text.Trim.Length > 0 Or (Not txtRespObservac.Enabled) Then ErrorProvider1.SetError(txtRespObservac, Nothing)
    End Sub
    ''' <summary>
    ''' Each toggle resets the reply's entity to the conversation's entity, so an unchecked box
    ''' attributes the reply to the client; checking it only enables the contact search.
    ''' </summary>
    Private Sub cbxContacto_CheckedChanged(sender As Object, e As EventArgs) Handles cbxContacto.CheckedChanged
        With ClsCom.Comunicacion_linea
            .Entidad = .Comunicacion.Entidad
            .entidad_id = .Comunicacion.entidad_id
        End With
        lblRespEntidad.Text = ""
        If cbxContacto.Checked = True Then
            btnRespBuscar.Enabled = True
        Else
            btnRespBuscar.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick one of the client entity's relations; the dialog returns the chosen
    ''' entity in its Tag.
    ''' </summary>
    Private Sub btnRespBuscar_Click(sender As Object, e As EventArgs) Handles btnRespBuscar.Click
        Dim frm As Form = loadForm(New FrmEntidadRelacion(Cls.Cliente.Entidad, Cls.Cliente.Entidad.lst_Relacion), True)
        If frm.ShowDialog() = DialogResult.OK Then
            ' Tag is used late-bound, so its id and name come from whatever object the dialog
            ' stored.
            ClsCom.Comunicacion_linea.entidad_id = frm.Tag.id
            ClsCom.Comunicacion_linea.Entidad = frm.Tag
            lblRespEntidad.Text = ClsCom.Comunicacion_linea.Entidad.AyN
        End If
    End Sub
    ''' <summary>
    ''' Only an exactly empty text is refused; whitespace alone passes.
    ''' </summary>
    Private Sub btnRespEnviar_Click(sender As Object, e As EventArgs) Handles btnRespEnviar.Click
        If txtRespObservac.Text = "" Then
            ErrorProvider1.SetError(txtRespObservac, "Ingrese alguna observación")
            Exit Sub
        Else
            AgregarDialogo()
            InhabilitarResponder()
            ' After saving, the reload follows the same noRefrescar sequence as a search but does
            ' not reapply the highlighting.
            noRefrescar = True
            BuscarComunicaciones()
            bgsComunicacion.MoveFirst()
            noRefrescar = False
            dgvComunicacion_SelectionChanged(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Builds the pending reply in ClsCom.Comunicacion_linea from the reply panel and the session,
    ''' links it to the current conversation and persists both.
    ''' </summary>
    Private Sub AgregarDialogo()
        With ClsCom.Comunicacion_linea
            .Comunicacion = ClsCom.Comunicacion
            .comunicacion_id = ClsCom.Comunicacion.id
            .Comunicacion.comunicacion_estado_id = CType(cbxRespEstado.SelectedItem, comunicacion_estado).id

            ' An existing conversation (id > 0) is marked "U"; a new one is marked "N" and gets
            ' the client's entity and its chosen category id.
            If ClsCom.Comunicacion.id > 0 Then  'se está agregando un nuevo <dialogo> a una <comunicacion> abierta (ya existente)
                .Comunicacion.EstadoFila = "U"c
            Else
                .Comunicacion.EstadoFila = "N"c
                .Comunicacion.entidad_id = ClsCom.Cliente.entidad_id
                .Comunicacion.comunicacion_cat_id = .Comunicacion.Comunicacion_cat.id
            End If
            ' With no contact chosen (entidad_id 0), the reply is attributed to the conversation's
            ' entity.
            If .entidad_id = 0 Then
                .Entidad = .Comunicacion.Entidad
                .entidad_id = .Comunicacion.entidad_id
            End If
            .Usuario = ClsVariablesSesion.Instancia.Usuario
            .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            .motivo_id = cbxRespMotivo.SelectedValue
            .observaciones = txtRespObservac.Text
            .fechahora = ClsVariablesSesion.Instancia.FechaHora
            ' The new line takes the first task of each earlier line that has tasks. For example,
            ' lines holding 2, 0 and 1 tasks add 2 tasks.
            If .Comunicacion.lst_ComunicacionLinea.Exists(Function(x) x.lst_Tarea.Count > 0) Then   ' Si alguna de las líneas tiene tareas asociadas...
                Dim t As List(Of Tarea) = (From cl As comunicacion_linea In .Comunicacion.lst_ComunicacionLinea.Where(Function(cl) cl.lst_Tarea.Count > 0) _
                                        Select cl.lst_Tarea.First).ToList
                .lst_Tarea.AddRange(t)
            End If
        End With
        ' Only this call writes the conversation and its new line; everything before it just
        ' prepares the objects.
        ClsCom.PersistirComunicacion(0)
    End Sub
    ''' <summary>
    ''' Hovering previews a rating: the last character of the star's name is its number, and stars
    ''' up to it are lit. For example, pbxStar3 lights 1 to 3 and turns 4 off; disabled stars are
    ''' ignored.
    ''' </summary>
    Private Sub pbxStar_MouseEnter(sender As Object, e As EventArgs) Handles pbxStar4.MouseEnter, pbxStar3.MouseEnter, pbxStar2.MouseEnter, pbxStar1.MouseEnter
        Dim star As PictureBox = sender
        If star.Enabled = False Then Exit Sub
        ' The one-character substring is converted to Integer implicitly, so the star names must
        ' end in a digit.
        Dim estrellaActiva As Integer = star.Name.Substring(star.Name.Length - 1)
        For I = 1 To 4
            PintarEstrella(I, If(I <= estrellaActiva, True, False))
        Next
    End Sub
    ''' <summary>
    ''' Finds the star by name directly in pnlResponder (not in nested containers) and swaps its
    ''' image; nothing happens if no such control exists.
    ''' </summary>
    Private Sub PintarEstrella(nro As Integer, Activar As Boolean)

        Dim c() As Control = pnlResponder.Controls.Find("pbxStar" & nro.ToString.Trim, False)
        If c.Count > 0 Then
            If Activar Then
                CType(c.First, PictureBox).Image = My.Resources.Resources.star_on
                ' Lighting a star stores its tooltip as the reply's valoracion. Because stars are
                ' lit in ascending order, the highest lit star wins; hovering star 3 leaves star
                ' 3's tooltip.
                ClsCom.Comunicacion_linea.valoracion = ToolTip1.GetToolTip(c.First)
            Else
                CType(c.First, PictureBox).Image = My.Resources.Resources.star_off
            End If
        End If
    End Sub
    ''' <summary>
    ''' A click fixes the rating in estrellaActiva; index 7 is the digit right after the
    ''' seven-letter "pbxStar".
    ''' </summary>
    Private Sub pbxStar_Click(sender As Object, e As EventArgs) Handles pbxStar4.Click, pbxStar3.Click, pbxStar2.Click, pbxStar1.Click
        Dim star As PictureBox = sender
        If star.Enabled = False Then Exit Sub
        If IsNumeric(star.Name.Substring(7, 1)) Then
            estrellaActiva = CInt(star.Name.Substring(7, 1))
        End If
    End Sub
    ''' <summary>
    ''' Leaving a star restores the display, and through PintarEstrella the valoracion, to the
    ''' clicked rating.
    ''' </summary>
    Private Sub pbxStar_MouseLeave(sender As Object, e As EventArgs) Handles pbxStar4.MouseLeave, pbxStar3.MouseLeave, pbxStar2.MouseLeave, pbxStar1.MouseLeave
        Dim star As PictureBox = sender
        If star.Enabled = False Then Exit Sub
        For I = 1 To 4
            PintarEstrella(I, If(I <= estrellaActiva, True, False))
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Edits the client in FrmAsociado; on OK the client is replaced by the object returned in Tag
    ''' and then refreshed.
    ''' </summary>
    Private Sub btnModificarCliente_Click(sender As Object, e As EventArgs) Handles btnModificarCliente.Click
        Dim frm As New Form
        frm = loadForm(New FrmAsociado(Cls.Cliente), True)
        If frm.ShowDialog() = DialogResult.OK Then
            Cls.Cliente = Nothing
            Cls.Cliente = CType(frm.Tag, cliente)
            Cls.Cliente.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation with No as the default, then re-posts the selected invoice's
    ''' accounting entry. Assumes a current invoice row exists.
    ''' </summary>
    Private Sub btnReasiento_Click(sender As Object, e As EventArgs) Handles btnReasiento.Click
        If Not dgvFacturas.CurrentRow.DataBoundItem Is Nothing Then
            If MessageBox.Show("¿Está seguro de que desea hacer el reasiento la factura?", "Atención!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                ' The transaction is opened and closed on Cls while the ClsFacturaVta call runs;
                ' any exception rolls back and reports the error, leaving the balance unrefreshed.
                Cls.IniciarTrn()
                Try
                    Dim f As New ClsFacturaVta
                    With f
                        .Factura = CType(dgvFacturas.CurrentRow.DataBoundItem, factura)
                        .ReAsiento()
                    End With
                    Cls.gettrn.Commit()
                    MessageBox.Show("Reasiento generado con éxito", "Re Asiento", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    RefrescarSaldo()
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show("Error en el Reasiento" & Chr(13) & Chr(10) & ex.Message, "Re Asiento", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected invoice after confirmation (No is the default), refusing invoices that
    ''' have linked receipts.
    ''' </summary>
    Private Sub btnEliminarFactura_Click(sender As Object, e As EventArgs) Handles btnEliminarFactura.Click
        If Not dgvFacturas.CurrentRow.DataBoundItem Is Nothing Then
            If MessageBox.Show("¿Está seguro de que desea eliminar la factura?", "Atención!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Dim vfac As New ClsFacturaVta With {.Factura = CType(dgvFacturas.CurrentRow.DataBoundItem, factura)}
                ' The receipt check happens before any transaction is opened, so a refused invoice
                ' causes no database work.
                If vfac.Factura.vTieneReciboAsociado Then
                    MessageBox.Show("No se puede eliminar la factura ya que tiene recibos asociados.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Deletion runs in vfac's own transaction; only a successful commit reloads
                    ' sales and the balance.
                    vfac.IniciarTrn()
                    Try
                        vfac.EliminarFactura()
                        vfac.gettrn.Commit()
                        MessageBox.Show("La factura se ha eliminado con éxito", "Eliminar Factura", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        BuscarVentas()
                        RefrescarSaldo()
                    Catch ex As Exception
                        vfac.gettrn.Rollback()
                        MessageBox.Show("Error en la eliminación de la factura" & Chr(13) & Chr(10) & ex.Message, "Eliminar Factura", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If

            End If
        End If
    End Sub
End Class
