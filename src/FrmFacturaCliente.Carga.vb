' Loads a customer invoice or credit-note screen from the invoice, pre-invoice and client held in
' Cls, and provides the routines that refresh its lines. The load handler applies styles, limits
' the date range, fills the salesperson and payment-method combos with filtered lists, then either
' stops early or binds the lines and payments grids. Interest for current account and card is
' applied last, once lines and payments exist. ActualizarLineas is the common path after lines
' change: interest, grid, totals and then a form reset. The service button adds a line through
' that same path.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports Telerik.Reporting
Imports Telerik.Reporting.Processing
Imports Telerik.ReportViewer.WinForms
Imports modTarjeta.ClsTarjetaLink
Imports modEstilos.ClsEstilo
Imports modEstilos.FuncEstilos
Imports base.My
Imports modEntities
Imports modEntidad
Imports modFunciones
Imports modPermisos
Imports modVentas

Imports Newtonsoft

Partial Public Class FrmFacturaCliente

    Inherits System.Windows.Forms.Form

#Region "EVENTOS FORMULARIO"

    Private Sub FrmFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        foto.Visible = False

        btnBuscarStockActual.Image = My.Resources.buscar

        ' The column is shown only when no client category, nor any parent of one, has
        ' vEsMayoristaAdic set. It always reads the invoice's client, while ClienteMayorista below
        ' uses the pre-invoice's client for type "X".
        colProdStkIds.Visible = Not Cls.Factura.Entidad.Cliente.lst_ClienteClienteCat.Exists(Function(x) x.Cliente_categoria.vEsMayoristaAdic OrElse x.Cliente_categoria.vLstPadres.Exists(Function(y) y.vEsMayoristaAdic))

        If Not Cls.Factura.tipo.Equals("X") Then
            Me.ClienteMayorista = Cls.Factura.Entidad.Cliente.lst_ClienteClienteCat.Exists(Function(x) x.Cliente_categoria.vEsMayoristaAdic OrElse x.Cliente_categoria.vLstPadres.Exists(Function(y) y.vEsMayoristaAdic))
        Else
            Me.ClienteMayorista = Cls.Prefactura.Entidad.Cliente.lst_ClienteClienteCat.Exists(Function(x) x.Cliente_categoria.vEsMayoristaAdic OrElse x.Cliente_categoria.vLstPadres.Exists(Function(y) y.vEsMayoristaAdic))
        End If


        ucBuscador.Grilla = dgvLineas

        ' An empty parameter defaults to one month. DateSerial rolls month underflow back into the
        ' previous year: on 15 March with limit 1 the earliest date is 1 February, and on 10
        ' January with limit 2 it is 1 November of the prior year.
        Dim mesesLimite As String = parametro.GetValor("MESES LIMITE PARA COMPROBANTE", False)
        If mesesLimite = "" Then mesesLimite = 1
        dtpFecha.MinDate = DateSerial(ClsMain.FechaHoy.Year, ClsMain.FechaHoy.Month - mesesLimite, 1)
        dtpFecha.MaxDate = ClsMain.FechaHoy

        Me.Text = "Factura de Cliente: " + Cls.Factura.Cliente.AyN + " " + Cls.Factura.Cliente.vCategorias

        ' A credit note with no lines left to return has nothing to do, so the form closes. Exit
        ' Sub keeps the rest of the load from running against a closing form.
        If Cls.Factura.tipo_factura = "NOTA DE CREDITO" And Cls.Factura.lst_FacturaLinea.Count() = 0 Then
            MessageBox.Show("Ya se han devuelto todos los productos de la factura.")
            Me.Close()
            Exit Sub
        End If

        lblTitulo.Text = "Factura"
        dgvPago.AutoGenerateColumns = False
        dgvLineas.AutoGenerateColumns = False
        PrincipalPanel.Enabled = True
        btnGuardar.Enabled = False

        LimpiarFactura(True)

        cbxTipo.DataSource = factura.getTipoDeFactura(ClsVariablesSesion.Instancia.Sucursal.Empresa.condicion_iva, Me.Cls.Factura.Cliente.iva, False, False, True, True).ToList

        If Cls.Factura.conciliado Then
            ' Picks the branch's reconciled point of sale marked for invoice type FC. If none
            ' matches, an empty pto_vta is used, so its number and id still go onto the label and
            ' the invoice. Both branches set type "C" and differ only in showing the IVA column.
            Dim pto As pto_vta = ClsEnumerados.Instancia.lstPtoVta.Find(Function(x) x.conciliado And x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id And x.hasAdicional("TIPO_FACTURA", "FC"))
            If (pto Is Nothing) Then pto = New pto_vta
            lblSuc.Text = FuncUtiles.CerosAIzq(pto.nro, 4, "0", True)
            Cls.Factura.pto_vta_id = pto.id

            IVA.Visible = True
            cbxTipo.Text = "C"
        Else
            IVA.Visible = False
            cbxTipo.Text = "C"
        End If

        '!----Cargar Vendedores.
        With cbxVendedor
            .DisplayMember = "v_ApeyNom"
            .ValueMember = "usuario_id"

            ' Deposit links and entities for every branch user are fetched in two batch queries
            ' and then attached to each user in the loop.
            Dim listaVendedoresIds As List(Of Integer) = ClsVariablesSesion.Instancia.Sucursal.lst_UsuarioSucursal.Select(Function(x) x.usuario_id).ToList()

            Dim lstDepositos As List(Of deposito_entidad) = deposito_entidad.FillListByEntidadIds(listaVendedoresIds, ClsVariablesSesion.Instancia.getConn)
            Dim lstEntidades As List(Of entidad) = entidad.FillListByEntidadIds(listaVendedoresIds, ClsVariablesSesion.Instancia.getConn)

            For Each usu In ClsVariablesSesion.Instancia.Sucursal.lst_UsuarioSucursal
                ' The old Entidad.id is used for the deposit match before the next line replaces
                ' Entidad with the freshly loaded one. Swapping the two lines would change which
                ' id is matched.
                usu.Usuario.lstDepositoEntidad = lstDepositos.FindAll(Function(x) x.entidad_id = usu.Usuario.Entidad.id)
                usu.Usuario.Entidad = lstEntidades.Find(Function(x) x.id = usu.Usuario.Entidad.id)
                usu.Usuario.Entidad.lstDepositoEntidad = usu.Usuario.lstDepositoEntidad
            Next

            Dim x1 As New List(Of usuario_sucursal)
            Dim x2 = ClsVariablesSesion.Instancia.Sucursal.lst_UsuarioSucursal.Where(
                Function(us)
                    ' A salesperson qualifies only with a VENDEDOR role, at least one deposit, and
                    ' a role whose filtrar_categoria_cliente allows the client's categories. The
                    ' deposit count is safe to read because the loop above just assigned the list.
                    Return us.Usuario.lst_UsuarioRol.Find(Function(X) X.Rol.hasAdicional("PERMISOS", "VENDEDOR")) IsNot Nothing _
                        And us.Usuario.lstDepositoEntidad.Count > 0 _
                        And us.Usuario.lst_UsuarioRol.Find(Function(X) X.Rol.hasAdicional("filtrar_categoria_cliente", Cls.Factura.Cliente.vCategoriasID)) IsNot Nothing
                End Function).OrderBy(Function(us) us.v_ApeyNom)
            x1 = x2.ToList()

            .DataSource = x1

            ' The invoice's own seller wins. Otherwise the client's assigned seller is selected
            ' only if it survived the filter; if not, an error icon warns instead of silently
            ' picking someone else.
            If Cls.Factura.usuario_id > 0 Then
                .SelectedValue = Cls.Factura.usuario_id
            ElseIf Cls.Factura.Cliente.usuario_id <> 0 Then
                If x1.Exists(Function(u) u.usuario_id = Cls.Factura.Cliente.usuario_id) Then
                    .SelectedValue = Cls.Factura.Cliente.usuario_id
                Else
                    erpError.SetError(cbxVendedor, "El cliente tiene un vendedor asignado pero este no tiene permiso sobre la categoría del cliente")
                End If
            End If

        End With

        '! --- Cargar formas de Pago.
        With cbxFormaPago
            Dim comprobante

            .DisplayMember = "nombre"
            .ValueMember = "id"

            Dim formas_pago As New List(Of forma_pago)
            ' Source priority is the pre-invoice client's category methods, then the invoice
            ' client's category methods. Otherwise it falls back to the global client methods that
            ' are not TARJETA and are allowed for FACTURA.
            If Cls.Prefactura.Cliente.lst_ClienteClienteCat.Count <> 0 AndAlso Not (Cls.Prefactura.Cliente.vLstFormasPagoCategoria(True).Count = 0) Then
                formas_pago = Cls.Prefactura.Cliente.vLstFormasPagoCategoria(True)
            ElseIf Cls.Factura.Cliente.lst_ClienteClienteCat.Count <> 0 AndAlso Not Cls.Factura.Cliente.vLstFormasPagoCategoria(True).Count = 0 Then
                formas_pago = Cls.Factura.Cliente.vLstFormasPagoCategoria(True)
            Else
                formas_pago = ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.aplicable.ToLower().Contains("cliente") _
                                                                     And f.tipo <> "TARJETA" _
                                                                     And f.hasAdicional("comprobante", "FACTURA")).OrderBy(Function(f) f.orden).ToList()
            End If

            ' Whichever source was used, only methods enabled for the current branch remain,
            ' sorted by orden.
            formas_pago = formas_pago.Where(Function(f) f.lst_forma_pago_sucursal.Exists(Function(x) x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id)).OrderBy(Function(f) f.orden).ToList()

            '! -------------------------------------------------------------------
            ' Filtrar por tipo de comprobante
            If Cls.Factura.tipo_factura = "VENTA" Then
                comprobante = "FACTURA"
            Else
                comprobante = Cls.Factura.tipo_factura
            End If

            If comprobante.Trim.Length > 0 Then formas_pago = formas_pago.FindAll(Function(fp) fp.hasAdicional("comprobante", comprobante))
            '! -------------------------------------------------------------------

            .DataSource = formas_pago

        End With

        txtObservacion.Text = Me.Cls.Factura.observacion

        ' A blocked client on a sale only sets cerrarPantalla and leaves the handler. Lines,
        ' payments and interest are then never loaded.
        If Cls.Factura.Cliente.id > 0 Then
            If Cls.Factura.tipo_factura = "VENTA" Then
                If ClsCliente.EstaBloqueado(Cls.Factura.Cliente) Then
                    Me.cerrarPantalla = True
                    Exit Sub
                End If
            End If
        End If

        Me.MostrarDatosCliente()

        ' An invoice built from a saved pre-invoice, or one with lines, takes that pre-invoice's
        ' seller and overrides the earlier selection. Totals are then computed from the copied
        ' data.
        If (Cls.Factura.Prefactura.id > 0 Or Cls.Factura.Prefactura.lst_PrefacturaLinea.Count() > 0) Then
            cbxVendedor.SelectedValue = Cls.Factura.Prefactura.Usuario.id

            If Cls.Factura.Prefactura.ticket_proforma.Length > 0 Then txtLegajo.Text = CStr(Cls.Factura.ticket_proforma)

            If Cls.lst_ProductosStkQueNoSeCargaron.Count() <> 0 Then
                MessageBox.Show(Cls.MensajeProductosNoEnStock(), "Productos Sin Stock", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            Me.CalcularTotalPago()
            Me.CalcularTotalFactura()
        End If

        If Cls.Factura.lst_FacturaLinea.Count > 0 Then
            ' For a credit note, line editing and promotions are locked and the original seller is
            ' reselected. Without a pre-invoice, payments come from ActualizarPagosCredito. The
            ' payment combo shows the first payment's method, or 0 when there are no payments.
            If Cls.Factura.tipo_factura = "NOTA DE CREDITO" Then
                cbxTipo.DataSource = factura.getTipoDeFactura(ClsVariablesSesion.Instancia.Sucursal.Empresa.condicion_iva, Cls.Factura.Cliente.iva, False, False, True, True).ToList

                lblTitulo.Text = "Nota de Credito"
                gbxLineas.Enabled = False
                btnPromoProducto.Enabled = False
                btnPromociones.Enabled = False

                cbxVendedor.SelectedValue = Cls.Factura.usuario_id

                If Cls.Factura.prefactura_id = 0 Then
                    Cls.ActualizarPagosCredito(True, True)
                End If

                Dim formaPagoId = 0
                If Cls.Factura.lst_Pago.Any Then formaPagoId = Cls.Factura.lst_Pago.First.Forma_pago.id

                cbxFormaPago.SelectedValue = formaPagoId
            Else
                ' A sale with no payment gets a current-account payment by default. The else
                ' branch below does the same for an invoice without lines.
                If Cls.Factura.lst_Pago.Count() = 0 Then
                    Cls.CrearPagoCuentaCorriente()
                End If
            End If
            Cls.ActualizarGrilla(Me.dgvLineas, True)
            Me.CalcularTotalFactura()
        Else
            If Cls.Factura.lst_Pago.Count() = 0 Then
                Cls.CrearPagoCuentaCorriente()
            End If
        End If

        ' Binding happens after payments may have been created, so the grid shows them.
        bgsPagos.DataSource = Cls.Factura.lst_Pago
        dgvPago.DataSource = bgsPagos

        ' Later pickup is offered only when the parameter equals 1 and the invoice is a sale.
        ' Otherwise the box is also unchecked so a stale value cannot carry over.
        If parametro.GetValor("USA RETIRO POSTERIOR", 0, "Para habilitar la opción de Retiro Posterior en una FC") = 1 AndAlso Cls.Factura.tipo_factura = "VENTA" Then
            Me.chkRetiroPosterior.Visible = True
        Else
            Me.chkRetiroPosterior.Visible = False
            Me.chkRetiroPosterior.Checked = False
        End If


        bgsPagos.ResetBindings(False)
        lblImporte.Text = ClsEnumerados.Instancia.lst_Moneda.First.simbolo

        Cls.AplicarInteresesCtaCte()
        Cls.AplicarInteresesTarjeta()
    End Sub

#End Region

#Region "FUNCIONES"

    ''' <summary>
    ''' Collects lines with later delivery where a delivery-order line has a non-null, empty list of
    ''' active pickups. The user is asked only if one of those belongs to a non-voided delivery
    ''' order. No is the default button, and an empty list returns False without asking.
    ''' </summary>
    Private Function PreguntarLineasConEntrega(lineas As List(Of factura_linea)) As Boolean


        Dim rta As Boolean = False

        Dim LineasConEntrega = New List(Of factura_linea)

        For Each linea In lineas
            If linea.vTieneEntregaPosterior AndAlso linea.lst_OrdenEntregaLinea.Exists(Function(x) x.lstOrdenEntregaRetiroLineaActivas IsNot Nothing AndAlso x.lstOrdenEntregaRetiroLineaActivas.Count = 0) Then LineasConEntrega.Add(linea)
        Next

        If LineasConEntrega.Exists(Function(x) x.lst_OrdenEntregaLinea.Exists(Function(y) Not y.Orden_entrega.vEstaAnulada)) Then
            If MessageBox.Show("Hay líneas que tienen una Orden de Entrega pendiente. ¿Desea incluirlas en la Nota de Crédito para devolverlas?" + vbNewLine _
                               + "Las líneas de la Orden de Entrega serán anuladas.", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                rta = True
            End If
        End If

        Return rta

    End Function

    ''' <summary>
    ''' Interest is recalculated before the grid refresh so the grid and totals show updated
    ''' amounts. The form reset runs last, after totals.
    ''' </summary>
    Private Sub ActualizarLineas(Optional mostrarVerAgrupacion As Boolean = False)

        Cls.AplicarInteresesCtaCte()
        Cls.AplicarInteresesTarjeta()

        Cls.ActualizarGrilla(Me.dgvLineas, True)

        If mostrarVerAgrupacion Then btnVerAgrupacion_Click(Nothing, Nothing)

        CalcularTotalFactura()
        LimpiarFactura(False)

    End Sub

    Private Sub btnBuscarServicio_Click(sender As Object, e As EventArgs) Handles btnBuscarServicio.Click

        ' The service picker is detached from the MDI parent so it can open as a modal dialog. On
        ' OK the chosen service comes back in its Tag.
        Dim frmServicio As Form = ClsPermisos.loadForm(New FrmServicios(ClsVariablesSesion.Instancia, "", Cls.Factura.conciliado, "", ""), False)
        frmServicio.MdiParent = Nothing
        If frmServicio.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Cls.FacturaLinea = Nothing
            ' The new line defaults to quantity 1 and currency id 1, priced at the service amount.
            ' It is added to the invoice before IVA is set; being the same object, the IVA still
            ' reaches the listed line, and only for reconciled invoices.
            With Cls.FacturaLinea
                .Factura = Cls.Factura
                .EstadoFila = "N"c
                .Servicio = frmServicio.Tag
                .servicio_id = .Servicio.id
                .descripcion = .Servicio.descripcion
                .precio = .Servicio.importe
                .moneda_id = 1
                .cantidad = 1

                Cls.Factura.lst_FacturaLinea.Add(Cls.FacturaLinea)
                If Cls.Factura.conciliado Then .iva = .Servicio.iva

            End With

            Me.ActualizarLineas(False)
        End If

    End Sub

    Private Sub txtServicio_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Enter runs the same search as the button.
        If e.KeyChar = ChrW(Keys.Enter) Then
            btnBuscarServicio_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Returns the first open form whose Name equals nombreForm, or Nothing when none is open.
    ''' </summary>
    Private Function CheckForm(nombreForm As String) As Form

        For Each f As Form In Application.OpenForms
            If f.Name = nombreForm Then
                Return f
            End If
        Next

        Return Nothing

    End Function

#End Region

End Class
