' Runs the sales and pre-invoice parts of the client management form. It handles keyboard
' shortcuts, grid double-clicks that open detail panels, row colouring and instalment totals, and
' actions that edit, void, invoice or delete records. Most actions take the bound entity from the
' current grid row, open a modal dialog, and on OK save and call BuscarVentas to reload the grids,
' plus RefrescarSaldo where the balance changes. Multi-record writes run in a transaction opened
' with Cls.IniciarTrn and ended through Cls.gettrn. The account tab uses the verCuentaComprobane
' flag, which the view-account buttons set and the next account search clears after building a
' report for the chosen invoices.
Imports System.ComponentModel
Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure
Imports System.Drawing.Drawing2D
Imports modEntities
Imports modCompras
Imports modCuentas
Imports MySql.Data.MySqlClient
Imports modFunciones
Imports modReportes
Imports modStock
Imports modTesoreria
Imports modVentas
Imports Telerik.Reporting
Imports Telerik.ReportViewer.WinForms
Imports modImagenes
Imports modWebServices
Imports modPermisos
Imports UC_FechaAmigable
Imports modSiut
Partial Public Class FrmGestionCliente
    Inherits Form

    ''' <summary>
    ''' Escape closes the form from any tab. F2 and F3 act only on the sales tab and only while
    ''' their buttons are visible, so a hidden button can't be reached from the keyboard. The click
    ''' handlers are called directly with Nothing as sender and arguments.
    ''' </summary>
    Private Sub FrmGestionCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf tabGestion.SelectedTab.Name = tbpVentas.Name Then
            'Ventas
            If e.KeyCode = Keys.F2 And btnAgregarFactura.Visible Then
                btnAgregarFactura_Click(Nothing, Nothing)
            ElseIf e.KeyCode = Keys.F3 And btnAgregarPrefactura.Visible Then
                btnAgregarPrefactura_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The context-menu button forwards its sender and arguments to the same handler that creates a
    ''' pre-invoice.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles btnPrefactura.Click
        btnAgregarPrefactura_Click(sender, e)
    End Sub

    Private Sub dgvFacturas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFacturas.CellDoubleClick
        ' The detail panel toggles only when exactly one invoice is selected and the detail grid
        ' has rows. A nonzero RowCount converts to True in the condition.
        If dgvFacturas.SelectedRows.Count = 1 And dgvFacturaLineas.RowCount Then
            splitVentas.Panel2Collapsed = Not splitVentas.Panel2Collapsed
        End If
    End Sub

    ''' <summary>
    ''' Lines are loaded only when the panel becomes visible, so collapsing it costs no query.
    ''' </summary>
    Private Sub dgvPrefactura_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPrefactura.CellDoubleClick
        If dgvPrefactura.SelectedRows.Count = 1 Then
            splitPrefactura.Panel2Collapsed = Not splitPrefactura.Panel2Collapsed
            If Not splitPrefactura.Panel2Collapsed Then
                MostrarLineasPrefactura()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A temporary ClsFacturaVta turns the pre-invoice into invoice form and then fills the detail
    ''' grid. The title is reset first so that with no current row it doesn't keep an older number.
    ''' </summary>
    Private Sub MostrarLineasPrefactura()
        gbxPrefacturaLinea.Text = "Detalle Prefactura"
        If dgvPrefactura.CurrentRow IsNot Nothing Then
            Dim fac As New ClsFacturaVta
            fac.Prefactura = dgvPrefactura.CurrentRow.DataBoundItem
            fac.CargarPrefacturaEnFactura()
            fac.ActualizarGrilla(dgvPrefacturaLineas, False)
            gbxPrefacturaLinea.Text = "Detalle Prefactura Nro: " + CType(dgvPrefactura.CurrentRow.DataBoundItem, prefactura).nro_prefactura.ToString

        Else
            dgvPrefacturaLineas.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Permission is checked before the selection, and the dialog is prefilled with the current
    ''' ticket_proforma value. The typed text comes back in the dialog's Tag.
    ''' </summary>
    Private Sub btnModifLegajo_Click(sender As Object, e As EventArgs) Handles btnModifLegajo.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR_LEGAJO", True) Then
            If dgvFacturas.SelectedRows.Count = 1 Then
                Cls.Factura = dgvFacturas.CurrentRow.DataBoundItem
                Dim frm2 As New FrmIngresar("Ingresar el legajo.", "Legajo", Cls.Factura.ticket_proforma)
                If frm2.ShowDialog = DialogResult.OK Then
                    Dim nrol As String = frm2.Tag
                    ' Length is used as a condition. An empty entry gives 0, which is False, so
                    ' nothing is saved. An entry like "A12" gives 3, so it is saved and the grid
                    ' reloads.
                    If nrol.Length Then
                        Cls.Factura.ticket_proforma = nrol
                        Cls.ActualizarFactura()
                        BuscarVentas()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The card number lives in the comprobante of the first payment's PagoCtaCte. Only that first
    ''' payment is checked, edited and updated.
    ''' </summary>
    Private Sub btnModificarTarjeta_Click(sender As Object, e As EventArgs) Handles btnModificarTarjeta.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR_NROTARJETA", True) Then
            If dgvFacturas.SelectedRows.Count = 1 Then
                Cls.Factura = dgvFacturas.CurrentRow.DataBoundItem
                If Cls.Factura.lst_Pago.Select(Function(p) p.PagoCtaCte.comprobante).First IsNot Nothing Then
                    Dim frm As New FrmIngresar("Modificar Nro. de Tarjeta de " + Cls.Factura.AyNentidad, "Nuevo Nro.:", Cls.Factura.lst_Pago.First.PagoCtaCte.comprobante)
                    If frm.ShowDialog() = DialogResult.OK Then
                        ' If validation fails, the record is left as it was and only a message is
                        ' shown.
                        If FuncUtiles.EsCCValido(frm.Tag.ToString) Then
                            Cls.Factura.lst_Pago.First.PagoCtaCte.comprobante = frm.Tag
                            ' The update goes through the connection from Cls.getConn, with no
                            ' transaction opened here.
                            Cls.Factura.lst_Pago.First.PagoCtaCte.Update(Cls.getConn)
                            BuscarVentas()
                        Else
                            MessageBox.Show("El Numero de Tarjeta No se Pudo Validar por ISO 2894")
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after every rebind, so the total always matches the rows shown. Only invoices that are
    ''' not voided and are VIGENTE or MOROSO count. For example, 1500.50 VIGENTE plus 800 MOROSO
    ''' plus 900 ANULADA gives 2300.50, shown as currency.
    ''' </summary>
    Private Sub dgvFacturas_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvFacturas.DataBindingComplete
        Dim total As Decimal = 0
        For Each r As DataGridViewRow In dgvFacturas.Rows
            If Not CType(r.DataBoundItem, factura).anulado And (CType(r.DataBoundItem, factura).v_Estado = "VIGENTE" Or CType(r.DataBoundItem, factura).v_Estado = "MOROSO") Then
                total += CType(r.DataBoundItem, factura).v_CuotaImporte
            End If
            ' Painting happens in the same loop, so every rebind also recolours each row.
            pintar_dgvFactura(r)
        Next
        lblSumaCuotas.Text = "TOTAL CUOTAS" & vbNewLine & String.Format("{0:c}", Math.Round(total, 2))
    End Sub

    ''' <summary>
    ''' Each row is first reset to the default colours, so a row whose state is not one of the three
    ''' listed loses any earlier colour. The selection colour equals the back colour, so a row's
    ''' state stays visible while it is selected.
    ''' </summary>
    Private Sub pintar_dgvFactura(r As DataGridViewRow)
        Dim f As factura = r.DataBoundItem
        r.DefaultCellStyle.BackColor = backColorCelda
        r.DefaultCellStyle.SelectionBackColor = selBackColCelda
        If f.v_Estado = "VIGENTE" Then
            r.DefaultCellStyle.BackColor = Color.SeaGreen
            r.DefaultCellStyle.SelectionBackColor = Color.SeaGreen
        ElseIf f.v_Estado = "MOROSO" Then
            r.DefaultCellStyle.BackColor = Color.Tomato
            r.DefaultCellStyle.SelectionBackColor = Color.Tomato
        ElseIf f.v_Estado = "ANULADA" Then
            r.DefaultCellStyle.BackColor = Color.Gray
            r.DefaultCellStyle.SelectionBackColor = Color.Gray
        End If
        f = Nothing
    End Sub

    ''' <summary>
    ''' Shows the first photo of the current line's product, stretched over the form. If the product
    ''' has no photos, the picture box is left as it was. A click on the picture hides it again.
    ''' </summary>
    Private Sub dgvLineasFactura_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim prod As producto = dgvFacturaLineas.CurrentRow.DataBoundItem.Producto
        If prod.lst_Foto.Count > 0 Then
            foto.Image = FuncUtiles.Bytes2Image(prod.lst_Foto.First.foto)
            foto.SizeMode = PictureBoxSizeMode.StretchImage
            foto.Visible = True
            foto.BringToFront()
        End If
        prod = Nothing
    End Sub

    Private Sub foto_Click(sender As Object, e As EventArgs) Handles foto.Click
        foto.Visible = False
    End Sub

    ''' <summary>
    ''' The confirmation defaults to No. Authorization and the reason are handled inside
    ''' AnularFacturaControles, and only when it returns True are the grids and the balance
    ''' reloaded.
    ''' </summary>
    Private Sub btnAnularFactura_Click(sender As Object, e As EventArgs) Handles btnAnularFactura.Click
        Dim ControlFactura As New ClsFacturaVta
        ControlFactura.Factura = dgvFacturas.CurrentRow.DataBoundItem

        If MessageBox.Show(String.Format("¿Está seguro de que desea anular el comprobante {0}? Requiere autorización y deberá indicar el motivo.",
                                             ControlFactura.Factura.v_PrefijoTipoNro), "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            If ControlFactura.AnularFacturaControles(ControlFactura.Factura) Then
                MessageBox.Show("La factura se anuló correctamente.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                BuscarVentas()
                RefrescarSaldo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the stock units grouped under the current invoice line. MdiParent is cleared because
    ''' an MDI child cannot be shown with ShowDialog.
    ''' </summary>
    Private Sub btnFLVerAgrupacion_Click(sender As Object, e As EventArgs) Handles btnFLVerAgrupacion.Click
        Dim prods As List(Of producto_stk) = dgvFacturaLineas.CurrentRow.DataBoundItem.lstProductoStk
        Dim frm As Form = ClsPermisos.loadForm(New DlgProductoStkDetalle(prods, True))
        frm.MdiParent = Nothing
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Swaps the stock units of the current line in two steps. First the user picks the units to
    ''' remove, then the units to put in. The new units must be the same product and the same count
    ''' before anything is saved in one transaction.
    ''' </summary>
    Private Sub btnFLCambiarIDProdStk_Click(sender As Object, e As EventArgs) Handles btnFLCambiarIDProdStk.Click
        If MessageBox.Show("¿Desdea cambiar las unidades de stock por otras de ID diferente? Deberá indicar cuáles se van a quitar, y las nuevas que desea utilizar." & vbNewLine & "Requiere autorización.", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "CAMBIAR ID PRODUCTO EN FACTURA", True) Then
                'Para quitar
                Dim fl As List(Of factura_linea) = dgvFacturaLineas.CurrentRow.DataBoundItem.lstFacturaLinea
                Dim prodstk As List(Of producto_stk) = dgvFacturaLineas.CurrentRow.DataBoundItem.lstProductoStk
                Dim frm As Form = ClsPermisos.loadForm(New DlgProductoStkDetalle(prodstk, False))
                frm.MdiParent = Nothing

                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim uniOriginales As List(Of producto_stk) = frm.Tag
                    ' Keeps only the invoice lines linked to the chosen units, matching each
                    ' unit's first factura_linea id against the line id.
                    fl = fl.FindAll(Function(x) uniOriginales.Exists(Function(s) s.factura_linea.First.id = x.id))
                    ' The product type comes from the first chosen unit. The replacement search is
                    ' prefilled with its barcode, or with its description when the barcode is
                    ' blank.
                    Dim prodTipoOriginal As producto = uniOriginales.First.Producto
                    Dim descProd As String = prodTipoOriginal.cod_bar
                    If String.IsNullOrWhiteSpace(descProd) Then descProd = prodTipoOriginal.descripcion

                    'Para poner
                    Dim frm2 = ClsPermisos.loadMForm(New DlgProductoStkDeposito(New List(Of producto_stk), True, descProd, True, Nothing, Nothing, True, True, False, False, False, uniOriginales.Count))
                    frm2.MdiParent = Nothing
                    Dim r As Form = frm2
                    If frm2.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim uniNuevas As List(Of producto_stk) = frm2.Tag
                        'Verifico que sea del mismo producto
                        If uniNuevas.Exists(Function(p) p.Producto.id <> prodTipoOriginal.id) Then
                            MessageBox.Show("Las unidades seleccionadas no corresponden al mismo tipo de producto que indicó para reemplazar: " + prodTipoOriginal.vCodDesc + "." + vbNewLine + "Intente nuevamente.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            ' For example, 3 units removed and 2 picked shows the warning and
                            ' saves nothing. Only 3 and 3 continue.
                            If uniNuevas.Count = uniOriginales.Count Then
                                Dim paso As Boolean = False
                                ' The commit happens only if PersistirCambioProductoStkFactura
                                ' doesn't throw. The paso flag keeps the success message and the
                                ' refresh outside the Try, so they run only after a commit.
                                Cls.IniciarTrn()
                                Try
                                    'dev stk
                                    ClsFacturaVta.PersistirCambioProductoStkFactura(fl, uniNuevas)
                                    Cls.gettrn.Commit()
                                    paso = True
                                Catch ex As Exception
                                    Cls.gettrn.Rollback()
                                    MessageBox.Show(My.Resources.Resources.ERROR_GUARDAR + vbNewLine + ex.Message, "Éxito!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try

                                If paso Then
                                    MessageBox.Show(My.Resources.Resources.EXITO_GUARDAR, "Éxito!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' The invoice entity is refreshed and the selection handler
                                    ' runs again, so the detail grid is rebuilt from the saved
                                    ' data.
                                    ClsFacVta.Factura.Refresh()
                                    dgvFacturas_SelectionChanged(Nothing, Nothing)
                                End If
                            Else
                                MessageBox.Show("La cantidad de unidades a reemplazar no coincide con las nuevas unidades indicadas. Intente nuevamente por favor.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If

                        End If
                    End If
                    r = Nothing

                End If
            End If
        End If
    End Sub

    Private Sub btnPrefLinVerAgrupacion_Click(sender As Object, e As EventArgs) Handles btnPrefLinVerAgrupacion.Click
        Dim prods As List(Of producto_stk) = dgvPrefacturaLineas.CurrentRow.DataBoundItem.lstProductoStk
        Dim frm As Form = ClsPermisos.loadForm(New DlgProductoStkDetalle(prods, True))
        frm.MdiParent = Nothing
        frm.ShowDialog()
    End Sub

    Private Sub dgvPrefactura_SelectionChanged(sender As Object, e As EventArgs) Handles dgvPrefactura.SelectionChanged
        If dgvPrefactura.CurrentRow IsNot Nothing Then
            If dgvPrefactura.CurrentRow.DataBoundItem IsNot Nothing Then
                If Not splitPrefactura.Panel2Collapsed Then
                    MostrarLineasPrefactura()
                End If
            Else
                dgvPrefacturaLineas.DataSource = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' The pre-invoice is refreshed before the dialog opens. If the dialog is cancelled, it is
    ''' refreshed again so the grid's entity is reloaded. On OK, the reload comes from BuscarVentas
    ''' instead, along with the balance.
    ''' </summary>
    Private Sub btnFacturar_Click(sender As Object, e As EventArgs) Handles btnFacturarPrefactura.Click
        If dgvPrefactura.CurrentRow IsNot Nothing Then
            Dim pf As prefactura = dgvPrefactura.CurrentRow.DataBoundItem
            pf.Refresh()
            Dim frmfc As Form = ClsPermisos.loadForm(New FrmFacturaCliente(pf, True))
            frmfc.MdiParent = Nothing

            If frmfc.ShowDialog() = DialogResult.OK Then
                BuscarVentas()
                RefrescarSaldo()
            Else
                pf.Refresh()
            End If
            frmfc = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Test invoicing passes False to FrmFacturaCliente and skips ClsPermisos.loadForm. A
    ''' reconciled pre-invoice asks for confirmation. On OK only the grids reload, not the balance.
    ''' </summary>
    Private Sub btnFacturarPrueba_Click(sender As Object, e As EventArgs) Handles btnFacturarPrefacturaPrueba.Click
        If dgvPrefactura.CurrentRow IsNot Nothing Then
            If CType(dgvPrefactura.CurrentRow.DataBoundItem, prefactura).conciliado Then
                Dim o As DialogResult = MessageBox.Show("Atención. La prefactura esta marcada para que se haga la FACTURA CONCILIADA, NO FACTURA(PRUEBA)." + vbNewLine + "Desea continuar de todas formas?", "Prefactura Marcada", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If o = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            Dim cll As List(Of prefactura_linea) = CType(dgvPrefactura.CurrentRow.DataBoundItem, prefactura).lst_PrefacturaLinea
            ' Any line whose promotion description is exactly "Promocion Especial" blocks the test
            ' run completely.
            If cll.Find(Function(x) x.Promocion_linea.descPromo = "Promocion Especial") Is Nothing Then
                Dim pf As prefactura = dgvPrefactura.CurrentRow.DataBoundItem
                pf.Refresh()
                Dim frmfc As Form = New FrmFacturaCliente(pf, False)
                frmfc.MdiParent = Nothing

                If frmfc.ShowDialog() = DialogResult.OK Then
                    BuscarVentas()
                Else

                    pf.Refresh()
                End If
                frmfc = Nothing

            Else
                MessageBox.Show("No se puede hacer una prueba de facturación cuando en la prefactura hay una PROMOCION ESPECIAL", "Error Descripcion", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub btnModificarPrefactura_Click(sender As Object, e As EventArgs) Handles btnModificarPrefactura.Click
        If dgvPrefactura.CurrentRow IsNot Nothing Then
            Dim pf As prefactura = dgvPrefactura.CurrentRow.DataBoundItem
            pf.Refresh()
            Dim frm As Form = ClsPermisos.loadForm(New FrmPrefacturaCliente(pf, ClsVariablesSesion.Instancia))
            frm.MdiParent = Nothing
            If frm.ShowDialog = DialogResult.OK Then
                BuscarVentas()
            Else
                pf.Refresh()
            End If
            frm = Nothing


        End If
    End Sub

    ''' <summary>
    ''' If EliminarPrefactura returns False, the transaction rolls back with no message. An
    ''' exception also rolls back but shows an error. Only a commit reaches the success message and
    ''' the reload.
    ''' </summary>
    Private Sub btnEliminarPrefactura_Click(sender As Object, e As EventArgs) Handles btnEliminarPrefactura.Click
        If dgvPrefactura.CurrentRow IsNot Nothing Then
            If MessageBox.Show("Eliminar la prefactura seleccionada?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = vbYes Then
                Dim paso As Boolean = False
                Cls.IniciarTrn()
                Try
                    If Cls.EliminarPrefactura(dgvPrefactura.CurrentRow.DataBoundItem) Then
                        Cls.gettrn.Commit()
                        paso = True
                    Else
                        Cls.gettrn.Rollback()
                    End If
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show("No se eliminó la Prefactura", "Error Descripcion", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                If paso Then
                    MessageBox.Show("Se eliminó correctamente la Prefactura", "Exito", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    BuscarVentas()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every item is disabled first, then the listed actions are re-enabled only for a single
    ''' selected pre-invoice that is not voided. Multiple selection or a voided row leaves the menu
    ''' greyed.
    ''' </summary>
    Private Sub cmsPrefactura_Opening(sender As Object, e As CancelEventArgs) Handles cmsPrefactura.Opening
        For Each i As ToolStripItem In cmsPrefactura.Items
            i.Enabled = False
        Next
        If dgvPrefactura.CurrentRow IsNot Nothing AndAlso dgvPrefactura.SelectedRows.Count = 1 AndAlso Not CType(dgvPrefactura.CurrentRow.DataBoundItem, prefactura).v_estaAnulada Then
            btnEliminarPrefactura.Enabled = True
            btnFacturarPrefactura.Enabled = True
            btnFacturarPrefacturaPrueba.Enabled = True
            btnModificarPrefactura.Enabled = True
            btnImprimirRemitoSVPF.Enabled = True
            btnImprimirRemitoPF.Enabled = True
            ' The modifications delivery-note item is made visible here as well as enabled.
            btnImprimirRemitoPrefacturaModificaciones.Visible = True
            btnImprimirRemitoPrefacturaModificaciones.Enabled = True
            btnAnularPrefactura.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Two buttons share this handler, and the Name of the clicked control picks the report
    ''' version. The flag is set before the tab switch so the next account search builds the report
    ''' from the chosen invoices.
    ''' </summary>
    Private Sub btnVerCuentaComprobante_Click(sender As Object, e As EventArgs) Handles btnVerCuentaComprobante.Click, btnVerCuentaComprobantesN.Click
        If sender.name = btnVerCuentaComprobante.Name Then
            cbxTipoEstdoCuenta.SelectedItem = "Version Anterior"
        Else
            cbxTipoEstdoCuenta.SelectedItem = "Version Nueva"

        End If
        verCuentaComprobane = True
        tabGestion.SelectedTab = tbpCuenta
    End Sub

    ''' <summary>
    ''' Both report versions refuse to start while the viewer is still processing, so two renders
    ''' never overlap on the same viewer.
    ''' </summary>
    Private Sub btnBuscarCuenta_Click(sender As Object, e As EventArgs) Handles btnBuscarCuenta.Click

        If cbxTipoEstdoCuenta.SelectedItem = "Version Nueva" Then
            Dim ecntanvo As New rptEstCtaGarsania(ClsVariablesSesion.Instancia)
            If rvCuenta.ProcessingState <> ProcessingState.Processing Then
                If verCuentaComprobane Then
                    Dim listComprobantes = ArmarListaFacturas()
                    ' The start date becomes the oldest date among the selected invoices, because
                    ' the list is sorted by date ascending and the first item is taken. For
                    ' example, selecting invoices dated 10 March and 2 May sets the start to 10
                    ' March.
                    dtpDesdeCuenta.Value = (From f In listComprobantes Order By f.fecha Ascending Select f).ToList.First.fecha
                    ' The new version gets the numbers of every selected invoice. The flag is then
                    ' cleared so the next search uses the plain date range again.
                    ecntanvo.CargarDatos(dtpDesdeCuenta.Value, dtpHastaCuenta.Value, Cls.Cliente, Nothing, (From f In listComprobantes Select f.nro_factura).ToList())
                    verCuentaComprobane = False
                Else
                    ecntanvo.CargarDatos(dtpDesdeCuenta.Value, dtpHastaCuenta.Value, Cls.Cliente)
                End If

                rvCuenta.Report = ecntanvo
                rvCuenta.RefreshReport()
            Else
                MessageBox.Show("Ya se esta procesando el reporte.")
            End If
        Else
            Dim ecnt As New rptEstadoCuentaBelvitix(ClsVariablesSesion.Instancia)
            If rvCuenta.ProcessingState <> ProcessingState.Processing Then
                ' The old version uses only the current row's invoice, reporting from its date to
                ' two years after today.
                If verCuentaComprobane Then
                    Dim fcta As New factura

                    fcta = dgvFacturas.CurrentRow.DataBoundItem
                    dtpDesdeCuenta.Value = fcta.fecha

                    ecnt.CargarDatos(dtpDesdeCuenta.Value, ClsMain.FechaHoy.AddYears(2), Cls.Cliente, fcta.nro_factura)
                    verCuentaComprobane = False
                Else
                    Dim emp As empresa = cbxEmpresa.SelectedItem
                    ' Without the flag, the old version uses the date pickers and the selected
                    ' company, and passes an empty invoice number.
                    ecnt.CargarDatos(dtpDesdeCuenta.Value, dtpHastaCuenta.Value, Cls.Cliente, "", emp)
                End If


                rvCuenta.Report = ecnt
                rvCuenta.RefreshReport()
            Else
                MessageBox.Show("Ya se esta procesando el reporte.")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Collects the bound invoices of the selected rows in the grid's selection order. A zero count
    ''' is False, so the result is an empty list when nothing is selected.
    ''' </summary>
    Private Function ArmarListaFacturas() As List(Of factura)
        Dim idf As New List(Of factura)
        If dgvFacturas.SelectedRows.Count Then
            For Each r As DataGridViewRow In dgvFacturas.SelectedRows
                idf.Add(r.DataBoundItem)
            Next
        End If
        Return idf
    End Function


End Class
