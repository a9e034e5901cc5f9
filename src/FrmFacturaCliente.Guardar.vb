' Saves a customer sale or credit note from this form and handles the form's advance-payment and
' line-amount edits. The save runs in stages: on-screen checks and confirmation, copying form
' values into Cls.Factura, completing card and foreign-cash payment data, external charges through
' Mercado Pago QR and PayPerTic, and then a single database transaction through Cls. If the
' transaction fails, it is rolled back, the lot ids assigned in memory are cleared, and approved
' external charges are refunded. The advance handlers add negative-price lines or payments to
' Cls.Factura, then refresh the grid and totals.
Imports MySql.Data.MySqlClient
Imports modEntities
Imports modFunciones
Imports modPermisos
Imports modTesoreria
Imports modVentas
Imports modWebServices
Partial Public Class FrmFacturaCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Local Alta becomes True only after the commit, and the post-save branch at the end uses it
    ''' to choose between printing and closing, or resetting communication ids so a later retry
    ''' starts clean.
    ''' </summary>
    Private Sub tsbGuardar_Click(sender As System.Object, e As System.EventArgs) Handles btnGuardar.Click
        Dim Alta As Boolean = False
        ' Nothing is saved when type "X" is chosen in the combo or already set on the invoice; the
        ' click does nothing at all in that case.
        If cbxTipo.Text <> "X" And Cls.Factura.tipo <> "X" Then
            ' The confirmation shows the first payment's form of payment, or "SIN ESPECIFICAR"
            ' when the payment list is empty.
            Dim fpago As String = "SIN ESPECIFICAR"
            If Cls.Factura.lst_Pago.Count > 0 Then
                fpago = Cls.Factura.lst_Pago.First.vFormaPago
            End If
            ' Three conditions must hold before continuing: every child control passes validation,
            ' the grid has at least one line, and the user answers Yes to the summary.
            If ValidateChildren() And dgvLineas.RowCount > 0 AndAlso MessageBox.Show(
                "Esta seguro que desea dar de alta la venta con los siguientes datos?" & vbNewLine &
                "Cliente: " & Cls.Factura.Cliente.ApeyNom & vbNewLine &
                "Vendedor: " & CType(cbxVendedor.SelectedItem, usuario_sucursal).Usuario.ApeyNom & vbNewLine &
                "Forma de Pago: " & fpago,
                "Confirmar Venta", MessageBoxButtons.YesNo, MessageBoxIcon.Information) =
            Windows.Forms.DialogResult.Yes Then

                If Not Cls.VerificarConfiguracionCuentaContable(Nothing) Then Return

                ' The invoice total must match the payments exactly; any nonzero difference goes
                ' to the final else, which shows the amount.
                If CalcularDiferencia() = 0 Then

                    If Not ControlarPromociones() Then Return

                    With Cls.Factura
                        .fecha = dtpFecha.Value
                        ' The due date is always the same as the invoice date.
                        .vencimiento = .fecha
                        .Usuario = CType(cbxVendedor.SelectedItem, usuario_sucursal).Usuario
                        .usuario_id = CType(cbxVendedor.SelectedItem, usuario_sucursal).usuario_id
                        ' The number joins the branch label, a hyphen and the text box value
                        ' formatted by FuncUtiles.CerosAIzq with arguments 8, 0, True; CInt raises
                        ' an error if the box does not hold an integer.
                        .nro_factura = lblSuc.Text & "-" & FuncUtiles.CerosAIzq(CInt(txtNroFact.Text), 8, 0, True)
                        .observacion = txtObservacion.Text
                        .tipo = cbxTipo.Text
                        .ticket_proforma = txtLegajo.Text
                        ' The point of sale is found by an exact name match on "TIPO_FACTURA="
                        ' plus the type, for example "TIPO_FACTURA=A" for type "A". If it is
                        ' missing, the save stops before any transaction, but the fields already
                        ' set above stay on Cls.Factura.
                        Dim Ptovta As pto_vta = ClsEnumerados.Instancia.lstPtoVta.Find(
                            Function(Pto As pto_vta)
                                Return Pto.nombre = "TIPO_FACTURA=" & cbxTipo.Text
                            End Function)
                        If Not Ptovta Is Nothing AndAlso Ptovta.id > 0 Then
                            .pto_vta_id = Ptovta.id
                        Else
                            MessageBox.Show("Debe definir un punto de venta para la facturacion (adicional:TIPO_FACTURA=FC)")
                            Return
                        End If
                        ' Each line's original warehouse id is stored as the "deposito_origen_id"
                        ' extra value so it is persisted with the line.
                        For Each fl As factura_linea In Cls.Factura.lst_FacturaLinea
                            fl.setAdicional("deposito_origen_id", fl.v_depositoOriginalID)
                        Next
                    End With
                    ' On a number clash, the type-change handler runs again and the number is
                    ' rebuilt from the label and text box. A second clash falls to the message
                    ' near the end.
                    If Cls.Factura.nroRepetido(0) Then
                        cbxTipo_SelectedIndexChanged(sender, e)
                        Cls.Factura.nro_factura = lblSuc.Text & "-" & FuncUtiles.CerosAIzq(CInt(txtNroFact.Text), 8, 0, True)
                    End If
                    If Not Cls.Factura.nroRepetido(0) Then
                        ' Card payments missing a lot or with cupon 0 each open FrmPago.
                        ' Cancelling any one of them aborts the save. Once all are completed, the
                        ' whole click handler starts over from the top, so validation and
                        ' confirmation run again with the new data.
                        If Cls.Factura.v_isHavePagoTarjeta And cbxTipo.Text <> "X" Then  'CHEQUEAR SI TIENE DATOS DE LA TARJETA PARA EL PAGO
                            If Not Cls.Factura.v_isHaveCompleteDataPagoTarjeta Then
                                For Each Paux In Cls.Factura.lst_Pago.Where(Function(pag)
                                                                                Return pag.Forma_pago.nombre.ToLower.Contains("tarjeta") And (pag.PagoTarjeta.Lote_ Is Nothing Or pag.PagoTarjeta.cupon = 0)
                                                                            End Function).ToList
                                    Dim frmPagoTrj As Form = ClsPermisos.loadForm(New FrmPago(ClsVariablesSesion.Instancia, Paux, False, 0, Nothing, False, False, Date.MinValue, True, Nothing, False, Nothing), False)
                                    frmPagoTrj.MdiParent = Nothing
                                    If frmPagoTrj.ShowDialog = DialogResult.OK Then
                                        bgsPagos.ResetBindings(False)
                                    Else
                                        Exit Sub
                                    End If
                                Next
                                tsbGuardar_Click(sender, e)
                                Exit Sub
                            End If
                        End If
                        ' Cash payments in a currency other than id 1 must have banknotes whose
                        ' denominations add up to the payment amount. For example, an amount of
                        ' 100 with bills of 50 and 20 sums to 70 and opens FrmPago. Cancelling
                        ' aborts the save.
                        If cbxTipo.Text <> "X" Then
                            For Each pag In Cls.Factura.lst_Pago.Where(Function(x)
                                                                           Return x.Forma_pago.tipo.ToLower.Contains("efectivo") And x.Forma_pago.moneda_id <> 1
                                                                       End Function)
                                If pag.v_lst_Billete.Sum(Function(x)
                                                             Return x.denominacion
                                                         End Function) <> pag.importe Then
                                    Dim frmPagoTrj As Form = ClsPermisos.loadForm(New FrmPago(ClsVariablesSesion.Instancia, pag, False, 0, Nothing, False, False, Date.MinValue, True, Nothing, False, Nothing), False)
                                    frmPagoTrj.MdiParent = Nothing
                                    If frmPagoTrj.ShowDialog = DialogResult.OK Then
                                        bgsPagos.ResetBindings(False)
                                    Else
                                        Exit Sub
                                    End If
                                End If
                            Next
                        End If

                        ' The Mercado Pago QR charge is made before the database transaction, so a
                        ' failure later must refund it. That is why respuestaMP is declared here
                        ' and checked again after a PayPerTic failure and in the catch block.
                        Dim pagoQR As pago = Cls.Factura.lst_Pago.Find(Function(x)
                                                                           Return x.Forma_pago.tipo = "MERCADOPAGO QR"
                                                                       End Function)
                        Dim respuestaMP As New mercadopago_responseJson
                        If Cls.Factura.tipo_factura = "VENTA" AndAlso Not pagoQR Is Nothing Then
                            Dim msgError As String = ""
                            respuestaMP = modWebServices.mp_pago.GenerarOrdenPago(Cls.Factura, pagoQR.vImportePeso, msgError)
                            ' An error text shows a message and stops. A status other than
                            ' "approved" stops silently. Only an approved charge stamps the
                            ' session time and the response id onto the payment's account record.
                            If String.IsNullOrWhiteSpace(msgError) Then
                                If respuestaMP.Status = "approved" Then
                                    pagoQR.PagoCuenta.fechahora = ClsVariablesSesion.Instancia.FechaHora
                                    pagoQR.PagoCuenta.nro_referencia = respuestaMP.Id
                                Else
                                    Exit Sub
                                End If
                            Else
                                Dim msg As String = $"Ocurrio un error al intentar generar el pago por QR de Mercado Pago.{vbNewLine}{msgError}"
                                MessageBox.Show(msg, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If

                        Dim pagoPayperTic As pago = Cls.Factura.lst_Pago.Find(Function(x)
                                                                                  Return x.Forma_pago.tipo = "PAGOTIC"
                                                                              End Function)
                        Dim pagosPayPer As New List(Of paypertic.notificacion_pago)
                        If Cls.Factura.tipo_factura = "VENTA" AndAlso Not pagoPayperTic Is Nothing Then
                            ' Proceso is set from the reconciled flag before calling PayPerTic.
                            ' The notifications gathered in pagosPayPer are what the catch block
                            ' passes back to refund the payment.
                            Cls.Factura.Proceso = Cls.ObtenerProcesoFactura(Cls.Factura.conciliado)
                            If Not paypertic.RealizarPagoDeFactura(Cls.Factura, pagoPayperTic, pagosPayPer) Then
                                ' When PayPerTic fails, an approved QR charge from the step above
                                ' is refunded before leaving, so neither external charge stays
                                ' open.
                                If Cls.Factura.tipo_factura = "VENTA" AndAlso Not respuestaMP Is Nothing AndAlso Not respuestaMP.Status Is Nothing AndAlso respuestaMP.Status.ToUpper = "APPROVED" Then
                                    modWebServices.mp_pago.DevolverPago(respuestaMP)
                                End If
                                Exit Sub
                            End If
                        End If

                        ' From here until the commit, every write goes through Cls.getConn and
                        ' Cls.gettrn. Any exception, including the warehouse-dialog cancel below,
                        ' lands in the single catch that rolls back.
                        Cls.IniciarTrn()
                        ' These two locals record in-memory changes made inside the transaction,
                        ' so the catch can undo them after a rollback.
                        Dim pagosLoteNuevo As New List(Of pago)
                        Dim fiscalLoteNuevo As Boolean = False

                        Try
                            With Cls.Factura
                                Dim ClsLoteTarj As New modTarjeta.ClsLote
                                Dim lotes As New List(Of lote)
                                ' Only card payments with lote_id 0 get a lot. Payments whose
                                ' Lote_ objects compare equal share one persisted lot, so it is
                                ' inserted once per save. Each payment is recorded in
                                ' pagosLoteNuevo so its ids can be cleared on failure.
                                For Each pagoTrj In .lst_Pago.Where(Function(pagi)
                                                                        Return pagi.Forma_pago.tipo.ToLower.Contains("tarjeta")
                                                                    End Function)
                                    If pagoTrj.PagoTarjeta.lote_id = 0 Then
                                        Dim lot = lotes.Find(Function(L)
                                                                 Return pagoTrj.PagoTarjeta.Lote_.Equals(L)
                                                             End Function)
                                        If lot Is Nothing Then
                                            ClsLoteTarj.Lote = pagoTrj.PagoTarjeta.Lote_
                                            ClsLoteTarj.PersistirLote(Cls.getConn, Cls.gettrn)
                                            lotes.Add(pagoTrj.PagoTarjeta.Lote_)
                                        Else
                                            ClsLoteTarj.Lote = lot
                                        End If
                                        pagoTrj.PagoTarjeta.lote_id = ClsLoteTarj.Lote.id
                                        pagoTrj.PagoTarjeta.lote = ClsLoteTarj.Lote.nro_lote
                                        pagosLoteNuevo.Add(pagoTrj)
                                    End If
                                Next
                                If .tipo_factura <> "NOTA DE CREDITO" Then
                                    ' A fiscal lot is created only for type "T" reconciled
                                    ' invoices, and only when Cls.FiscalLote has no id yet. Later
                                    ' saves in the same session reuse it.
                                    If .tipo = "T" AndAlso .conciliado Then
                                        If Cls.FiscalLote.id = 0 Then
                                            Dim cfiscal As New modFiscal.ClsFiscal
                                            Cls.FiscalLote.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                                            cfiscal.FiscalLote = Cls.FiscalLote
                                            cfiscal.PersistirLote(Cls.getConn, Cls.gettrn)
                                            Cls.FiscalLote.id = cfiscal.FiscalLote.id
                                            fiscalLoteNuevo = True
                                        End If
                                    End If
                                    If Cls.Factura.Prefactura.id > 0 Then
                                        Cls.PersistirPrefactura(True)
                                    End If
                                    ' The first argument is True when some product line has no
                                    ' stock item or delivery is marked for later. The second
                                    ' passes the no-stock result alone.
                                    Cls.PersistirFacturaVenta(IIf(FacturaSinStock() Or chkRetiroPosterior.Checked, True, False), FacturaSinStock)
                                    Cls.ActualizarTareaDePrefactura()
                                ElseIf .tipo_factura = "NOTA DE CREDITO" Then

                                    ' A credit note first cancels the delivery-order lines and
                                    ' then persists the note with the chosen warehouse. The
                                    ' warehouse id stays 0 when no line carries a stock product.
                                    Cls.AnularOrdenesEntregaLineas() 'anulamos las entregas realizadas

                                    Dim ing_nc_deposito As Integer = 0
                                    If Cls.Factura.lst_FacturaLinea.Exists(Function(x)
                                                                               Return x.producto_stk_id > 0
                                                                           End Function) Then

                                        ' Warehouses are offered sorted by sector and then by
                                        ' warehouse number. The dialog opens while the transaction
                                        ' is still open.
                                        Dim fi As New FrmIngresar("Indique el depósito donde ingresan los productos devueltos.",
                                                                  "Indicar Depósito",
                                                                  ClsEnumerados.Instancia.lst_DepositoSucursal.OrderBy(Function(d)
                                                                                                                           Return d.sector_id
                                                                                                                       End Function).ThenBy(Function(d)
                                                                                                                                                Return d.nro_deposito
                                                                                                                                            End Function).ToList,
                                                                  "id",
                                                                  "nombre",
                                                                  "")

                                        If fi.ShowDialog() = DialogResult.OK Then
                                            ing_nc_deposito = CType(fi.Tag, deposito).id
                                        Else
                                            ' Throwing here sends control to the catch, which
                                            ' rolls back everything persisted so far in this save.
                                            Throw New Exception("Debe indicar el depósito")
                                        End If
                                    End If
                                    Cls.PersistirNotaCredito(ing_nc_deposito)
                                End If
                            End With
                            Cls.gettrn.Commit()
                            Me.DialogResult = DialogResult.OK
                            Alta = True
                        Catch ex As Exception
                            ' After the rollback, the ids written into new card lots are reset to
                            ' 0 so a retry persists those lots again. The fiscal lot id is reset
                            ' only if this save created it.
                            Cls.gettrn.Rollback()
                            For Each pagoLote In pagosLoteNuevo
                                pagoLote.PagoTarjeta.lote_id = 0
                                pagoLote.PagoTarjeta.Lote_.id = 0
                            Next
                            If fiscalLoteNuevo Then Cls.FiscalLote.id = 0
                            MessageBox.Show("Ha ocurrido un error al intentar guardar los datos." & vbNewLine & ex.Message)
                            ' Refunds run after the rollback: the QR charge only if it was
                            ' approved, and PayPerTic using whatever notifications were collected.
                            If Cls.Factura.tipo_factura = "VENTA" AndAlso Not respuestaMP Is Nothing AndAlso Not respuestaMP.Status Is Nothing AndAlso respuestaMP.Status.ToUpper = "APPROVED" Then
                                modWebServices.mp_pago.DevolverPago(respuestaMP)
                            End If
                            modWebServices.paypertic.RealizarDevolucionPagoFactura(Cls.Factura, pagosPayPer)
                        End Try
                        If Alta Then
                            MessageBox.Show("¡Alta exitosa!" & vbNewLine & "Los datos fueron dados de alta con exito", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Dim frm As New modReportes.FrmConsultaReports
                            ' After a successful save, the receipt report prints only for invoices
                            ' that are not reconciled.
                            If Not Cls.Factura.conciliado Then
                                Cls.ImprimirReporteComprobanteVenta(False, False, False)
                            End If
                            Close()
                        Else
                            With Cls.Factura.Comunicacion_linea
                                ' After a failed save, the linked communication and its line get
                                ' ids of 0 when the communication is in state "N", so the next
                                ' attempt inserts them again.
                                If CType(.Comunicacion.EstadoFila, String) = "N" Then
                                    .Comunicacion.id = 0
                                    .comunicacion_id = 0
                                    .id = 0
                                End If
                            End With
                        End If
                    Else
                        MessageBox.Show("El número de factura " & Cls.Factura.nro_factura & " ya se encuentra guardado en la base de datos. Debe seleccionar otro número", "Atención", MessageBoxButtons.OK)
                    End If
                Else
                    MessageBox.Show("Existe una diferencia de " & CalcularDiferencia() & " Debe ser cero para poder guardar la facutura", "Atención", MessageBoxButtons.OK)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The customer is reloaded from the database by the invoice's entity id before editing. Only a
    ''' Yes result discards the shared ClsEnumerados instance and replaces the invoice's customer
    ''' and entity with the edited, refreshed ones.
    ''' </summary>
    Private Sub btnModificarCliente_Click(sender As Object, e As EventArgs) Handles btnModificarCliente.Click
        Dim cliente As New cliente
        cliente.FillBycliente(Cls.Factura.entidad_id, ClsVariablesSesion.Instancia.getConn)
        Dim frmAmp As Form = ClsPermisos.loadForm(New FrmAsociado(cliente), False)
        frmAmp.MdiParent = Me.MdiParent
        If frmAmp.ShowDialog = DialogResult.Yes Then
            ClsEnumerados.Instancia = Nothing
            Cls.Factura.Cliente = cliente
            cliente.Entidad.Refresh()
            Cls.Factura.Entidad = cliente.Entidad
        End If
    End Sub

    ''' <summary>
    ''' Returns True when any line has a product but neither a stock item nor a service. An empty
    ''' line list gives False.
    ''' </summary>
    Private Function FacturaSinStock() As Boolean
        If Not Cls.Factura.lst_FacturaLinea.Find(Function(x)
                                                     Return x.producto_id > 0 And x.producto_stk_id = 0 And x.servicio_id = 0
                                                 End Function) Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btnBuscarAnticipo_Click(sender As Object, e As EventArgs) Handles btnBuscarAnticipo.Click
        btnAgregarAnticipo_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Lines already tied to a journal entry (advances already used) are passed to the dialog. When
    ''' this invoice is reconciled, the lines of unreconciled invoices referenced by its payments
    ''' are passed as well.
    ''' </summary>
    Private Sub btnAgregarAnticipo_Click(sender As Object, e As EventArgs)

        Dim lstLineasNC As List(Of factura_linea) = Cls.Factura.lst_FacturaLinea.FindAll(Function(x)
                                                                                             Return x.v_LibroDiario.id > 0
                                                                                         End Function).ToList

        For Each fact In (From p In Cls.Factura.lst_Pago
                          Where Cls.Factura.conciliado And
                                Not p.Factura.conciliado
                          Select p.Factura).ToList
            lstLineasNC.AddRange(fact.lst_FacturaLinea)
        Next

        ' IvaDef stays Nothing for a reconciled invoice that is not a pre-invoice. It is False for
        ' an unreconciled one. For a pre-invoice it follows whether the line whose service matches
        ' the "SERVICIO SENA" parameter has VAT above 0.
        Dim IvaDef As Nullable(Of Boolean)

        If Cls.Factura.v_isPreFactura Then
            Dim SERVICIO_SENA As String = parametro.GetValor("SERVICIO SENA", False)
            If SERVICIO_SENA <> "" Then
                Dim flAux = Cls.Factura.lst_FacturaLinea.Find(Function(x)
                                                                  Return x.Servicio.descripcion = SERVICIO_SENA
                                                              End Function)
                If Not flAux Is Nothing Then IvaDef = flAux.iva > 0
            End If
        Else
            If Not Cls.Factura.conciliado Then
                IvaDef = False
            End If
        End If

        Dim dlg As New DlgAnticiposCliente(Cls.Factura.Cliente, IvaDef, lstLineasNC)

        If dlg.ShowDialog = DialogResult.OK Then
            For Each lin As factura_linea In CType(dlg.Tag, List(Of factura_linea))
                Cls.FacturaLinea = lin
                With Cls.FacturaLinea
                    ' An advance from an invoice with the same reconciled flag, or any advance on
                    ' a pre-invoice, is added as a new line with its price negated. Other advances
                    ' become a payment built by NotaCreditoDeAnticipo.
                    If .Factura.conciliado = Cls.Factura.conciliado Or Cls.Factura.v_isPreFactura Then
                        .EstadoFila = "N"c
                        .precio *= -1
                        Cls.Factura.lst_FacturaLinea.Add(Cls.FacturaLinea)
                    Else
                        Cls.Factura.lst_Pago.Add(Cls.NotaCreditoDeAnticipo(Cls.FacturaLinea))
                    End If
                End With
            Next
            ' Payments, grid and totals are refreshed together, so the difference check in the
            ' save sees the new amounts.
            bgsPagos.ResetBindings(False)
            Cls.ActualizarGrilla(dgvLineas, True)
            CalcularTotalFactura()
            LimpiarFactura(False)
        End If
    End Sub
    ''' <summary>
    ''' Lines tied to a journal entry are advances and go to ModificarAnticipo. Any other line has
    ''' its price replaced by the entered decimal.
    ''' </summary>
    Private Sub btnModificarImporte_Click(sender As Object, e As EventArgs)
        With Cls.FacturaLinea
            If .v_LibroDiario.id > 0 Then
                ModificarAnticipo()
                Exit Sub
            End If

            Dim dlg As New FrmIngresar("Modificar importe de " & .Servicio.descripcion, "Importe", .precio, "D"c, 0, True, True)
            If dlg.ShowDialog = DialogResult.OK Then
                .precio = CDec(dlg.Tag)
                Cls.ActualizarGrilla(dgvLineas, True)
                CalcularTotalFactura()
                LimpiarFactura(False)
            End If
        End With
    End Sub

    Private Sub ModificarAnticipo()
        With Cls.FacturaLinea
            ' The ceiling is the journal creditor amount plus VAT, rounded to 2 decimals and made
            ' positive. For example, -1000 with VAT 21 gives -1210.00, which becomes 1210.00.
            Dim importe As Decimal = Math.Round(.v_LibroDiario.v_ImporteAcreedor * (100 + .iva) / 100, 2)
            If importe < 0 Then importe *= -1
            Dim dlg As New FrmIngresar("Utilizar anticipos del cliente por un total de $" & importe, "Importe", .precio * -1, "D"c, 0, True, True)
            If dlg.ShowDialog = DialogResult.OK Then
                ' The entered value is taken as positive whatever its sign. Above the ceiling,
                ' btnModificarImporte_Click runs again and routes back here to ask once more.
                ' Otherwise the price is stored negative, so entering 500 sets the price to -500.
                Dim imp As Decimal = CDec(IIf(dlg.Tag < 0, dlg.Tag * -1, dlg.Tag))
                If imp > importe Then
                    btnModificarImporte_Click(Nothing, Nothing)
                Else
                    .precio = imp * -1
                    Cls.ActualizarGrilla(dgvLineas, True)
                    CalcularTotalFactura()
                    LimpiarFactura(False)
                End If
            End If
        End With
    End Sub

End Class
