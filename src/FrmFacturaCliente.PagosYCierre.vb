' Handles the invoice form's number entry, line-count limits and payment list, keeping the bound
' grids, the totals and the shared Cls state in step. Selecting a row in dgvPago or dgvLineas sets
' Cls.Pago or Cls.FacturaLinea, and the payment menu and its buttons act on that current object.
' Each change to Cls.Factura.lst_Pago is followed by bgsPagos.ResetBindings and then
' ActualizarLineas, so the grid and the derived lines reflect the list. The difference from
' CalcularDiferencia drives the amount of a new payment, the change option and the adjustment line
' AgregarDiferencia adds. Card payments can be reversed by a cloned negative coupon that points
' back to the original through PagoTarjeta.Pago_Tarjeta.
Imports System.Text.RegularExpressions
Imports modEntities.ClsVariablesSesion
Imports modFunciones
Imports modFunciones.FuncUtiles
Imports modTesoreria
Imports modEntities
Imports modPermisos.ClsPermisos
Imports System.ComponentModel
Imports System.Linq
Imports MySql.Data.MySqlClient

Partial Public Class FrmFacturaCliente
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

    ''' <summary>
    ''' Enter is swallowed and replaced by a Tab so the focus moves on; any other key is passed
    ''' through contDecimal with True and 2, and whatever it returns becomes the typed character.
    ''' </summary>
    Private Sub txtNroFact_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNroFact.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        Else
            e.KeyChar = contDecimal(sender, e.KeyChar, True, 2)
        End If
    End Sub

    ''' <summary>
    ''' On leaving, the number is run through CerosAIzq with width 8 and "0", the same form
    ''' cbxTipo_SelectedIndexChanged uses when it loads the next number.
    ''' </summary>
    Private Sub txtNroFact_Leave(sender As Object, e As EventArgs) Handles txtNroFact.Leave
        txtNroFact.Text = CerosAIzq(txtNroFact.Text, 8, "0")
    End Sub

#Region "Metodos"

    ''' <summary>
    ''' With toda False, only the product code is cleared and focused, which readies the form for
    ''' the next line while keeping totals, number and observation.
    ''' </summary>
    Private Sub LimpiarFactura(ByVal toda As Boolean)
        If toda Then
            lblTotalFactura.Text = 0
            lblTotalPago.Text = 0
            txtNroFact.Text = ""
            txtObservacion.Text = ""
        End If
        txtCodigoProducto.Text = ""
        txtCodigoProducto.Focus()
    End Sub

#End Region

    ''' <summary>
    ''' Changing the type loads ReturnLastNro for the current branch, the chosen type and the
    ''' conciliado flag. The branch label is then rebuilt, and because the "X" check runs last, an X
    ''' invoice gets the "X" prefix even when the "20" prefix was set just before.
    ''' </summary>
    Private Sub cbxTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTipo.SelectedIndexChanged
        txtNroFact.Text = CerosAIzq(Cls.Factura.ReturnLastNro(Cls.Factura.sucursal_id, CStr(cbxTipo.Text), Cls.Factura.conciliado), 8, "0")
        cbxTipo.Text = Cls.Factura.tipo
        If Cls.Factura.conciliado = False Then
            lblSuc.Text = "20" & CerosAIzq(Instancia.Sucursal.nro, 2, "0")
        End If
        If Cls.Factura.tipo = "X" Then
            lblSuc.Text = "X" & CerosAIzq(Instancia.Sucursal.nro, 3, "0")
        End If
    End Sub

    ''' <summary>
    ''' Confirmation is asked only while PrincipalPanel is enabled; otherwise the form closes at
    ''' once.
    ''' </summary>
    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
        If PrincipalPanel.Enabled Then
            If MessageBox.Show("¿Esta seguro que desea salir?", "Atencion, ¿Salir?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' List.Find returns the first EFECTIVO form whose aplicable contains CLIENTE and whose
    ''' moneda_id is 1, or Nothing when none matches, and that result becomes the special promotion
    ''' payment form.
    ''' </summary>
    Private Sub btnPromoEfectivo_Click(sender As Object, e As EventArgs)
        Cls.Factura.v_FormaPagoPromocionEspecial = _
                ClsEnumerados.Instancia.Formas_Pago.Find(Function(x As modEntities.forma_pago) _
                                            x.tipo = "EFECTIVO" _
                                        And x.aplicable.ToUpper.Contains("CLIENTE") _
                                        And x.moneda_id = 1)
    End Sub
    ''' <summary>
    ''' Same lookup as btnPromoEfectivo_Click, but for the first CTA CTE form.
    ''' </summary>
    Private Sub btnPromoCtaCte_Click(sender As Object, e As EventArgs)
        Cls.Factura.v_FormaPagoPromocionEspecial = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x As modEntities.forma_pago) x.tipo = "CTA CTE" And x.aplicable.ToUpper.Contains("CLIENTE") And x.moneda_id = 1)
    End Sub


    ''' <summary>
    ''' Only a conciliado invoice is limited by line count; any other invoice just re-enables
    ''' saving. The handler ignores its event args, so it can be called with Nothing.
    ''' </summary>
    Private Sub dgvLineas_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvLineas.RowsAdded

        If Cls.Factura.conciliado Then
            Dim lineasServicio As Integer = 0
            Dim refinanciacion As Boolean = False
            ' The limit comes from the parameter, with 10 passed as the default.
            Dim cantLineas As Integer = CInt(modEntities.parametro.GetValor("Cantidad_Lineas_Preimpreso_Conciliado", "10", "Cantidad de lineas de la factura que nos permite colocar en el papel preimpreso"))

            For Each f As DataGridViewRow In dgvLineas.Rows
                If CType(f.DataBoundItem.Servicio, servicio).tipo <> "REFINANCIACION" Then
                    lineasServicio += 1
                Else
                    refinanciacion = True
                End If
            Next
            ' A REFINANCIACION line takes one slot from the limit. With a limit of 10, ten other
            ' lines plus a refinancing line block saving (10 > 9), while ten other lines alone are
            ' allowed and an eleventh blocks it.
            If (refinanciacion And (lineasServicio > (cantLineas - 1))) Or (lineasServicio > cantLineas) Then
                btnGuardar.Enabled = False
                lblError.Visible = True
                erpError.SetError(lblError, "Atención!!Se supera el limite de lineas en la factura para la impresion ( limite=" & cantLineas & ")")
            Else
                btnGuardar.Enabled = True
                lblError.Visible = False
                erpError.SetError(lblError, Nothing)
            End If
        Else
            btnGuardar.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Saving is disabled when the last line goes; re-enabling is left to dgvLineas_RowsAdded.
    ''' </summary>
    Private Sub dgvLineas_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvLineas.RowsRemoved
        If dgvLineas.RowCount = 0 Then
            btnGuardar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' For a credit note, payments are rebuilt by ActualizarPagosCredito(True) only when there is
    ''' no prefactura (prefactura_id 0). The payment grid is then refreshed and the payment total
    ''' recalculated in both cases.
    ''' </summary>
    Private Sub dgvLineas_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvLineas.DataBindingComplete
        ' Mono raises no RowsAdded for the rows a binding adds.
        dgvLineas_RowsAdded(sender, Nothing)
        If Cls.Factura.tipo_factura = "NOTA DE CREDITO" Then
            If Cls.Factura.prefactura_id = 0 Then
                Cls.ActualizarPagosCredito(True)
                bgsPagos.ResetBindings(False)
            End If
            bgsPagos.ResetBindings(False)
            CalcularTotalPago()
        End If
    End Sub

    Private Sub FrmFacturaCliente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Mono's Form cancels the close when a control's Validating cancels; with AutoValidate EnableAllowFocusChange Windows closes it.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then e.Cancel = False
    End Sub

    ''' <summary>
    ''' The shared lst_Posnet on ClsEnumerados.Instancia is cleared when this form closes.
    ''' </summary>
    Private Sub FrmFacturaCliente_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ClsEnumerados.Instancia.lst_Posnet = Nothing
    End Sub
#Region "DataGrids"
    ''' <summary>
    ''' Cls.Pago follows the item at bgsPagos.Position. The modify, delete and coupon handlers and
    ''' cmsPagos_Opening all read Cls.Pago, so they act on the selected row.
    ''' </summary>
    Private Sub dgvPago_SelectionChanged(sender As Object, e As EventArgs) Handles dgvPago.SelectionChanged
        If dgvPago.CurrentRow IsNot Nothing Then
            Cls.Pago = CType(bgsPagos.Item(bgsPagos.Position), pago)
        Else
            Cls.Pago = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The product photo is shown only when the product has at least one photo; the first one is
    ''' drawn stretched and brought in front of the grid.
    ''' </summary>
    Private Sub dgvLineas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvLineas.SelectionChanged
        If dgvLineas.SelectedRows.Count > 0 Then
            SeleccionarLinea()
            With CType(dgvLineas.CurrentRow.DataBoundItem.Producto, modEntities.producto)
                If .lst_Foto.Count > 0 Then
                    foto.Image = Bytes2Image(.lst_Foto.First.foto)
                    foto.SizeMode = PictureBoxSizeMode.StretchImage
                    foto.Visible = True
                    dgvLineas.SendToBack()
                    foto.BringToFront()
                End If
            End With
        Else
            Cls.FacturaLinea = Nothing
        End If
    End Sub

#End Region

#Region "Pago"

    ''' <summary>
    ''' The type of the selected payment form decides the preset amount. TARJETA and CTA CTE take
    ''' CalcularImportePago plus the instalments; card coupons start at 0 and account instalments
    ''' fall due on get_LastDay. Any other type gets the negated difference, so a difference of -500
    ''' presets 500.
    ''' </summary>
    Private Sub btnAgregarPago_Click(sender As Object, e As EventArgs) Handles btnAgregarPago.Click
        If Cls.Factura.lst_Pago.Contains(Cls.Pago) Then Cls.Pago = Nothing ' the selected payment is not the new one
        With Cls.Pago
            If CType(cbxFormaPago.SelectedItem, forma_pago).tipo = "TARJETA" Then
                .forma_pago_id = CInt(cbxFormaPago.SelectedValue)
                .importe = CalcularImportePago()
                .PagoTarjeta.cuotas = CInt(nudCuotas.Value)
                .PagoTarjeta.cupon = 0
            ElseIf CType(cbxFormaPago.SelectedItem, forma_pago).tipo = "CTA CTE" Then
                .importe = CalcularImportePago()
                .PagoCtaCte.cuotas = CInt(nudCuotas.Value)
                .PagoCtaCte.vencimiento = Cls.get_LastDay
            Else
                .importe = CalcularDiferencia() * -1
            End If
        End With

        ' The client passed to FrmPago is the prefactura's client when its id is above 0,
        ' otherwise the invoice's own client.
        Dim f As System.Windows.Forms.Form = loadForm(New FrmPago(Instancia, Cls.Factura.v_isPreFactura,
                                                                  Cls.Pago.importe,
                                                                  Cls.Pago,
                                                                  dtpFecha.Value,
                                                                  True,
                                                                  Convert.ToInt32(nudCuotas.Value),
                                                                  IIf(Cls.Prefactura.Cliente.id > 0, Cls.Prefactura.Cliente, Cls.Factura.Cliente)))
        With CType(f, FrmPago)
            If Cls.Factura.tipo_factura = "VENTA" Then
                .ComprobanteFormaPago = "FACTURA"
            Else
                .ComprobanteFormaPago = Cls.Factura.tipo_factura
            End If
        End With
        f.MdiParent = Nothing
        ' On OK the payment from f.Tag is linked to the invoice and added. A remaining nonzero
        ' difference becomes an adjustment line before ActualizarLineas runs.
        If f.ShowDialog() = DialogResult.OK Then
            Dim nuevoPago As pago = CType(f.Tag, pago)
            nuevoPago.Factura = Cls.Factura
            Cls.Pago = CType(f.Tag, pago)
            Cls.Factura.lst_Pago.Add(nuevoPago)
            bgsPagos.ResetBindings(False)
            If CalcularDiferencia() <> 0 Then
                AgregarDiferencia()
            End If
            ActualizarLineas()
        End If
    End Sub

    ''' <summary>
    ''' The adjustment line is priced at the current difference and uses the service whose id is
    ''' read from SERVICIO_SALDO_VARIABLE_DIFERENCIA, with 1 passed as the default.
    ''' </summary>
    Private Sub AgregarDiferencia()
        Dim mResult As DialogResult
        mResult = MessageBox.Show("Existe una diferencia de " & CalcularDiferencia() & ". Se agregará en concepto de ajuste", "Atención", MessageBoxButtons.OK)
        If mResult = DialogResult.OK Then
            ' Clearing Cls.FacturaLinea first means the fields below are set on the object the
            ' property yields after the reset, not on the line selected in the grid.
            Cls.FacturaLinea = Nothing
            Dim id As String = parametro.GetValor("SERVICIO_SALDO_VARIABLE_DIFERENCIA", 1, "Se utiliza en belvitix para hace el redondeo en la venta cuando la financiacion no coincide con el importe de los productos que se estan venidiendo")
            Dim serv As New servicio
            serv.FillByservicio(CInt(id), Instancia.getConn)

            With Me.Cls.FacturaLinea
                .Factura = Me.Cls.Factura
                .EstadoFila = "N"c
                .Servicio = serv
                .descripcion = serv.descripcion
                .precio = CalcularDiferencia()
                .servicio_id = serv.id
                .moneda_id = 1
                .cantidad = 1

                .iva = serv.iva

                ' Non-deleted lines (EstadoFila other than "D") are grouped by iva and
                ' vTipoIvaAdic and sorted by summed v_Subtotal, largest first. With 1000 at 21 and
                ' 300 at 10.5, the adjustment takes 21 and not the service's own iva.
                Dim ivaMas = Me.Cls.Factura.lst_FacturaLinea.Where(Function(x) x.EstadoFila <> "D").GroupBy(Function(x As factura_linea) New With {Key .iva = x.iva, Key .vTipoIvaAdic = x.vTipoIvaAdic},
                                                        Function(k, g) New With {Key .iva = k.iva, Key .vTipoIvaAdic = k.vTipoIvaAdic, Key .Group = g}
                                                             ).OrderByDescending(Function(a) a.Group.Sum(Function(b) b.v_Subtotal))

                If ivaMas IsNot Nothing AndAlso ivaMas.Any Then
                    .iva = ivaMas.First.iva
                    .vTipoIvaAdic = ivaMas.First.vTipoIvaAdic
                End If
                If Me.Cls.FacturaLinea.servicio_id = CInt(id) Then Me.Cls.Factura.lst_FacturaLinea.Add(Me.Cls.FacturaLinea)
            End With

            ' If the service id differs from the parameter, the line is not added and the grid and
            ' totals are not refreshed.
            If Not (Me.Cls.FacturaLinea.servicio_id = id) Then Exit Sub
            Cls.ActualizarGrilla(Me.dgvLineas, True)
            CalcularTotalFactura()
            LimpiarFactura(False)

        End If
    End Sub

    ''' <summary>
    ''' When a conciliado invoice holds a payment whose own invoice is not conciliado, that payment
    ''' is handled by ModificarAnticipoPago instead of FrmPago.
    ''' </summary>
    Private Sub btnModificarPago_Click(sender As Object, e As EventArgs) Handles btnModificarPago.Click

        If dgvPago.CurrentRow IsNot Nothing Then
            If Cls.Factura.conciliado And Not (Cls.Pago.Factura.conciliado) Then
                ModificarAnticipoPago()
            Else
                If Cls.Pago.Forma_pago.tipo.ToUpper = "TARJETA" Then
                    ' A card payment cannot be edited while another payment's Pago_Tarjeta carries
                    ' this payment's nonzero coupon, since that payment was created as its
                    ' reversal.
                    Dim p As pago = Cls.Factura.lst_Pago.Find(Function(x) x.PagoTarjeta.Pago_Tarjeta.cupon = Cls.Pago.PagoTarjeta.cupon And x.PagoTarjeta.Pago_Tarjeta.cupon <> 0)
                    If p IsNot Nothing Then
                        MessageBox.Show("Se ha cargado el cupón número " & p.PagoTarjeta.cupon & " que anula a este cupón. Debe eliminarlo para poder modificar el cupón original.")
                        Exit Sub
                    End If
                End If
                Dim f As System.Windows.Forms.Form = loadForm(New FrmPago(Instancia, CType(dgvPago.CurrentRow.DataBoundItem, pago), Cls.Factura.v_isPreFactura, CType(dgvPago.CurrentRow.DataBoundItem, pago).ImportePesos, Cls.Factura.lst_Pago, False, False,
                                                      (dtpFecha.Value),
                                                      True,
                                                      IIf(Cls.Prefactura.Cliente.id > 0, Cls.Prefactura.Cliente, Cls.Factura.Cliente)))
                f.MdiParent = Nothing
                If f.ShowDialog() = DialogResult.OK Then
                    bgsPagos.ResetBindings(False)
                    ActualizarLineas()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For a payment from a non-conciliado invoice on a conciliado one, the matching invoice is
    ''' also dropped from lstNCAnticipos. Every branch that does not exit then removes the payment
    ''' at bgsPagos.Position.
    ''' </summary>
    Private Sub btnEliminarPago_Click(sender As Object, e As EventArgs) Handles btnEliminarPago.Click
        If dgvPago.SelectedRows.Count > 0 Then
            If Cls.Factura.conciliado And Not (Cls.Pago.Factura.conciliado) Then
                Cls.lstNCAnticipos.Remove(Cls.lstNCAnticipos.Find(Function(x As factura) x.id = Cls.Pago.Factura.id))
            Else
                If Cls.Pago.Forma_pago.tipo.ToUpper = "TARJETA" Then
                    Dim p As pago = Cls.Factura.lst_Pago.Find(Function(x) x.PagoTarjeta.Pago_Tarjeta.cupon = Cls.Pago.PagoTarjeta.cupon And x.PagoTarjeta.Pago_Tarjeta.cupon <> 0)
                    If p IsNot Nothing Then
                        MessageBox.Show("Se ha cargado el cupón número " & p.PagoTarjeta.cupon & " que anula a este cupón. Debe eliminarlo para poder eliminar el cupón original.")
                        Exit Sub
                    End If
                End If
            End If
            Cls.Factura.lst_Pago.Remove(CType(bgsPagos.Item(bgsPagos.Position), pago))
            bgsPagos.ResetBindings(False)
            ActualizarLineas()
        End If

    End Sub

#End Region

#Region "Pago - Grilla"

    ''' <summary>
    ''' Each added or removed payment row recalculates the paid total; btnAddPago is disabled after
    ''' an add and enabled after a removal.
    ''' </summary>
    Private Sub dgvPago_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvPago.RowsAdded
        CalcularTotalPago()
        btnAddPago.Enabled = False
    End Sub
    Private Sub dgvPago_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvPago.RowsRemoved
        CalcularTotalPago()
        btnAddPago.Enabled = True
    End Sub

#End Region

    ''' <summary>
    ''' FrmPago opens with the absolute difference. A returned payment flagged vuelto always ends
    ''' negative: 200 becomes -200, and -200 stays -200.
    ''' </summary>
    Private Sub VueltoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles btnVuelto.Click
        Dim f As System.Windows.Forms.Form = loadForm(New FrmPago(Instancia, Math.Abs(CalcularDiferencia()), True))
        f.MdiParent = Nothing
        If f.ShowDialog() = DialogResult.OK Then
            With CType(f.Tag, pago)
                If .vuelto Then
                    .importe = Math.Abs(.importe) * -1
                End If
            End With

            Cls.Factura.lst_Pago.Add(CType(f.Tag, pago))
            bgsPagos.ResetBindings(False)
            ActualizarLineas()
        End If
    End Sub

    ''' <summary>
    ''' The prompt offers the current coupon plus one. A coupon number already used by any payment
    ''' shows a message and opens the prompt again.
    ''' </summary>
    Private Sub btnAnularCupon_Click(sender As Object, e As EventArgs) Handles btnAnularCupon.Click
        Dim p As pago = Cls.Pago
        Dim frmGetData As New FrmIngresar("Cupón de anulación por " & (p.importe * -1), "Número de Cupón:", p.PagoTarjeta.cupon + 1)
        If frmGetData.ShowDialog() = DialogResult.OK Then
            If Cls.Factura.lst_Pago.Exists(Function(x) x.PagoTarjeta.cupon = CInt(frmGetData.Tag)) Then
                MessageBox.Show("El número de cupón indicado ya existe. Intente nuevamente.")
                btnAnularCupon_Click(sender, e)
            Else
                ' The reversal is a clone with its own cloned card data and a negated amount. Its
                ' Pago_Tarjeta points to the original, which blocks editing or deleting the
                ' original and hides this option for it.
                Dim PagoCupon As pago = p.Clone
                PagoCupon.PagoTarjeta = p.PagoTarjeta.Clone
                PagoCupon.importe = p.importe * -1
                PagoCupon.PagoTarjeta.cupon = CInt(frmGetData.Tag)
                PagoCupon.PagoTarjeta.Pago_Tarjeta = p.PagoTarjeta
                PagoCupon.PagoTarjeta.Lote_ = p.PagoTarjeta.Lote_
                Cls.Factura.lst_Pago.Add(PagoCupon)
                bgsPagos.ResetBindings(False)
                ActualizarLineas()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With one or more payments and the "ACEPTA MAS DE UNA FORMA DE PAGO" parameter at "NO" (also
    ''' the default passed), no further payment can be added.
    ''' </summary>
    Private Sub cmsPagos_Opening(sender As Object, e As CancelEventArgs) Handles cmsPagos.Opening
        If Cls.Factura.lst_Pago.Count > 0 And parametro.GetValor("ACEPTA MAS DE UNA FORMA DE PAGO", "NO", "Especifica si al momento de facturar el cliente se reciben mas de una forma de pago") = "NO" Then
            btnAgregarPago.Enabled = False
        Else
            btnAgregarPago.Enabled = True
        End If
        btnVuelto.Enabled = False
        btnAnularCupon.Visible = False
        If dgvPago.CurrentRow IsNot Nothing Then
            btnAgregarPago.Visible = False
            btnEliminarPago.Enabled = True
            btnModificarPago.Enabled = True
            ' Change is offered only while the difference is positive.
            If CalcularDiferencia() > 0 Then
                btnVuelto.Enabled = True
            End If
            ' Reversal is offered only for a payment with a nonzero coupon that is not itself a
            ' reversal (its Pago_Tarjeta.cupon is 0) and that no other payment already reverses.
            ' And evaluates all three conditions.
            btnAnularCupon.Visible = Cls.Pago.PagoTarjeta.cupon <> 0 _
                        And Cls.Pago.PagoTarjeta.Pago_Tarjeta.cupon = 0 _
                        And Not (Cls.Factura.lst_Pago.Exists(Function(x) x.PagoTarjeta.Pago_Tarjeta.cupon = Cls.Pago.PagoTarjeta.cupon))
        Else
            btnEliminarPago.Enabled = False
            btnModificarPago.Enabled = False
            btnAgregarPago.Visible = True
        End If
    End Sub
End Class
