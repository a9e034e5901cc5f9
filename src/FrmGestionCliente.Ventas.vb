' Sales side of the client management form: it shows or hides the invoicing, test-invoice and note
' buttons from the client's test-invoice flag and the user's role permissions, reloads the grid of
' whichever tab is selected, and fills the invoice, prefactura and receipt grids for the chosen
' date ranges. RefrescarSaldo turns the client's account balance, advances and credits in favour
' into labels coloured like a traffic light. Selecting a single invoice row stores it in
' ClsFacVta.Factura, and the context menu and ConfigurarBotones read that shared invoice. Each
' dialog that creates a document is shown modally, and only an OK result triggers a reload of the
' grids and balances.
Imports System.ComponentModel
Imports modEntities
Imports modVentas
Imports modEstilos
Imports Telerik.Reporting
Imports Telerik.ReportViewer.WinForms

Partial Public Class FrmGestionCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each permission test uses Exists over all of the user's roles, so one role that carries the
    ''' PERMISOS entry is enough to show a button. Test-only buttons also need
    ''' Cls.Cliente.vEsFacturaPrueba, and a client without that flag hides them whatever the roles
    ''' say.
    ''' </summary>
    Private Sub ConfigurarBotones()
        If Cls.Cliente.vEsFacturaPrueba Then
            btnAgregarFacturaPrueba.Visible = ClsVariablesSesion.Instancia.Usuario.lst_UsuarioRol.Exists(Function(x) x.Rol.hasAdicional("PERMISOS", "FACTURA PRUEBA"))
            btnFacturarPrefacturaPrueba.Visible = ClsVariablesSesion.Instancia.Usuario.lst_UsuarioRol.Exists(Function(x) x.Rol.hasAdicional("PERMISOS", "FACTURA PRUEBA"))
        Else
            btnAgregarFacturaPrueba.Visible = False
            btnFacturarPrefacturaPrueba.Visible = False
        End If

        If ClsVariablesSesion.Instancia.Usuario.lst_UsuarioRol.Exists(Function(x) x.Rol.hasAdicional("PERMISOS", "FACTURA")) Then
            btnAgregarFactura.Visible = True
            btnFacturarPrefactura.Visible = True
        Else
            btnAgregarFactura.Visible = False
            btnFacturarPrefactura.Visible = False
        End If

        If ClsVariablesSesion.Instancia.Usuario.lst_UsuarioRol.Exists(Function(x) x.Rol.hasAdicional("PERMISOS", "NC")) Then
            btnNotaCredito.Visible = True
        Else
            btnNotaCredito.Visible = False
        End If

        If ClsVariablesSesion.Instancia.Usuario.lst_UsuarioRol.Exists(Function(x) x.Rol.hasAdicional("PERMISOS", "NC CONC")) Then
            btnNotaCreditoConcepto.Visible = True
        Else
            btnNotaCreditoConcepto.Visible = False
        End If

        If ClsVariablesSesion.Instancia.Usuario.lst_UsuarioRol.Exists(Function(x) x.Rol.hasAdicional("PERMISOS", "ND CONC")) Then
            btnNotaDebitoConcepto.Visible = True
        Else
            btnNotaDebitoConcepto.Visible = False
        End If

        If Cls.Cliente.vEsFacturaPrueba Then
            If ClsVariablesSesion.Instancia.Usuario.lst_UsuarioRol.Exists(Function(x) x.Rol.hasAdicional("PERMISOS", "NC CONC PRUEBA")) Then
                btnNotaCreditoConceptoPrueba.Visible = True
            Else
                btnNotaCreditoConceptoPrueba.Visible = False
            End If
        Else
            btnNotaCreditoConceptoPrueba.Visible = False
        End If


        If Cls.Cliente.vEsFacturaPrueba Then
            If ClsVariablesSesion.Instancia.Usuario.lst_UsuarioRol.Exists(Function(x) x.Rol.hasAdicional("PERMISOS", "ND CONC PRUEBA")) Then
                btnNotaDebitoConceptoPrueba.Visible = True
            Else
                btnNotaDebitoConceptoPrueba.Visible = False
            End If
        Else
            btnNotaDebitoConceptoPrueba.Visible = False
        End If

        ' Reads the invoice currently held in ClsFacVta.Factura, which the grid selection handler
        ' sets. Instalment editing is offered only when one of its payments uses a CTA CTE payment
        ' method.
        tstpModificarCuotas.Enabled = ClsFacVta.Factura.lst_Pago.Exists(Function(x) x.Forma_pago.tipo = "CTA CTE")

        ' Visibility here comes from permission on a whole form, not from a role PERMISOS entry
        ' like the buttons above.
        btnFacturaMayorista.Visible = modPermisos.ClsPermisos.getPermisoForm(frmFactExistencia)
    End Sub

    ''' <summary>
    ''' Reloading happens on every tab switch, so each tab shows fresh data without a separate
    ''' search.
    ''' </summary>
    Private Sub tabGestion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabGestion.SelectedIndexChanged
        If tabGestion.SelectedTab IsNot Nothing Then
            Select Case tabGestion.SelectedTab.Name
                Case tbpVentas.Name
                    BuscarVentas()
                ' Remitos and orden de entrega tabs are matched by literal name strings, while the
                ' other tabs are matched by the Name of their control.
                Case "tbpRemitos"
                    frmRemitosCliente.RefrescarRemitos()
                Case "tbpOrdenEntrega"
                    frmOEntrega.RefrescarOrdenesEntrega()
                Case tbpRecibos.Name
                    BuscarRecibos()
                Case tbpCuenta.Name
                    ' The account tab reuses the search button's click handler and passes on this
                    ' event's sender and arguments.
                    btnBuscarCuenta_Click(sender, e)
                Case tbpComunicaciones.Name
                    BuscarComunicaciones()
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Invoices are filtered by the sale date pickers, while prefacturas are filtered only by the
    ''' annulled checkbox. The prefactura panel collapses when that query returns no rows.
    ''' </summary>
    Private Sub BuscarVentas()
        dgvFacturas.DataSource = Cls.CargarComprasCliente(dtpDesdeVenta.Value, dtpHastaVenta.Value)
        dgvPrefactura.DataSource = Cls.CargarPrefacturas(chkPrefacturaAnuladas.Checked)
        If dgvPrefactura.RowCount <> 0 Then
            splitVentaPrefactura.Panel2Collapsed = False
            If chkPrefacturaAnuladas.Checked Then
                ' Painting must come after the DataSource assignment, because rebinding creates
                ' new rows with default styles.
                pintarPrefacturasAnuladas()
            End If
        Else
            splitVentaPrefactura.Panel2Collapsed = True
        End If
    End Sub
    ''' <summary>
    ''' Sets both the normal and the selection back colour, so a row stays gray even while it is
    ''' selected. Every loaded row is painted, so this runs only when the annulled checkbox is on.
    ''' </summary>
    Private Sub pintarPrefacturasAnuladas()
        For Each fila As DataGridViewRow In dgvPrefactura.Rows
            fila.DefaultCellStyle.BackColor = Color.Gray
            fila.DefaultCellStyle.SelectionBackColor = Color.Gray
        Next

    End Sub
    Private Sub btnBuscarCompra_Click(sender As Object, e As EventArgs) Handles btnBuscarCompra.Click
        BuscarVentas()
    End Sub
    Private Sub btnBuscarRecibo_Click(sender As Object, e As EventArgs) Handles btnBuscarRecibo.Click
        BuscarRecibos()
    End Sub

    Private Sub BuscarRecibos()
        dgvRecibos.DataSource = Cls.CargarRecibosCliente(dtpDesdeRecibo.Value, dtpHastaRecibo.Value)
    End Sub

    ''' <summary>
    ''' Each figure is computed twice, once with the flag True and once with False. The label shows
    ''' the True value first and the False value in parentheses, each rounded to 2 decimals and
    ''' formatted as currency for the current culture; for example 1500.456 appears as 1500.46 with
    ''' the culture's currency symbol.
    ''' </summary>
    Private Sub RefrescarSaldo()

        Dim Saldo As Decimal = Cls.Cliente.Saldo(Date.MaxValue, True, Nothing, Date.MinValue)
        Dim Saldo0 As Decimal = Cls.Cliente.Saldo(Date.MaxValue, False, Nothing, Date.MinValue)

        Dim anticipos = New modTesoreria.ClsAnticipos(ClsVariablesSesion.Instancia)
        anticipos.Cliente = Cls.Cliente
        ' One ClsAnticipos object is reused for both loads, so each sum must be taken before the
        ' next CargarAnticipos call refills lst_FacturaLinea.
        anticipos.CargarAnticipos(True, Nothing)
        Dim anticiposConStock = anticipos.lst_FacturaLinea.Sum(Function(x) x.precio)

        anticipos.CargarAnticipos(False, Nothing)
        Dim anticiposSinStock = anticipos.lst_FacturaLinea.Sum(Function(x) x.precio)

        Dim pagosAFavorConStock = ClsVentaContable.getSaldosAFavorCliente(ClsVariablesSesion.Instancia, Cls.Cliente, True).Sum(Function(x) x.importe)
        Dim pagosAFavorSinStock = ClsVentaContable.getSaldosAFavorCliente(ClsVariablesSesion.Instancia, Cls.Cliente, False).Sum(Function(x) x.importe)

        lblCtaCteValor.Text = String.Format("{0:c}", Math.Round(Saldo, 2)) & vbNewLine & " (" & String.Format("{0:c}", Math.Round(Saldo0, 2)) & ")"
        lblSeniaValor.Text = String.Format("{0:c}", Math.Round(anticiposConStock, 2)) & vbNewLine & " (" & String.Format("{0:c}", Math.Round(anticiposSinStock, 2)) & ")"
        lblCredFavorValor.Text = String.Format("{0:c}", Math.Round(pagosAFavorConStock, 2)) & vbNewLine & " (" & String.Format("{0:c}", Math.Round(pagosAFavorSinStock, 2)) & ")"

        ' Colours are chosen from the sum of the two figures, so a balance of 100 with the flag
        ' True and -100 with it False adds up to 0 and shows green.
        If (Saldo + Saldo0) <> 0 Then
            ClsEstilo.AplicarPropiedad(lblCtaCteValor, "ForeColor", "SEMAFORO_ROJO")
        Else
            ClsEstilo.AplicarPropiedad(lblCtaCteValor, "ForeColor", "SEMAFORO_VERDE")
        End If

        If (anticiposConStock + anticiposSinStock) <> 0 Then
            ClsEstilo.AplicarPropiedad(lblSeniaValor, "ForeColor", "SEMAFORO_ROJO")
        Else
            ClsEstilo.AplicarPropiedad(lblSeniaValor, "ForeColor", "SEMAFORO_VERDE")
        End If

        If (pagosAFavorConStock + pagosAFavorSinStock) <> 0 Then
            ClsEstilo.AplicarPropiedad(lblCredFavorValor, "ForeColor", "SEMAFORO_ROJO")
        Else
            ClsEstilo.AplicarPropiedad(lblCredFavorValor, "ForeColor", "SEMAFORO_VERDE")
        End If

        ' Only the presence of an active contract for the client's entidad_id matters; the list
        ' itself is not shown.
        Dim contratos = contrato.FillListByActivos(Cls.getConn, Nothing, Cls.Cliente.entidad_id, 0, Date.MinValue, Date.MinValue)

        lblComproPlataforma.Visible = contratos.Any
    End Sub

    Private Sub btnAgregarFactura_Click(sender As Object, e As EventArgs) Handles btnAgregarFactura.Click
        ' The True argument separates a normal invoice from the test invoice below, which passes
        ' False.
        Dim frm As Form = modPermisos.ClsPermisos.loadForm(New FrmFacturaCliente(Cls.Cliente, True, Nothing), True)
        With frm
            ' ShowDialog cannot show an MDI child, so any parent assigned by loadForm is cleared
            ' before the modal call.
            .MdiParent = Nothing
            If .ShowDialog = DialogResult.OK Then
                BuscarVentas()
                RefrescarSaldo()
                ' Rebinding the invoice grid can change the current row, so the selection handler
                ' is run by hand to sync ClsFacVta.Factura and the lines grid again.
                dgvFacturas_SelectionChanged(Nothing, Nothing)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same flow as a normal invoice, but the dialog is built with False as its second argument.
    ''' </summary>
    Private Sub btnFacturaPrueba_Click(sender As Object, e As EventArgs) Handles btnAgregarFacturaPrueba.Click
        Dim frm As Form = modPermisos.ClsPermisos.loadForm(New FrmFacturaCliente(Cls.Cliente, False, Nothing), True)
        With frm
            .MdiParent = Nothing
            If .ShowDialog = DialogResult.OK Then
                BuscarVentas()
                RefrescarSaldo()
                dgvFacturas_SelectionChanged(Nothing, Nothing)
            End If
        End With
    End Sub
    ''' <summary>
    ''' A prefactura dialog gets only the client; after OK the same reload sequence refreshes the
    ''' prefactura grid and the balances.
    ''' </summary>
    Private Sub btnAgregarPrefactura_Click(sender As Object, e As EventArgs) Handles btnAgregarPrefactura.Click
        Dim frm As Form = modPermisos.ClsPermisos.loadForm(New FrmPrefacturaCliente(Cls.Cliente), True)
        With frm
            .MdiParent = Nothing
            If .ShowDialog = DialogResult.OK Then
                BuscarVentas()
                RefrescarSaldo()
                dgvFacturas_SelectionChanged(Nothing, Nothing)
            End If
        End With
    End Sub


    ''' <summary>
    ''' Only exactly one selected row makes an invoice current. Zero or several rows clear
    ''' ClsFacVta.Factura, the caption number and the lines grid, so later code must accept a
    ''' Nothing invoice.
    ''' </summary>
    Private Sub dgvFacturas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvFacturas.SelectionChanged
        If dgvFacturas.SelectedRows.Count = 1 Then
            ClsFacVta.Factura = dgvFacturas.CurrentRow.DataBoundItem
            ClsFacVta.ActualizarGrilla(dgvFacturaLineas, True)
            gbxLineasCompras.Text = "Items de la Factura Nro: " & DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).nro_factura
        Else
            ClsFacVta.Factura = Nothing
            gbxLineasCompras.Text = "Items de la Factura Nro: "
            dgvFacturaLineas.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Every top-level menu item is disabled first, and then only the options that fit the selected
    ''' invoice are turned back on. The checks from here on assume one selected row, whose bound
    ''' factura is also the one in ClsFacVta.Factura.
    ''' </summary>
    Private Sub cmsCompras_Opening(sender As Object, e As CancelEventArgs) Handles cmsFacturas.Opening
        For Each item As ToolStripItem In cmsFacturas.Items
            item.Enabled = False
        Next
        btnVerCuentaComprobante.Enabled = dgvFacturas.SelectedRows.Count <> 0
        btnVerCuentaComprobantesN.Enabled = dgvFacturas.SelectedRows.Count <> 0
        If dgvFacturas.SelectedRows.Count = 1 Then
            MostrarLosMesesSiguientesToolStripMenuItem.Enabled = ClsFacVta.Factura.lst_Pago.Exists(Function(x) x.Forma_pago.tipo = "CTA CTE")
            ModificarVendedorToolStripMenuItem.Enabled = True
            Dim puedeEliminarFac = modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ELIMINAR FACTURA", False, "", "Creado dinamicamente, agregar descripcion")

            btnEliminarFactura.Visible = puedeEliminarFac
            ' And and AndAlso share one precedence level and run left to right, so all three
            ' conditions must hold. The user needs the permission, the invoice's point of sale
            ' must not be fiscal, and the invoice must belong to the session's branch.
            btnEliminarFactura.Enabled = puedeEliminarFac _
                AndAlso Not DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).Pto_vta.vEsFiscal _
                And ClsVariablesSesion.Instancia.Sucursal.id = DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).sucursal_id

            ' Only an invoice whose anulado is 0 gets the void, print, reposting and note options.
            If DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).anulado = 0 Then
                btnAnularFactura.Enabled = True
                btnModifLegajo.Enabled = True
                btnReasiento.Enabled = True
                btnImprimirRemito.Enabled = True
                btnImprimirRemitoSinValor.Enabled = True
                btnImprimirRemitoFactura.Enabled = True


                If (DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).conciliado) Then
                    btnImprimirFactura.Enabled = True
                End If

                ' A credit note also needs the invoice to be of type VENTA and v_PuedeHacerseNC to
                ' accept it with an empty argument.
                If DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).tipo_factura = "VENTA" And
                   DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).anulado = 0 AndAlso
                   DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).v_PuedeHacerseNC("") Then
                    btnNotaCredito.Enabled = True
                End If
                ' The concept credit and debit notes need only type VENTA and not annulled. Their
                ' click handlers rely on this, because they do not check the selection themselves.
                btnNotaDeCréditoPorConcepto.Enabled = (DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).tipo_factura = "VENTA" And DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).anulado = 0)
                btnNotaDeDébito.Enabled = (DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).tipo_factura = "VENTA" And DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).anulado = 0)

                If DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).vTieneCuotasDebitadas Then
                    btnRevertirCuotas.Enabled = True
                End If
            End If

            ' The first part joins two tests with And and then uses AndAlso, so lst_Pago.First is
            ' reached only when the list has at least one payment. Only the first payment's method
            ' is examined.
            If DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).anulado = 0 And DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).lst_Pago.Count > 0 _
                AndAlso DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).lst_Pago.First.Forma_pago.aplicable = "CLIENTE" _
                AndAlso DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).lst_Pago.First.Forma_pago.getAdicional("nro_tarjeta") = "SI" Then
                btnModificarTarjeta.Text = "Modificar Nro. Tarjeta (" & DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura).lst_Pago.First.PagoCtaCte.comprobante & ")"
                btnModificarTarjeta.Enabled = True
            End If

            ModificarFechaToolStripMenuItem.Enabled = True

            Dim fact = DirectCast(dgvFacturas.CurrentRow.DataBoundItem, factura)
            ' Convenio changes need the permission, a state that is neither ANULADA nor
            ' FINALIZADA, and a positive amount left in current account. Otherwise the submenu is
            ' emptied.
            If (modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR_CONVENIO", False, "", "Creado dinamicamente, agregar descripcion") AndAlso fact.v_Estado <> "ANULADA") _
            And fact.v_Estado <> "FINALIZADA" AndAlso fact.v_TotalEnCtaCte > 0 Then

                btnModificarConvenio.Enabled = True
                ArmarOpcionesFormaPago(True)
            Else
                ArmarOpcionesFormaPago(False)
            End If

            ' The parameter defaults to SI, and ToUpper makes the comparison case-insensitive.
            If parametro.GetValor("CHEQUERA_USA", "SI", "Indica si el cliente imprime chequeras").ToUpper = "SI" Then
                btnImprimirChequera.Visible = True
                btnImprimirChequera.Enabled = True
            Else
                btnImprimirChequera.Visible = False
            End If

            ModificarNumeroDeFacturaToolStripMenuItem.Visible = modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR NRO FACTURA VENTA", False, "", "Creado dinamicamente, agregar descripcion")
            ModificarNumeroDeFacturaToolStripMenuItem.Enabled = True

            btnModificarFormaPago.Enabled = modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR PAGOS FACTURA VENTA", False, "", "Creado dinamicamente, agregar descripcion")
            btnModificarFormaPago.Visible = modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR PAGOS FACTURA VENTA", False, "", "Creado dinamicamente, agregar descripcion")
            btnModificarTipoFactura.Enabled = modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR TIPO FACTURA VENTA", False, "", "Creado dinamicamente, agregar descripcion")

            UnificarConvenioToolStripMenuItem.Enabled = modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "UNIFICAR CONVENIO", False, "", "Creado dinamicamente, agregar descripcion")

            ' Reposting stays enabled for any non-annulled invoice, but only a superuser can see
            ' it.
            btnReasiento.Visible = ClsVariablesSesion.Instancia.Usuario.superusuario

            btnModificarObservaciones.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The parameter is untyped, so the value passed is converted to Boolean by the If. The submenu
    ''' is cleared and rebuilt on every menu opening, so entries never pile up from earlier
    ''' openings.
    ''' </summary>
    Private Sub ArmarOpcionesFormaPago(ByVal armar)
        If armar Then


            Dim dropList = btnModificarConvenio.DropDownItems

            dropList.Clear()

            ' Only client-side CTA CTE methods whose adicional marks the comprobante as FACTURA
            ' are listed, in ascending orden.
            Dim datasource As List(Of forma_pago) = ClsEnumerados.Instancia.lstFormasPagoSesion.Where(Function(f) f.aplicable = "CLIENTE" And
                                                                                                            f.tipo = "CTA CTE" And
                                                                                                            f.hasAdicional("comprobante", "FACTURA")).OrderBy(Function(f) f.orden).ToList

            If datasource.Count <> 0 Then
                For Each formaPago As forma_pago In datasource
                    Dim mnu As New ToolStripMenuItem()
                    With mnu
                        .Text = formaPago.nombre
                        ' Tag carries the forma_pago this entry stands for, and every entry shares
                        ' the ModificarConvenio click handler.
                        .Tag = formaPago
                        .Image = My.Resources.gastos
                        AddHandler .Click, AddressOf ModificarConvenio
                    End With
                    dropList.Add(mnu)
                Next
            End If
        Else
            btnModificarConvenio.DropDownItems.Clear()
        End If

    End Sub

    Private Sub btnNotaCredito_Click(sender As Object, e As EventArgs) Handles btnNotaCredito.Click
        If dgvFacturas.SelectedRows.Count > 0 Then
            ' The dialog gets the Clone of the bound invoice rather than the object shown in the
            ' grid, and its conciliado value as the second argument.
            Dim enlinea = CType(dgvFacturas.CurrentRow.DataBoundItem, factura).Clone

            Dim frm As Form = modPermisos.ClsPermisos.loadForm(New FrmFacturaCliente(enlinea, enlinea.conciliado), True)

            With frm
                .MdiParent = Nothing
                If .ShowDialog = DialogResult.OK Then
                    BuscarVentas()
                    RefrescarSaldo()
                    dgvFacturas_SelectionChanged(Nothing, Nothing)
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' The note type is passed as the string CREDITO. After OK only the sales grids and balances
    ''' are reloaded, and the selection is not synced again.
    ''' </summary>
    Private Sub btnNotaDeCréditoPorConcepto_Click(sender As Object, e As EventArgs) Handles btnNotaDeCréditoPorConcepto.Click
        Dim frm As Form = New Form
        Dim enlinea = CType(dgvFacturas.CurrentRow.DataBoundItem, factura).Clone
        frm = modPermisos.ClsPermisos.loadForm(New FrmNotaCD("CREDITO", enlinea, enlinea.conciliado, ClsVariablesSesion.Instancia, False), True)
        With frm
            If .ShowDialog = DialogResult.OK Then
                BuscarVentas()
                RefrescarSaldo()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same flow as the concept credit note, but with DEBITO and True as the last constructor
    ''' argument.
    ''' </summary>
    Private Sub btnNotaDeDébito_Click(sender As Object, e As EventArgs) Handles btnNotaDeDébito.Click

        Dim frm As Form = New Form
        Dim enlinea = CType(dgvFacturas.CurrentRow.DataBoundItem, factura).Clone
        frm = modPermisos.ClsPermisos.loadForm(New FrmNotaCD("DEBITO", enlinea, enlinea.conciliado, ClsVariablesSesion.Instancia, True), True)
        With frm
            If .ShowDialog = DialogResult.OK Then
                BuscarVentas()
                RefrescarSaldo()
            End If
        End With
    End Sub

End Class
