Namespace Global.modTesoreria
    ''' <summary>
    ''' Payment entry. It edits a payment (pago): its payment form (among those that apply to
    ''' ComprobanteFormaPago and, when Conciliado is given, to conciliated or test operations),
    ''' its amount and the data its kind needs: card coupon (card, lot, coupon, instalments, date),
    ''' current account (instalments, first due date, interest, card number), cheque, withholding,
    ''' or the banknotes of foreign cash. Aceptar checks the data and hands the payment back in
    ''' Tag with DialogResult OK. Shapes: a new or prepared payment of a voucher; an existing
    ''' payment to modify or complete; the rest of a voucher's difference, paid with another
    ''' payment form or, ticked as vuelto, the change given back in cash.
    ''' </summary>
    Public Class FrmPago
        ''' <summary>The kind of voucher the payment is for (FACTURA, RECIBO, …): only payment forms that apply to it (by their adicional comprobante or their aplicable) are offered.</summary>
        Public Property ComprobanteFormaPago As String = ""
        ''' <summary>True for conciliated operations, False for test ones, Nothing for either.</summary>
        Public Property Conciliado As Nullable(Of Boolean)

        ''' <summary>
        ''' Pago is edited in place and handed back in Tag. With the second constructor it is the
        ''' caller's own instance, and only btnAceptar_Click writes to it, so cancelling leaves it
        ''' as it was.
        ''' </summary>
        Private ReadOnly Pago As pago
        ''' <summary>
        ''' The sign is kept here: the amount box shows the absolute value and Aceptar puts the
        ''' minus sign back. Example: -250 is shown as 250.00.
        ''' </summary>
        Private ReadOnly ImporteInicial As Decimal
        Private ReadOnly Fecha As Date
        ''' <summary>
        ''' Cuotas is the default number of instalments for the card and current-account panels when
        ''' the payment has none stored; it is at least 1.
        ''' </summary>
        Private ReadOnly Cuotas As Integer
        Private ReadOnly Cliente As cliente
        Private ReadOnly PermitirCambiarFormaPago As Boolean = True
        Private ReadOnly PermitirCambiarImporte As Boolean = True
        ''' <summary>
        ''' With ValidarDatos False, FaltaDato still checks the payment form, an amount above zero
        ''' and that change is paid in cash, but not the data of the payment's kind.
        ''' </summary>
        Private ReadOnly ValidarDatos As Boolean = True
        Private ReadOnly SoloLectura As Boolean
        ''' <summary>
        ''' When given, this list replaces the catalogue of payment forms; it is still filtered by
        ''' ComprobanteFormaPago and Conciliado in Load.
        ''' </summary>
        Private ReadOnly FormasPermitidas As IEnumerable
        Private ReadOnly EsVuelto As Boolean
        ''' <summary>
        ''' Binding the combo and setting SelectedValue during Load raise SelectedIndexChanged;
        ''' Cargando keeps MostrarPanel from running until everything is filled.
        ''' </summary>
        Private Cargando As Boolean

        ''' <summary>A new (or prepared) payment of a voucher for the amount given.</summary>
        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal isPreFactura As Boolean, ByVal importe As Decimal, ByVal pago As pago, ByVal fecha As Date,
                       ByVal permitirCambiarFormaPago As Boolean, ByVal cuotas As Integer, ByVal cliente As cliente)
            InitializeComponent()
            ' A missing payment is replaced by a new empty one.
            Me.Pago = If(pago, New pago)
            ImporteInicial = importe
            ' Date.MinValue stands for "no date" and becomes today's date.
            Me.Fecha = If(fecha = Date.MinValue, ClsMain.FechaHoy, fecha)
            ' Zero or negative instalments become 1.
            Me.Cuotas = Math.Max(cuotas, 1)
            Me.Cliente = cliente
            Me.PermitirCambiarFormaPago = permitirCambiarFormaPago
        End Sub

        ''' <summary>An existing payment of the list to modify or complete.</summary>
        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal pago As pago, ByVal isPreFactura As Boolean, ByVal importe As Decimal, ByVal lstPagos As List(Of pago),
                       ByVal permitirCambiarFormaPago As Boolean, ByVal permitirCambiarImporte As Boolean, ByVal fecha As Date, ByVal validarDatos As Boolean,
                       ByVal cliente As cliente, Optional ByVal soloLectura As Boolean = False, Optional ByVal formasPermitidas As IEnumerable = Nothing)
            InitializeComponent()
            Me.Pago = pago
            ' An amount of 0 means the payment's own amount is used.
            ImporteInicial = If(importe = 0, pago.importe, importe)
            Me.Fecha = If(fecha = Date.MinValue, ClsMain.FechaHoy, fecha)
            Me.Cuotas = 1
            Me.Cliente = cliente
            Me.PermitirCambiarFormaPago = permitirCambiarFormaPago
            Me.PermitirCambiarImporte = permitirCambiarImporte
            Me.ValidarDatos = validarDatos
            Me.SoloLectura = soloLectura
            Me.FormasPermitidas = formasPermitidas
        End Sub

        ''' <summary>The rest of a voucher's difference; vuelto offers to tick it as the change given back.</summary>
        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal importe As Decimal, ByVal vuelto As Boolean)
            InitializeComponent()
            ' The third constructor leaves Cliente as Nothing, so the title is set only by the
            ' vuelto case, and the change box is shown only when vuelto is True.
            Me.Pago = New pago
            ImporteInicial = importe
            Me.Fecha = ClsMain.FechaHoy
            Me.Cuotas = 1
            EsVuelto = vuelto
        End Sub

        Private Sub FrmPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Cargando = True
            If Cliente IsNot Nothing Then Text = "Pago de " & Cliente.AyN
            If EsVuelto Then Text = "Resto o vuelto"
            chkVuelto.Visible = EsVuelto
            Dim formas As New List(Of forma_pago)
            For Each fp As forma_pago In If(FormasPermitidas, ClsEnumerados.Instancia.Formas_Pago)
                ' A form passes when no voucher kind is set, when hasAdicional finds comprobante
                ' with that value, or when aplicable contains the kind (ignoring case). Example:
                ' for "recibo", an aplicable of "Cliente,Recibo" passes.
                If ComprobanteFormaPago <> "" AndAlso Not fp.hasAdicional("comprobante", ComprobanteFormaPago) AndAlso Not fp.aplicable.ToUpper.Contains(ComprobanteFormaPago.ToUpper) Then Continue For
                ' An operacion_conciliada of SI is offered only for conciliated operations and NO
                ' only for test ones; any other value passes both.
                If Conciliado.HasValue Then
                    Dim oc = fp.operacion_conciliada.ToUpper
                    If oc = "SI" AndAlso Not Conciliado.Value Then Continue For
                    If oc = "NO" AndAlso Conciliado.Value Then Continue For
                End If
                formas.Add(fp)
            Next
            ' The payment's current form is put first even if the filters dropped it, so
            ' SelectedValue can still select it on an existing payment.
            If Pago.forma_pago_id <> 0 AndAlso Not formas.Exists(Function(f) f.id = Pago.forma_pago_id) Then formas.Insert(0, Pago.Forma_pago)
            With cbxFormaPago
                .DisplayMember = "nombre"
                .ValueMember = "id"
                .DataSource = formas
                ' For a payment with no form, the combo keeps the first item of the list selected.
                If Pago.forma_pago_id <> 0 Then .SelectedValue = Pago.forma_pago_id
                .Enabled = PermitirCambiarFormaPago AndAlso Not SoloLectura
            End With
            txtImporte.Text = Math.Abs(ImporteInicial).ToString("0.00")
            txtImporte.Enabled = PermitirCambiarImporte AndAlso Not SoloLectura

            ' Card
            With cbxTarjeta
                .DisplayMember = "nombre"
                .ValueMember = "id"
                .DataSource = EntidadBase.ListaSQL(Of tarjeta_cobro)(Nothing, "SELECT * FROM tarjeta_cobro ORDER BY nombre")
                ' After binding, no card is left preselected, so FaltaDato makes the user pick
                ' one.
                .SelectedIndex = -1
                If Pago.PagoTarjeta.tarjeta_cobro_id <> 0 Then .SelectedValue = Pago.PagoTarjeta.tarjeta_cobro_id
            End With
            ' The stored lot is clamped to 0..Maximum, because a NumericUpDown throws when Value
            ' falls outside its range.
            nudLote.Value = Math.Max(0, Math.Min(nudLote.Maximum, Pago.PagoTarjeta.lote))
            txtCupon.Text = If(Pago.PagoTarjeta.cupon = 0, "", CStr(Pago.PagoTarjeta.cupon))
            ' A stored instalment count of 0 takes the constructor's Cuotas; the result is clamped
            ' to 1..Maximum.
            nudCuotasTarjeta.Value = Math.Max(1, Math.Min(nudCuotasTarjeta.Maximum, If(Pago.PagoTarjeta.cuotas = 0, Cuotas, Pago.PagoTarjeta.cuotas)))
            dtpFechaCupon.Value = If(Pago.PagoTarjeta.fecha = Date.MinValue, Fecha, Pago.PagoTarjeta.fecha)
            ' Current account
            nudCuotasCtaCte.Value = Math.Max(1, Math.Min(nudCuotasCtaCte.Maximum, If(Pago.PagoCtaCte.cuotas = 0, Cuotas, Pago.PagoCtaCte.cuotas)))
            ' The default due date is one month after Fecha. AddMonths moves to the same day of
            ' the next month, or to that month's last day when the day does not exist there (31 →
            ' 30).
            dtpVencimientoCtaCte.Value = If(Pago.PagoCtaCte.vencimiento = Date.MinValue, Fecha.AddMonths(1), Pago.PagoCtaCte.vencimiento)
            txtInteres.Text = Pago.PagoCtaCte.interes.ToString("0.00")
            ' The current-account comprobante is edited in txtNroTarjeta and saved from it in
            ' Aceptar.
            txtNroTarjeta.Text = Pago.PagoCtaCte.comprobante
            ' Cheque
            Dim ch = Pago.Cheque
            txtBanco.Text = ch.banco
            txtNroCheque.Text = ch.nro_cheque
            txtPertenece.Text = ch.pertenece
            dtpEmision.Value = If(ch.fecha_emision = Date.MinValue, Fecha, ch.fecha_emision)
            ' As with the issue date, a cheque with no stored date shows Fecha.
            dtpVencimientoCheque.Value = If(ch.vencimiento = Date.MinValue, Fecha, ch.vencimiento)
            ' Withholding
            txtNroRetencion.Text = Pago.PagoRetencion.nro_retencion
            txtImporteNeto.Text = Pago.PagoRetencion.importe_neto.ToString("0.00")
            With cbxRetencion
                .DisplayMember = "nombre"
                .ValueMember = "id"
                .DataSource = EntidadBase.ListaSQL(Of retencion)(Nothing, "SELECT * FROM retencion ORDER BY nombre")
                ' Unlike the card combo, the selection is not cleared, so a payment with no
                ' withholding starts with the first one listed.
                If Pago.PagoRetencion.retencion_id <> 0 Then .SelectedValue = Pago.PagoRetencion.retencion_id
            End With
            ' Banknotes
            dgvBilletes.Rows.Clear()
            For Each b In Pago.v_lst_Billete
                dgvBilletes.Rows.Add(b.denominacion, b.numero)
            Next
            Cargando = False
            ' The change events were suppressed during the load, so the panel for the selected
            ' form is shown once explicitly here.
            MostrarPanel()
            ' In read-only mode Aceptar is disabled; the payment form and amount were disabled
            ' above, and the other fields stay editable but cannot be saved.
            If SoloLectura Then btnAceptar.Enabled = False
        End Sub

        Private Function TipoSeleccionado() As String
            If cbxFormaPago.SelectedItem Is Nothing Then Return ""
            ' The tipo is lowercased so the Contains checks in MostrarPanel, FaltaDato and Aceptar
            ' match it; with nothing selected, "" makes them all False.
            Return CType(cbxFormaPago.SelectedItem, forma_pago).tipo.ToLower
        End Function

        Private Function EsMonedaExtranjera() As Boolean
            If cbxFormaPago.SelectedItem Is Nothing Then Return False
            ' The check is true only for a payment form whose moneda_id is above 1.
            Return CType(cbxFormaPago.SelectedItem, forma_pago).moneda_id > 1
        End Function

        ''' <summary>Shows the data panel of the selected payment form's kind.</summary>
        Private Sub MostrarPanel()
            ' Panels are chosen by substring, so a tipo such as "tarjeta credito" shows the card
            ' panel. Banknotes also need cash in a currency whose moneda_id is above 1.
            Dim tipo = TipoSeleccionado()
            gbxTarjeta.Visible = tipo.Contains("tarjeta")
            gbxCtaCte.Visible = tipo.Contains("cta cte")
            gbxCheque.Visible = tipo.Contains("cheque")
            gbxRetencion.Visible = tipo.Contains("retencion")
            gbxBilletes.Visible = tipo.Contains("efectivo") AndAlso EsMonedaExtranjera()
        End Sub

        Private Sub cbxFormaPago_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxFormaPago.SelectedIndexChanged
            ' During Load, Cargando is True and MostrarPanel is called once at the end instead.
            If Not Cargando Then MostrarPanel()
        End Sub

        ''' <summary>The message for the first missing datum; "" when all is there.</summary>
        Private Function FaltaDato(ByVal importe As Decimal) As String
            ' The checks run in order and the first one that fails gives the message, so the user
            ' fixes one thing at a time.
            If cbxFormaPago.SelectedItem Is Nothing Then Return "Seleccione la forma de pago."
            If importe <= 0 Then Return "Ingrese un importe mayor a cero."
            ' A payment ticked as vuelto must use a payment form whose tipo contains efectivo.
            If chkVuelto.Checked AndAlso Not TipoSeleccionado().Contains("efectivo") Then Return "El vuelto se da en efectivo."
            If Not ValidarDatos Then Return ""
            Dim tipo = TipoSeleccionado()
            ' The branch order matches btnAceptar_Click, so the data checked is the data saved. A
            ' current-account payment has nothing to check here.
            If tipo.Contains("tarjeta") Then
                If cbxTarjeta.SelectedValue Is Nothing Then Return "Seleccione la tarjeta."
                If nudLote.Value = 0 Then Return "Ingrese el número de lote."
                Dim cupon As Integer
                ' The coupon must parse as a non-zero integer; text or blank is rejected.
                If Not Integer.TryParse(txtCupon.Text, cupon) OrElse cupon = 0 Then Return "Ingrese el número de cupón."
            ElseIf tipo.Contains("cheque") Then
                If txtBanco.Text.Trim = "" OrElse txtNroCheque.Text.Trim = "" Then Return "Ingrese el banco y el número del cheque."
            ElseIf tipo.Contains("retencion") Then
                Dim neto As Decimal
                If txtNroRetencion.Text.Trim = "" OrElse cbxRetencion.SelectedValue Is Nothing OrElse Not Decimal.TryParse(txtImporteNeto.Text, neto) OrElse neto = 0 Then
                    Return "Ingrese el número, el tipo y el importe neto de la retención."
                End If
            ElseIf gbxBilletes.Visible Then
                ' EndEdit commits the cell being typed in, so its value is counted in the sum.
                dgvBilletes.EndEdit()
                Dim suma As Decimal = 0
                For Each fila As DataGridViewRow In dgvBilletes.Rows
                    ' Val turns non-numeric text into 0, and the empty new row is skipped.
                    ' Example: notes of 100, 100 and 50 match an amount of 250.
                    If Not fila.IsNewRow Then suma += CDec(Val(fila.Cells(0).Value & ""))
                Next
                ' The sum must equal the typed amount exactly; that amount is always positive
                ' because the box shows the absolute value.
                If suma <> importe Then Return "La suma de los billetes (" & suma & ") no coincide con el importe."
            End If
            Return ""
        End Function

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Dim importe As Decimal
            ' If parsing fails, importe stays 0 and FaltaDato reports that the amount must be
            ' above zero.
            Decimal.TryParse(txtImporte.Text, importe)
            Dim falta = FaltaDato(importe)
            If falta <> "" Then
                MessageBox.Show(falta, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim fp = CType(cbxFormaPago.SelectedItem, forma_pago)
            Dim tipo = TipoSeleccionado()
            Pago.forma_pago_id = fp.id
            Pago.Forma_pago = fp
            ' Example: with ImporteInicial -250 and 200 typed, the amount saved is -200; when
            ' EsVuelto is set it stays positive at 200.
            Pago.importe = If(ImporteInicial < 0 AndAlso Not EsVuelto, -importe, importe)
            Pago.vuelto = chkVuelto.Checked
            ' An existing payment keeps its original timestamp; only a new one gets the current
            ' date and time.
            If Pago.fechahora = Date.MinValue Then Pago.fechahora = ClsMain.FechaHora
            If tipo.Contains("tarjeta") Then
                With Pago.PagoTarjeta
                    .tarjeta_cobro_id = CInt(cbxTarjeta.SelectedValue)
                    .lote = CInt(nudLote.Value)
                    .cupon = CInt(Val(txtCupon.Text))
                    .cuotas = CInt(nudCuotasTarjeta.Value)
                    .fecha = dtpFechaCupon.Value.Date
                    ' A lot is built only when the payment has no stored lot, from this lot
                    ' number, the coupon date, the card and the session branch.
                    ' ClsFacturaVta.PersistirLotesTarjetas later stores it and gives the payment
                    ' its id.
                    If .lote_id = 0 Then
                        .Lote_ = New lote With {.nro_lote = CInt(nudLote.Value), .fecha = dtpFechaCupon.Value.Date, .tarjeta_cobro_id = Pago.PagoTarjeta.tarjeta_cobro_id,
                                                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id}
                    End If
                End With
            ElseIf tipo.Contains("cta cte") Then
                With Pago.PagoCtaCte
                    .cuotas = CInt(nudCuotasCtaCte.Value)
                    .vencimiento = dtpVencimientoCtaCte.Value.Date
                    ' Val turns non-numeric interest into 0.
                    .interes = CDec(Val(txtInteres.Text))
                    .comprobante = txtNroTarjeta.Text.Trim
                End With
            ElseIf tipo.Contains("cheque") Then
                Dim ch = Pago.Cheque
                ch.banco = txtBanco.Text.Trim
                ch.nro_cheque = txtNroCheque.Text.Trim
                ch.pertenece = txtPertenece.Text.Trim
                ch.fecha_emision = dtpEmision.Value.Date
                ch.vencimiento = dtpVencimientoCheque.Value.Date
                ' The cheque takes the typed positive amount, not the signed payment amount.
                ch.importe = importe
                ' The same cheque is also set on the movement, because
                ' ClsFacturaVta.PersistirDetallePago takes it from there when Pago.Cheque reports
                ' no loaded data.
                Pago.ChequeMovimiento.Cheque = ch
            ElseIf tipo.Contains("retencion") Then
                With Pago.PagoRetencion
                    .nro_retencion = txtNroRetencion.Text.Trim
                    .retencion_id = CInt(cbxRetencion.SelectedValue)
                    .importe_neto = CDec(Val(txtImporteNeto.Text))
                End With
            ElseIf gbxBilletes.Visible Then
                Dim lst As New List(Of billete)
                For Each fila As DataGridViewRow In dgvBilletes.Rows
                    If fila.IsNewRow Then Continue For
                    lst.Add(New billete With {.denominacion = CDec(Val(fila.Cells(0).Value & "")), .numero = CStr(fila.Cells(1).Value & "")})
                Next
                ' The banknote list is replaced as a whole, so rows removed from the grid are
                ' dropped from the payment.
                Pago.v_lst_Billete = lst
            End If
            ' The caller reads the edited payment from Tag after DialogResult OK.
            Tag = Pago
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            ' Pago is written only in btnAceptar_Click, so cancelling leaves it unchanged.
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
