' Event handlers for a customer management form that act on the row selected in the prefactura or
' factura grid. They print prefactura and remito reports, annul a prefactura, and revert debited
' installments; the annul and revert paths each start a transaction on a ClsFacturaVta, commit or
' roll back, and refresh the grids only after a commit. SeleccionarPestania opens the tab named in
' strPestañaActual and can jump to objetoAUbicar. UbicarFactura and UbicarObjetoRecibo jump to a
' record by setting both date pickers to its date, re-running the search and selecting the row
' whose id matches.
Imports modComunicacion
Imports modCompras
Imports System.Windows.Forms
Imports modTarjeta
Imports modEntities
Imports modWebServices
Imports modVentas
Imports modEstilos
Imports modReportes
Imports modRecursos
Imports modFunciones
Imports modPermisos
Partial Public Class FrmGestionCliente
    Inherits System.Windows.Forms.Form

#Region "Ventas"
    ''' <summary>
    ''' Three buttons share this handler and are told apart by comparing the late-bound sender.name.
    ''' The SV button loads rptComprobanteVenta with True as the second CargarDatos argument,
    ''' btnImprimirRemitoPF loads it with False, and the modifications button goes through
    ''' cargarDatosRemito instead.
    ''' </summary>
    Private Sub btnImprimirRemitoPF_Click(sender As Object, e As EventArgs) Handles btnImprimirRemitoPF.Click, btnImprimirRemitoPrefacturaModificaciones.Click, btnImprimirRemitoSVPF.Click
        ' Nothing is printed unless the current prefactura row has a bound item.
        If dgvPrefactura.CurrentRow.DataBoundItem IsNot Nothing Then
            Dim Pf As New prefactura
            Pf = dgvPrefactura.CurrentRow.DataBoundItem
            Dim cDescripcionLineaRemito As String
            Dim cCantidadLineaRemito As Integer
            Dim cTransporteRemito As String
            Dim frpt As New FrmConsultaReports
            Dim rpt As rptComprobanteVenta
            If sender.name = btnImprimirRemitoSVPF.Name Then
                rpt = New rptComprobanteVenta(ClsVariablesSesion.Instancia)
                rpt.CargarDatos(Nothing, True, Pf)
                frpt.ReportViewer1.Report = rpt
                frpt.ReportViewer1.RefreshReport()
                frpt.Show()
            ElseIf sender.name = btnImprimirRemitoPrefacturaModificaciones.Name Then
                ' Assigning Nothing to the Integer gives 0, so every remito value starts empty or
                ' zero before a branch fills it in.
                cDescripcionLineaRemito = Nothing
                cCantidadLineaRemito = Nothing
                cTransporteRemito = Nothing
                ' With no stored declared value, the user is not asked anything: cargarDatosRemito
                ' gets a declared value of 0 and False for its seventh argument.
                If String.IsNullOrWhiteSpace(Pf.getAdicional("valor_declarado_remito")) Then
                    cargarDatosRemito(frpt, Nothing, cCantidadLineaRemito, 0, cTransporteRemito, cDescripcionLineaRemito, False, Pf)
                Else
                    ' The default button is Button2 (No), so pressing Enter reprints with the
                    ' values stored on the prefactura.
                    If MessageBox.Show("¿Desea modificar los datos del último remito impreso?", "Atención!", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        cargarDatosRemito(frpt, Nothing, cCantidadLineaRemito, 0, cTransporteRemito, cDescripcionLineaRemito, False, Pf)
                    Else
                        ' The stored remito values are read back from the prefactura's
                        ' getAdicional keys and passed with True, unlike the two calls above.
                        cDescripcionLineaRemito = Pf.getAdicional("descripcion_linea_remito")
                        ' An empty quantity string becomes 0; any other text goes through CInt,
                        ' which throws if it is not numeric.
                        cCantidadLineaRemito = If(Pf.getAdicional("cantidad_linea_remito") = "", 0, CInt(Pf.getAdicional("cantidad_linea_remito")))
                        cTransporteRemito = Pf.getAdicional("transporte_remito")
                        Dim vdec As Decimal
                        ' The declared value falls back to Pf.v_Total when the stored text is
                        ' empty or parses to 0. For example, "0" with a total of 1200 gives 1200,
                        ' while "1500" gives 1500.
                        If Pf.getAdicional("valor_declarado_remito") = "" Then
                            vdec = Pf.v_Total
                        Else
                            If CDbl(Pf.getAdicional("valor_declarado_remito")) = 0 Then
                                vdec = Pf.v_Total
                            Else
                                ' The string is converted implicitly to Decimal on assignment.
                                vdec = Pf.getAdicional("valor_declarado_remito")
                            End If
                        End If

                        cargarDatosRemito(frpt, Nothing, cCantidadLineaRemito, vdec, cTransporteRemito, cDescripcionLineaRemito, True, Pf)
                    End If
                End If
            Else
                Dim rptPrefactura = New rptComprobanteVenta(ClsVariablesSesion.Instancia)
                rptPrefactura.CargarDatos(Nothing, False, Pf)
                frpt.ReportViewer1.Report = rptPrefactura
                frpt.ReportViewer1.RefreshReport()
                frpt.Show()
            End If

        End If
    End Sub

    Private Sub BtnAnularPrefactura_Click(sender As Object, e As EventArgs) Handles btnAnularPrefactura.Click
        ' The prefactura is annulled only if the session user has the "ANULAR PREFACTURA"
        ' permission and then confirms with Yes; the default button is No.
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ANULAR PREFACTURA", True, "", "Creado dinamicamente, agregar descripcion") Then
            If MessageBox.Show("¿Está seguro de que desea Anular la Prefactura?", "Atención!", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Dim ClsFac As New ClsFacturaVta
                ClsFac.Prefactura = dgvPrefactura.CurrentRow.DataBoundItem
                Dim exito As Boolean = False
                ' The transaction is opened before the Try, so Commit and Rollback both act on it.
                ' exito becomes True only after Commit, so a failure shows the exception text and
                ' skips the refresh.
                ClsFac.IniciarTrn()
                Try
                    ClsFac.AnularPrefactura(Nothing, False)
                    ClsFac.gettrn.Commit()
                    exito = True
                Catch ex As Exception
                    ClsFac.gettrn.Rollback()
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                If exito Then
                    MessageBox.Show("La Prefactura se ha Anulado con Éxito.", "Anulación", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Re-running the sales search and the balance refresh makes the grids and the
                    ' balance show the annulled prefactura.
                    BuscarVentas()
                    RefrescarSaldo()
                End If
            End If
        End If

    End Sub

    Private Sub ChkPrefacturaAnuladas_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrefacturaAnuladas.CheckedChanged
        ' Any change to the checkbox re-runs the sales search.
        BuscarVentas()
    End Sub

    Private Sub ModificarNumeroDeFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificarNumeroDeFacturaToolStripMenuItem.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR NRO FACTURA VENTA", True, "", "Creado dinamicamente, agregar descripcion") Then
            ' When the number change succeeds, the selection handler is re-run to reload the
            ' details of the current invoice.
            If ClsFacVta.ModificarNroFactura Then dgvFacturas_SelectionChanged(sender, e)
        End If
    End Sub

    Private Sub btnCorregirPagosFactura_Click(sender As Object, e As EventArgs) Handles btnCorregirPagosFactura.Click
        ' No permission is checked here. Any exception from CorregirPagosFactura is caught and
        ' only a fixed message is shown, without the exception text.
        If MessageBox.Show("Corregir seguro seguro ??", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Try
                FacturaAux.CorregirPagosFactura()
                MessageBox.Show("OK")
            Catch ex As Exception
                MessageBox.Show("FALLOOOOOOOOOOOOOOOO")
            End Try
        End If
    End Sub
#End Region

#Region "Pestaña Actual"
    Private Sub SeleccionarPestania()
        ' Any value other than those listed leaves the selected tab unchanged.
        Select Case strPestañaActual
            Case "VENTA"
                tabGestion.SelectedTab = tbpVentas
                ' The exact runtime type is compared with GetType, so only a factura with an id
                ' above 0 is located.
                If objetoAUbicar IsNot Nothing AndAlso objetoAUbicar.GetType = GetType(factura) AndAlso CType(objetoAUbicar, factura).id > 0 Then
                    UbicarFactura(objetoAUbicar)
                End If
            Case "RECIBO", "RECIBOS"
                tabGestion.SelectedTab = tbpRecibos
                If objetoAUbicar IsNot Nothing AndAlso objetoAUbicar.GetType = GetType(recibo) AndAlso CType(objetoAUbicar, recibo).id > 0 Then
                    UbicarObjetoRecibo(objetoAUbicar)
                End If
            Case "CUENTA"
                tabGestion.SelectedTab = tbpCuenta
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Opens FrmUnificarConvenios modally for the factura in the current invoice row, if that row
    ''' has a bound item.
    ''' </summary>
    Private Sub UnificarConvenioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnificarConvenioToolStripMenuItem.Click
        If dgvFacturas.CurrentRow.DataBoundItem IsNot Nothing Then
            Dim fac As New factura
            fac = dgvFacturas.CurrentRow.DataBoundItem
            Dim unConvenio As New FrmUnificarConvenios(fac)
            unConvenio.ShowDialog()
        End If
    End Sub

    Private Sub btnFacturaMay_Click(sender As Object, e As EventArgs) Handles btnFacturaMay.Click, btnFacturaPruebaMay.Click
        ' Conciliado is True only for btnFacturaMay; btnFacturaPruebaMay opens the same form with
        ' False.
        Dim Conciliado As Boolean = (sender Is btnFacturaMay)
        Dim mf = ClsPermisos.loadMForm(New FrmFacturaExistencia("FACTURA", True, Conciliado, Cls.Cliente, True, Nothing, "", False))
        ' The MDI parent is cleared because WinForms does not allow ShowDialog on an MDI child.
        mf.MdiParent = Nothing
        If mf.ShowDialog = DialogResult.OK Then
            ' The purchase-search handler is re-run only when the dialog returns OK.
            btnBuscarCompra_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub btnModificarObservaciones_Click(sender As Object, e As EventArgs) Handles btnModificarObservaciones.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR OBSERVACIÓN FACTURA VENTA", True, "", "Creado dinamicamente, agregar descripcion") Then
            ' When the observation change succeeds, the factura entity is refreshed and the grid
            ' is repainted to show the new text.
            If ClsFacVta.ModificarObservacionFactura Then
                ClsFacVta.Factura.Refresh()
                dgvFacturas.Refresh()
            End If
        End If
    End Sub

    Private Sub btnRevertirCuotas_Click(sender As Object, e As EventArgs) Handles btnRevertirCuotas.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "REVERTIR CUOTA DEBITADA", True, "", "Creado dinamicamente, agregar descripcion") Then
            ' Collects the ledger entries to revert. They are grouped by cuota, and each group
            ' shows its first comprobante, the cuota and the absolute sum of its importes; for
            ' example, entries of -100 and -50 for cuota 3 show a Total of 150.
            Dim lsReversiones As New List(Of libro_diario)
            Dim clsFactura As New ClsFacturaVta
            clsFactura.Factura = dgvFacturas.CurrentRow.DataBoundItem
            'Grupos
            Dim Grupos = (From ld In clsFactura.Factura.vLstLibroDiarioCuotasDebitadas
                          Group By ld.cuota Into Group
                          Select New With {.NroComprobante = Group.First.comprobante,
                                           .Cuota = Group.First.cuota,
                                           .Total = Math.Abs(Group.Sum(Function(x) x.v_Importe)),
                                           .Objeto = Group.ToList}).ToList
            ' The grid dialog lists the groups for the user to choose from; its Tag carries the
            ' selection when it closes with OK.
            Dim frmgrlls As New FrmGrillaConBuscador(Grupos, "Cuotas a Revertir", False, True)
            ' The form is passed through a Form variable so the style can be applied and is then
            ' assigned back.
            Dim frm As Form = frmgrlls
            ClsEstilo.AplicarEstilo(frm, ClsVariablesSesion.Instancia)
            frmgrlls = frm
            If frmgrlls.ShowDialog = DialogResult.OK Then
                Dim SelecionGrillaBuscador = frmgrlls.Tag
                ' Each selected item is iterated late-bound as a list of ledger entries. Each
                ' entry is looked up again by id in the factura's list of debited installments, so
                ' only that factura's entries are added.
                For Each linea In SelecionGrillaBuscador
                    For Each cuota In linea
                        lsReversiones.AddRange(clsFactura.Factura.vLstLibroDiarioCuotasDebitadas.FindAll(Function(x) x.id = cuota.id))
                    Next
                Next
            Else
                'No hizo click en "Ok"
                Exit Sub
            End If
            Dim exito As Boolean = False
            ' Uses the same transaction pattern as the annul handler: commit on success, roll back
            ' and show the message on failure.
            clsFactura.IniciarTrn()
            Try
                clsFactura.RevertirCuotasDebitadas(lsReversiones)
                clsFactura.gettrn.Commit()
                exito = True
            Catch ex As Exception
                clsFactura.gettrn.Rollback()
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            If exito Then
                MessageBox.Show(My.Resources.Resources.EXITO_GUARDAR, "Éxito!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Refreshes the form-level ClsFacVta factura, not the local clsFactura, then
                ' re-runs the selection handler to reload the details.
                ClsFacVta.Factura.Refresh()
                dgvFacturas_SelectionChanged(Nothing, Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The receipt search runs after both date pickers are set to the receipt's fechahora. All
    ''' selected rows are cleared, and only the first row with a matching id is selected; if none
    ''' matches, no row stays selected.
    ''' </summary>
    Private Sub UbicarObjetoRecibo(unRecibo As recibo)
        dtpDesdeRecibo.Value = unRecibo.fechahora
        dtpHastaRecibo.Value = unRecibo.fechahora

        btnBuscarRecibo_Click(Nothing, Nothing)

        For Each r As DataGridViewRow In dgvRecibos.SelectedRows
            r.Selected = False
        Next

        For Each row As DataGridViewRow In dgvRecibos.Rows
            ' Every bound item is cast to recibo before its id is compared.
            If CType(row.DataBoundItem, recibo).id = unRecibo.id Then
                row.Selected = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Public counterpart for invoices: it sets both sale pickers to the factura's date, runs
    ''' btnBuscarCompra_Click, clears the selection and selects the first row with a matching id.
    ''' </summary>
    Public Sub UbicarFactura(unaFactura As factura)
        dtpDesdeVenta.Value = unaFactura.fecha
        dtpHastaVenta.Value = unaFactura.fecha

        btnBuscarCompra_Click(Nothing, Nothing)

        For Each r As DataGridViewRow In dgvFacturas.SelectedRows
            r.Selected = False
        Next

        For Each row As DataGridViewRow In dgvFacturas.Rows
            If CType(row.DataBoundItem, factura).id = unaFactura.id Then
                row.Selected = True
                Exit For
            End If
        Next

    End Sub

    Private Sub cbxTipoEstdoCuenta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTipoEstdoCuenta.SelectedIndexChanged
        ' The company selector and its label are hidden only for "Version Nueva"; any other choice
        ' shows them.
        If cbxTipoEstdoCuenta.SelectedItem = "Version Nueva" Then
            cbxEmpresa.Visible = False
            lblEmpresa.Visible = False
        Else
            cbxEmpresa.Visible = True
            lblEmpresa.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Prompts for a return deposit chosen from lstDeposito and hands it back through ByRef
    ''' depAdicional, returning False if the dialog is cancelled. Both ordenEntregaAsociada branches
    ''' run the same prompt.
    ''' </summary>
    Private Function anularFacSinOTAsociada(ByRef depAdicional As modEntities.deposito, ordenEntregaAsociada As Boolean, lstDeposito As List(Of modEntities.deposito), ClsFac As ClsFacturaVta) As Boolean
        ' A "NOTA DE CREDITO" skips the prompt and returns True with depAdicional unchanged.
        If ClsFac.Factura.tipo_factura <> "NOTA DE CREDITO" Then
            If ordenEntregaAsociada Then
                Dim frm As New FrmIngresar("Ingrese el depósito de devolución de la mercadería.", "Depósito", lstDeposito, "id", "v_NombreDesc", "")
                If frm.ShowDialog = DialogResult.OK Then
                    depAdicional = DirectCast(frm.Tag, modEntities.deposito)
                Else
                    Return False
                End If
            Else
                Dim frm As New FrmIngresar("Ingrese el depósito de devolución de la mercadería.", "Depósito", lstDeposito, "id", "v_NombreDesc", "")
                If frm.ShowDialog = DialogResult.OK Then
                    depAdicional = DirectCast(frm.Tag, modEntities.deposito)
                Else
                    Return False
                End If
            End If
        End If

        Return True
    End Function
End Class
