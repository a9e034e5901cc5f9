' Event handlers on the branch management form for delivery notes (remitos), route sheets and
' restock remitos: deleting a remito, filtering and acting on route sheets, editing observations,
' exporting grids and printing labels. Route sheets flow from a four-way filter (tipoHr plus the
' LinkVisited flags) through BuscarHojas into dgvHojaRuta. Its selection feeds
' dgvComprobantesHoja, whose selection in turn feeds dgvHRcomprobantesDetalle with the remito
' lines. Writes that must succeed or fail together open a transaction with Cls.IniciarTrn and then
' commit or roll back through Cls.gettrn. Context menus set their items from the selected row's
' state as they open, and the label printing handlers are each shared by two buttons and pick
' their path from the sender's Name.
Imports modEntidad
Imports modEntities
Imports modComunicacion
Imports modStock
Imports modFunciones
Imports Newtonsoft.Json
Imports modImagenes
Imports modCuentas
Imports modCompras
Imports modPermisos
Imports modSiut
Imports System.ComponentModel

Partial Public Class FrmGestionSucursal
    Inherits Form


    ''' <summary>
    ''' Deletes the selected remito only after a permission check and then a confirmation, so a user
    ''' without the permission is never asked to confirm; the annulment runs inside a transaction so
    ''' its changes are committed or rolled back together.
    ''' </summary>
    Private Sub btnEliminarRemito_Click(sender As Object, e As EventArgs) Handles btnEliminarRemito.Click


        Dim objRemito As New ClsRemito

        ' With no current row there is nothing to delete, and reading DataBoundItem below would
        ' fail on a null row.
        If dgvRemitos.CurrentRow Is Nothing Then Exit Sub

        objRemito.Remito = CType(dgvRemitos.CurrentRow.DataBoundItem, remito)

        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ELIMINAR_REMITO", True, "", "Creado dinamicamente, agregar descripcion") Then

            If MessageBox.Show("Esta seguro que desea eliminar el Remito Nro.: " & objRemito.Remito.num_remito & " ?", "Anular Remito", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then

                If (Not CType(dgvRemitos.CurrentRow.DataBoundItem, remito) Is Nothing) Then

                    ' Started before the Try so that both the Commit and the Rollback below act on
                    ' the transaction it opens.
                    Cls.IniciarTrn()

                    Try

                        objRemito.AnularRemitoCantidad(True, True)
                        ' Commit happens only after AnularRemitoCantidad returns without throwing,
                        ' and the success message is shown only once the commit has gone through.
                        Cls.gettrn.Commit()
                        MessageBox.Show("El Remito Nro.: " & objRemito.Remito.num_remito & "se ha eliminado con éxito.", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Catch ex As Exception
                        ' An exception from either the annulment or the commit rolls the
                        ' transaction back and shows the exception message to the user.
                        Cls.gettrn.Rollback()
                        MessageBox.Show("Error al intentar eliminar el remito." & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                End If

            End If

        End If

    End Sub

    Private Sub ExportarRemitosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarRemitosToolStripMenuItem.Click
        ' Export runs only when the grid has rows, so an empty grid produces no file.
        If (dgvRemitos.RowCount > 0) Then
            DataGridView2Excel(dgvRemitos)
        End If
    End Sub

    ''' <summary>
    ''' Calls PintarRemitos each time the remitos grid finishes binding, so the coloring is
    ''' reapplied to every newly bound list.
    ''' </summary>
    Private Sub dgvRemitos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvRemitos.DataBindingComplete

        PintarRemitos()

    End Sub
    ''' <summary>
    ''' Reloads route sheets for the date range and the current tipoHr filter into Cls.lstHojaRuta,
    ''' then binds a new SortList over that list; clearing DataSource first makes the grid drop the
    ''' old rows before the new list is bound.
    ''' </summary>
    Private Sub BuscarHojas()
        Cls.CargarHojas(dtpDesdeHoja.Value, dtpHastaHoja.Value, tipoHr)
        dgvHojaRuta.DataSource = Nothing
        dgvHojaRuta.DataSource = New SortList(Of hoja_ruta)(Cls.lstHojaRuta)
        dgvHojaRuta.Refresh()
    End Sub
    ''' <summary>
    ''' Each of the four filter links follows one pattern: bold itself and set the others regular,
    ''' set tipoHr, reload, then shape the columns for that view. The 'todas' view hides the
    ''' selection column, shows the state column and binds the date column to fechahora.
    ''' </summary>
    Private Sub lklTodas_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklTodas.LinkClicked
        lklTodas.Font = New Font("Verdana", 10, FontStyle.Bold)
        lklLibres.Font = New Font("Verdana", 10, FontStyle.Regular)
        lklDespachadas.Font = New Font("Verdana", 10, FontStyle.Regular)
        lklLiquidadas.Font = New Font("Verdana", 10, FontStyle.Regular)
        ' Must be set before BuscarHojas, which passes tipoHr to Cls.CargarHojas.
        tipoHr = "todas"
        BuscarHojas()
        colHRSeleccionada.Visible = False
        colHrEstado.Visible = True
        DataGridViewTbxColFecha.HeaderText = "Creada"
        DataGridViewTbxColFecha.DataPropertyName = "fechahora"
        ' The visited flag records which filter is active so RecuperarLinkVisitado can replay it
        ' later.
        LinkVisitado("todas")
    End Sub

    Private Sub lklLibres_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklLibres.LinkClicked
        lklLibres.Font = New Font("Verdana", 10, FontStyle.Bold)
        lklTodas.Font = New Font("Verdana", 10, FontStyle.Regular)
        lklDespachadas.Font = New Font("Verdana", 10, FontStyle.Regular)
        lklLiquidadas.Font = New Font("Verdana", 10, FontStyle.Regular)

        tipoHr = "libres"
        BuscarHojas()
        ' Of the four views, only 'libres' shows colHRSeleccionada, the checkbox column that
        ' dgvHojaRuta_CellMouseClick toggles.
        colHRSeleccionada.Visible = True
        colHrEstado.Visible = False
        DataGridViewTbxColFecha.HeaderText = "Creada"
        DataGridViewTbxColFecha.DataPropertyName = "fechahora"
        LinkVisitado("libres")
    End Sub

    Private Sub lklDespachadas_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklDespachadas.LinkClicked
        lklDespachadas.Font = New Font("Verdana", 10, FontStyle.Bold)
        lklTodas.Font = New Font("Verdana", 10, FontStyle.Regular)
        lklLibres.Font = New Font("Verdana", 10, FontStyle.Regular)
        lklLiquidadas.Font = New Font("Verdana", 10, FontStyle.Regular)

        tipoHr = "despachadas"
        BuscarHojas()
        colHRSeleccionada.Visible = False
        colHrEstado.Visible = False
        ' The date column is rebound to the despachada property, so under this header it shows
        ' that value instead of the creation time.
        DataGridViewTbxColFecha.HeaderText = "Despachada"
        DataGridViewTbxColFecha.DataPropertyName = "despachada"
        LinkVisitado("despachadas")
    End Sub

    Private Sub lklLiquidadas_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklLiquidadas.LinkClicked
        lklLiquidadas.Font = New Font("Verdana", 10, FontStyle.Bold)
        lklTodas.Font = New Font("Verdana", 10, FontStyle.Regular)
        lklLibres.Font = New Font("Verdana", 10, FontStyle.Regular)
        lklDespachadas.Font = New Font("Verdana", 10, FontStyle.Regular)

        tipoHr = "liquidadas"
        BuscarHojas()
        colHRSeleccionada.Visible = False
        colHrEstado.Visible = False
        DataGridViewTbxColFecha.HeaderText = "Liquidada"
        ' Rebinding to liquidada makes the date column show the liquidation value for this view.
        DataGridViewTbxColFecha.DataPropertyName = "liquidada"
        LinkVisitado("liquidadas")
    End Sub

    ''' <summary>
    ''' Clears all four flags and sets only the one matching link, so at most one flag is true; a
    ''' string matching no case leaves all four cleared.
    ''' </summary>
    Private Sub LinkVisitado(ByVal link As String)
        lklTodas.LinkVisited = False
        lklLibres.LinkVisited = False
        lklDespachadas.LinkVisited = False
        lklLiquidadas.LinkVisited = False

        Select Case link
            Case "todas"
                lklTodas.LinkVisited = True
            Case "libres"
                lklLibres.LinkVisited = True
            Case "despachadas"
                lklDespachadas.LinkVisited = True
            Case "liquidadas"
                lklLiquidadas.LinkVisited = True
        End Select
    End Sub

    Private Sub btnBuscarHoja_Click(sender As Object, e As EventArgs) Handles btnBuscarHoja.Click
        BuscarHojas()
    End Sub

    Private Sub dgvHojaRuta_SelectionChanged(sender As Object, e As EventArgs) Handles dgvHojaRuta.SelectionChanged

        ' Binds the selected route sheet's lstHojaRutaComprobante to the comprobantes grid, or
        ' clears that grid when no row is current.
        If dgvHojaRuta.CurrentRow IsNot Nothing Then
            dgvComprobantesHoja.DataSource = New SortList(Of hoja_ruta_comprobante)(CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta).lstHojaRutaComprobante)
        Else
            dgvComprobantesHoja.DataSource = Nothing
        End If

    End Sub

    Private Sub btnModificarHoja_Click(sender As Object, e As EventArgs) Handles btnModificarHoja.Click

    End Sub
    ''' <summary>
    ''' Re-runs the filter handler whose link is marked visited; when none is marked it falls
    ''' through to the liquidadas view. Passing Nothing for sender and e works because those
    ''' handlers read neither.
    ''' </summary>
    Private Sub RecuperarLinkVisitado()
        If lklTodas.LinkVisited Then
            lklTodas_LinkClicked(Nothing, Nothing)
        ElseIf lklLibres.LinkVisited Then
            lklLibres_LinkClicked(Nothing, Nothing)
        ElseIf lklDespachadas.LinkVisited Then
            lklDespachadas_LinkClicked(Nothing, Nothing)
        Else
            lklLiquidadas_LinkClicked(Nothing, Nothing)
        End If
    End Sub

    Private Sub btnNuevaHojaRuta_Click(sender As Object, e As EventArgs) Handles btnNuevaHojaRuta.Click

    End Sub

    Private Sub btnLiquidarHoja_Click(sender As Object, e As EventArgs) Handles btnLiquidarHoja.Click

    End Sub

    ''' <summary>
    ''' Disables every menu item first, then enables items from the selected sheet's state. With no
    ''' current row, every item stays disabled but the menu still opens.
    ''' </summary>
    Private Sub cmsHojaRuta_Opening(sender As Object, e As CancelEventArgs) Handles cmsHojaRuta.Opening
        For Each itm As ToolStripItem In cmsHojaRuta.Items
            itm.Enabled = False
        Next

        If dgvHojaRuta.CurrentRow IsNot Nothing Then
            With CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta)
                btnHojaCarga.Enabled = True
                btnHojaDeComprobantes.Enabled = True
                btnImprimirRemitos.Enabled = True

                ' Example: despachada False and liquidada False enables only this block (edit,
                ' SIUT, dispatch, delete); True and False enables only the next block (undo,
                ' liquidate); liquidada True enables only the last block.
                If Not .v_despachada And Not .v_liquidada Then
                    btnModificarHoja.Enabled = True
                    btnSIUT.Enabled = True
                    btnDespachar.Enabled = True
                    btnEliminarHojaDeRuta.Enabled = True
                End If

                If .v_despachada And Not .v_liquidada Then
                    btnDeshacerCambios.Enabled = True
                    btnLiquidarHoja.Enabled = True
                End If

                ' btnImprimirRemitos is already enabled above; the effect here is to swap the
                ' comprobantes report for the liquidation report.
                If .v_liquidada Then
                    btnHojaDeComprobantes.Enabled = False
                    btnImprimirLiquidacion.Enabled = True
                    btnImprimirRemitos.Enabled = True
                End If

            End With
        End If


    End Sub

    ''' <summary>
    ''' Saves the selected route sheet through Cls.ActualizarHojaRuta inside a transaction. Only
    ''' when the commit succeeds does it confirm and switch to the despachadas view, which reloads
    ''' the grid.
    ''' </summary>
    Private Sub btnDespachar_Click(sender As Object, e As EventArgs) Handles btnDespachar.Click

        If (Not CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta) Is Nothing) Then

            ' The flag keeps the message and the view switch outside the Try, so they run only
            ' after the transaction has been committed.
            Dim despachado As Boolean = False

            Try
                Cls.IniciarTrn()

                Cls.ActualizarHojaRuta(CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta))

                Cls.gettrn.Commit()

                despachado = True
            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show("A ocurrido un error. No se ha podido despachar la hoja de ruta." & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

            If despachado Then
                DialogResult = MessageBox.Show("La Hoja de Ruta nº: " & CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta).nro & " ha sido despachada correctamente", "Aviso Hoja de Ruta", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Switching to the despachadas filter reloads the list, so the sheet just saved is
                ' shown under that view.
                lklDespachadas_LinkClicked(Nothing, Nothing)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens the load sheet report for the selected route sheet in a non-modal report window; the
    ''' report receives the session instance along with the sheet.
    ''' </summary>
    Private Sub btnHojaCarga_Click(sender As Object, e As EventArgs) Handles btnHojaCarga.Click

        If (Not CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta) Is Nothing) Then

            Dim frm As New modReportes.FrmConsultaReports
            With frm
                Dim rpt As New modReportes.rptHojaDeRutaCargaDeProductos
                rpt.CargarDatos(ClsVariablesSesion.Instancia, CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta))
                .ReportViewer1.Report = rpt

                .ReportViewer1.RefreshReport()
                .Show()
            End With

        End If

    End Sub

    Private Sub ImprimirRemitosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles btnImprimirRemitos.Click

        If (Not CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta) Is Nothing) Then

            Dim frm As New modReportes.FrmConsultaReports
            With frm
                Dim rpt As New modReportes.rptRemitoCantidadACliente
                ' Remitos are fetched by the route sheet id through remito.FillListByHojaDeRuta,
                ' so the report covers the remitos linked to that sheet rather than rows shown in
                ' any grid.
                rpt.CargarDatos(ClsVariablesSesion.Instancia, remito.FillListByHojaDeRuta(CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta).id))

                .ReportViewer1.Report = rpt

                .ReportViewer1.RefreshReport()
                .Show()
            End With

        End If

    End Sub

    Private Sub HojaDeComprobantesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles btnHojaDeComprobantes.Click

        If (Not CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta) Is Nothing) Then

            Dim frm As New modReportes.FrmConsultaReports
            With frm
                Dim rpt As New modReportes.rptComprobantesHojaDeRuta
                ' This report receives only the route sheet, with no session data.
                rpt.CargarDatos(CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta))
                .ReportViewer1.Report = rpt
                .ReportViewer1.RefreshReport()
                .Show()
            End With

        End If

    End Sub

    Private Sub btnDeshacerCambios_Click(sender As Object, e As EventArgs) Handles btnDeshacerCambios.Click

    End Sub

    Private Sub btnImprimirLiquidacion_Click(sender As Object, e As EventArgs) Handles btnImprimirLiquidacion.Click

        If (Not CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta) Is Nothing) Then

            Dim frm As New modReportes.FrmConsultaReports
            With frm
                ' Builds the same rptComprobantesHojaDeRuta report as the comprobantes action,
                ' loaded with the selected sheet.
                Dim rpt As New modReportes.rptComprobantesHojaDeRuta
                rpt.CargarDatos(CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta))
                .ReportViewer1.Report = rpt

                .ReportViewer1.RefreshReport()
                .Show()
            End With

        End If


    End Sub

    Private Sub btnEliminarHojaDeRuta_Click(sender As Object, e As EventArgs) Handles btnEliminarHojaDeRuta.Click

    End Sub

    Private Sub dgvHojaRuta_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvHojaRuta.CellMouseClick

        ' Header clicks have RowIndex -1 and are ignored; a click in the selection column flips
        ' v_Seleccionada on the current row's hoja_ruta.
        If e.RowIndex > -1 And e.ColumnIndex = colHRSeleccionada.Index Then
            CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta).v_Seleccionada = Not CType(dgvHojaRuta.CurrentRow.DataBoundItem, hoja_ruta).v_Seleccionada
        End If

    End Sub

    Private Sub btnGenerarPtodInteres_Click(sender As Object, e As EventArgs) Handles btnGenerarPtodInteres.Click

    End Sub

    Private Sub btnGenerarHojasRuta_Click(sender As Object, e As EventArgs) Handles btnGenerarHojasRuta.Click

    End Sub

    Private Sub dgvHojaRuta_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvHojaRuta.DataBindingComplete
        ' An empty result clears the comprobantes grid so it does not keep showing the previous
        ' sheet's documents.
        If dgvHojaRuta.RowCount = 0 Then
            dgvComprobantesHoja.DataSource = Nothing
        End If
    End Sub

    Private Sub dgvComprobantesHoja_SelectionChanged(sender As Object, e As EventArgs) Handles dgvComprobantesHoja.SelectionChanged

        ' Third level of the cascade: the current comprobante's remito lines fill the detail grid,
        ' and an empty comprobantes grid clears it.
        If dgvComprobantesHoja.RowCount > 0 Then
            dgvHRcomprobantesDetalle.DataSource = CType(dgvComprobantesHoja.CurrentRow.DataBoundItem, hoja_ruta_comprobante).Remito.lst_RemitoLinea
        Else
            dgvHRcomprobantesDetalle.DataSource = Nothing
        End If

    End Sub

    Private Sub dgvComprobantesHoja_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvComprobantesHoja.DataBindingComplete
        ' Same clearing rule one level down: no comprobantes means no detail lines.
        If dgvComprobantesHoja.RowCount = 0 Then
            dgvHRcomprobantesDetalle.DataSource = Nothing
        End If
    End Sub

    Private Sub btnExportar_Click(sender As Object, e As EventArgs) Handles btnExportar.Click
        ' Exports the grouped restock lines only when that grid has rows.
        If (dgvRemitoLineaRepoAgrupado.RowCount > 0) Then
            DataGridView2Excel(dgvRemitoLineaRepoAgrupado)
        End If
    End Sub

    ''' <summary>
    ''' Shows the individual stock items behind one grouped line. The remito id comes from the
    ''' current restock row and the product from the current grouped line, so both grids need a
    ''' current row.
    ''' </summary>
    Private Sub btnRepoLinVerAgrupacion_Click(sender As Object, e As EventArgs) Handles btnRepoLinVerAgrupacion.Click
        Dim frm As Form
        Dim lst As New List(Of producto_stk)
        lst = Cls.BuscarProductosStockRemitoLineaAgrupado(CType(dgvReposiciones.CurrentRow.DataBoundItem, remito).id, CType(dgvRemitoLineaRepoAgrupado.CurrentRow.DataBoundItem, remitoLineaViewModel).producto_id)
        frm = ClsPermisos.loadForm(New DlgProductoStkDetalle(lst, False), True)
        ' A Windows Forms MDI child cannot be shown with ShowDialog, so MdiParent is cleared
        ' before the form is shown modally.
        frm.MdiParent = Nothing
        frm.ShowDialog()
    End Sub

    Private Sub btnExportarRemitoLn_Click(sender As Object, e As EventArgs) Handles btnExportarRemitoLn.Click
        If (dgvRemitoLineaAgrupado.RowCount > 0) Then
            DataGridView2Excel(dgvRemitoLineaAgrupado)
        End If
    End Sub

    ''' <summary>
    ''' Edits the observations of the selected restock remito through FrmIngresar, capped at the
    ''' column length read from ClsEnumerados, and the edited text comes back in the dialog's Tag.
    ''' Non-empty text is saved at once, empty text only after a Yes, and either save reloads the
    ''' restock list.
    ''' </summary>
    Private Sub ObservacionesCargarModficarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ObservacionesCargarModficarToolStripMenuItem.Click

        If dgvReposiciones.CurrentRow IsNot Nothing Then
            Dim remito As remito = CType(dgvReposiciones.CurrentRow.DataBoundItem, modEntities.remito)
            Dim lenght As Decimal = ClsEnumerados.Instancia.getLengthColumn("remito", "observaciones")
            Dim frmI As New FrmIngresar("", "Observaciones", remito.observaciones, "S"c, lenght, False, False)

            If frmI.ShowDialog() = DialogResult.OK Then
                ' Example: a Tag of "" asks for confirmation, while a single space (length 1) is
                ' saved without asking.
                If frmI.Tag.Length > 0 Then
                    remito.observaciones = frmI.Tag
                    remito.Update(Cls.getConn, Nothing)
                    BuscarReposiciones()
                Else
                    If MessageBox.Show("¿Esta seguro que desea guardar una observación vacía?", "Guardar observaciones Remito", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        remito.observaciones = frmI.Tag
                        remito.Update(Cls.getConn, Nothing)
                        BuscarReposiciones()
                    End If

                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Same flow as the restock version, but for the remito in dgvRemitos, reloading with
    ''' BuscarRemitos after a save.
    ''' </summary>
    Private Sub ObservacionesCargarModificarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ObservacionesCargarModificarToolStripMenuItem.Click

        If dgvRemitos.CurrentRow IsNot Nothing Then
            Dim remito As remito = CType(dgvRemitos.CurrentRow.DataBoundItem, modEntities.remito)
            Dim lenght As Decimal = ClsEnumerados.Instancia.getLengthColumn("remito", "observaciones")
            Dim frmI As New FrmIngresar("", "Observaciones", remito.observaciones, "S"c, lenght, False, False)

            If frmI.ShowDialog() = DialogResult.OK Then
                If frmI.Tag.Length > 0 Then
                    remito.observaciones = frmI.Tag
                    remito.Update(Cls.getConn, Nothing)
                    BuscarRemitos()
                Else
                    If MessageBox.Show("¿Esta seguro que desea guardar una observación vacía?", "Guardar observaciones Remito", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        remito.observaciones = frmI.Tag
                        remito.Update(Cls.getConn, Nothing)
                        BuscarRemitos()
                    End If

                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Cancels the menu when no restock row is current. For example, in a session at branch 3, a
    ''' remito with origin 3, destination 5 and empty v_entregado shows the annul item; one received
    ''' from another branch hides it.
    ''' </summary>
    Private Sub cmsReposiciones_Opening(sender As Object, e As CancelEventArgs) Handles cmsReposiciones.Opening

        If dgvReposiciones.CurrentRow IsNot Nothing Then

            Dim remito = CType(dgvReposiciones.CurrentRow.DataBoundItem, modEntities.remito)

            If remito.v_entregado = "" And remito.sucursal_origen_id = ClsVariablesSesion.Instancia.Sucursal.id And remito.sucursal_destino_id > 0 Then
                btnAnularRepo.Visible = True
            Else
                btnAnularRepo.Visible = False
            End If

        Else
            e.Cancel = True
        End If

    End Sub

    Private Sub CmdRepoLineas_Opening(sender As Object, e As CancelEventArgs) Handles cmdRepoLineas.Opening

        ' Items are enabled only when at least one grouped line is selected.
        Dim rows As Integer = dgvRemitoLineaRepoAgrupado.SelectedRows.Count
        btnExportar.Enabled = (rows <> 0)
        btnRepoLinVerAgrupacion.Enabled = (rows <> 0)
        btnReposicionLineaImprimirEtiqueta.Enabled = (rows <> 0)
        btnReposicionLineaImprimirEtiquetaID.Enabled = (rows <> 0)


    End Sub

    Private Sub CmsRemitoRepoMovimientos_Opening(sender As Object, e As CancelEventArgs) Handles cmsRemitoRepoMovimientos.Opening

        ' Label actions for movements are enabled only when at least one movement row is selected.
        Dim rows As Integer = dgvRemitoMovimientoRepo.SelectedRows.Count
        btnRemitoRepoMovimientosImprimirEtiqueta.Enabled = rows <> 0
        btnRemitoRepoMovimientosImprimirIDS.Enabled = rows <> 0


    End Sub

    ''' <summary>
    ''' Asks once for the whole list, then passes all the items to the label printer class in a
    ''' single call.
    ''' </summary>
    Private Sub ImprimirEtiquetasIDS(ByVal lstPS As List(Of producto_stk))
        If MessageBox.Show("¿Desea imprmir las etiquetas de los IDs de " & lstPS.Count & " Productos Seleccionados?", "Imprimir Etiquetas", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            ClsZebraPrinter.ImprimirEtiquetaBelvitixIds(lstPS)
        End If
    End Sub
    ''' <summary>
    ''' Asks once, then calls the printer class once per item with a second argument of 1.
    ''' </summary>
    Private Sub ImprimirEtiquetasCodigo(ByVal lstPS As List(Of producto_stk))
        If MessageBox.Show("¿Desea imprmir las etiquetas de los CODIGOS de " & lstPS.Count & " Productos Seleccionados?", "Imprimir Etiquetas", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            For Each p In lstPS
                ClsZebraPrinter.ImprimirEtiquetaBelvitix(p, 1)
            Next
        End If
    End Sub

    ''' <summary>
    '''  Boton de Reposiciones: Imprimir Etiquetas por cada producto del remito
    ''' </summary>
    Private Sub btnReposicionImprimirEtiquetasIDs_Click(sender As Object, e As EventArgs) Handles btnReposicionImprimirEtiquetasIDs.Click, btnReposicionImprimirEtiquetas.Click
        ' Both buttons share this handler and are told apart by comparing sender.name, read
        ' late-bound. With the COMUN printer type, both buttons print the full list through
        ' ImprimirEtiquetas; any other value uses the ID or code helper.
        Dim lstPS As New List(Of producto_stk)

        If dgvReposiciones.CurrentRow IsNot Nothing Then

            lstPS = Cls.BuscarProductosStockRemito(CType(dgvReposiciones.CurrentRow.DataBoundItem, remito))

            Dim comun As Boolean = (parametro.GetValor("TIPOS DE IMPRESORA COMANDERA") = "COMUN")

            ' For a COMUN printer with no saved ImpresoraEtiqueta setting, configuration runs
            ' first, even when the remito turns out to have no stock items.
            If comun AndAlso My.Settings.ImpresoraEtiqueta = "" Then
                ClsZebraPrinter.configurarImpresora("ImpresoraEtiqueta")
            End If

            ' An empty stock list prints nothing, and no confirmation is asked.
            If lstPS.Count > 0 Then
                If sender.name = btnReposicionImprimirEtiquetasIDs.Name Then
                    If comun Then
                        ClsZebraPrinter.ImprimirEtiquetas("COMUN", lstPS)
                    Else
                        ImprimirEtiquetasIDS(lstPS)
                    End If
                ElseIf sender.name = btnReposicionImprimirEtiquetas.Name Then
                    If comun Then
                        ClsZebraPrinter.ImprimirEtiquetas("COMUN", lstPS)
                    Else
                        ImprimirEtiquetasCodigo(lstPS)
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    '''  Boton de Reposiciones: Imprimir Etiquetas por cada producto de la línea del remito
    ''' </summary>
    Private Sub btnReposicionLineaImprimirEtiquetaID_Click(sender As Object, e As EventArgs) Handles btnReposicionLineaImprimirEtiquetaID.Click, btnReposicionLineaImprimirEtiqueta.Click

        ' Guards only the grouped-line row; the remito id is still read from
        ' dgvReposiciones.CurrentRow. This path ignores the printer type parameter and always uses
        ' the ID or code helper.
        If dgvRemitoLineaRepoAgrupado.CurrentRow IsNot Nothing Then
            Dim lst As New List(Of producto_stk)
            lst = Cls.BuscarProductosStockRemitoLineaAgrupado(CType(dgvReposiciones.CurrentRow.DataBoundItem, remito).id, CType(dgvRemitoLineaRepoAgrupado.CurrentRow.DataBoundItem, remitoLineaViewModel).producto_id)

            If lst.Count > 0 Then
                If sender.name = btnReposicionLineaImprimirEtiquetaID.Name Then
                    ImprimirEtiquetasIDS(lst)
                ElseIf sender.name = btnReposicionLineaImprimirEtiqueta.Name Then
                    ImprimirEtiquetasCodigo(lst)
                End If
            End If

        End If


    End Sub

    ''' <summary>
    '''  Boton de Reposiciones: Imprimir Etiquetas por cada producto del movimiento de Stock del remito
    ''' </summary>
    Private Sub BtnRemitoRepoMovimientosImprimirIDS_Click(sender As Object, e As EventArgs) Handles btnRemitoRepoMovimientosImprimirIDS.Click, btnRemitoRepoMovimientosImprimirEtiqueta.Click
        ' Collects producto_stk_id from each selected movement row and loads those stock items
        ' with one call; with no selection an empty id list is passed.
        Dim prodIDs As New List(Of Integer)

        For Each r In dgvRemitoMovimientoRepo.SelectedRows
            prodIDs.Add(CType(r.DataBoundItem, remitoLineaViewModel).producto_stk_id)
        Next

        Dim lstPS As New List(Of producto_stk)
        lstPS = Cls.BuscarProductosStk(prodIDs)

        If lstPS.Count > 0 Then
            If sender.name = btnRemitoRepoMovimientosImprimirIDS.Name Then
                ImprimirEtiquetasIDS(lstPS)
            ElseIf sender.Name = btnRemitoRepoMovimientosImprimirEtiqueta.Name Then
                ImprimirEtiquetasCodigo(lstPS)
            End If
        End If

    End Sub


    Private Sub btnConfigurarImpresora_Click(sender As Object, e As EventArgs) Handles btnConfigurarImpresora.Click
        ' Lets the user pick the label printer at any time, under the same ImpresoraEtiqueta name
        ' that the restock print handler checks in My.Settings.
        ClsZebraPrinter.configurarImpresora("ImpresoraEtiqueta")
    End Sub


    ''' <summary>
    ''' Toggles the check mark of whichever menu item raised the event; with no Handles clause, it
    ''' runs only for items attached with AddHandler.
    ''' </summary>
    Private Sub tsmiCategorias_Click(sender As Object, e As EventArgs)
        Dim tsmi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        tsmi.Checked = Not tsmi.Checked
        tsmi = Nothing
    End Sub


End Class
