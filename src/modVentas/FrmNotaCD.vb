Namespace Global.modVentas
    ''' <summary>
    ''' A credit or debit note by concept: service (concept) lines with their amounts and the
    ''' payments that settle it (by default the current account, which follows the total).
    ''' Made for an invoice (its customer, reconciled flag and lines to link) or, through a
    ''' subclass that fills Cls.Factura, free for a customer. New(factura) edits only the payments
    ''' of a stored note. Credit-note lines carry negative prices. Saving issues the note
    ''' (ClsFacturaVta.PersistirNotaCD) in one transaction and closes with OK.
    ''' </summary>
    Public Class FrmNotaCD
        ''' <summary>
        ''' Protected so a subclass can fill Cls.Factura and call ActualizarTotales itself.
        ''' </summary>
        Protected Cls As New ClsFacturaVta
        Protected bgsLineas As New BindingSource
        Protected bgsPagos As New BindingSource
        ''' <summary>
        ''' Set only by New(factura). In that mode the data and lines groups are disabled and the
        ''' point-of-sale handler does nothing. Saving then keeps the stored type and number and
        ''' calls PersistirFacturaSoloPagos.
        ''' </summary>
        Private soloPagos As Boolean
        ''' <summary>
        ''' True unless the invoice constructor passes False. Load uses it to enable the instalments
        ''' box for new notes.
        ''' </summary>
        Private nuevaDeuda As Boolean = True

        ''' <summary>The form alone; the caller (a subclass) fills Cls.Factura.</summary>
        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' A note of tipo ("CREDITO" or "DEBITO") for an invoice. nuevaDeuda lets its current-account
        ''' payment be split into instalments (for a debit).
        ''' </summary>
        Public Sub New(ByVal tipo As String, ByVal fac As factura, ByVal conciliado As Boolean, ByVal sesion As ClsVariablesSesion, ByVal nuevaDeuda As Boolean)
            Me.New()
            Me.nuevaDeuda = nuevaDeuda
            ' The invoice the note refers to, kept apart from the note itself in Cls.Factura.
            Cls.FacturaDeNota = fac
            With Cls.Factura
                .EstadoFila = "N"
                ' For example, tipo "credito" gives "NOTA DE CREDITO", the exact text EsCredito
                ' compares against.
                .tipo_factura = "NOTA DE " & tipo.ToUpper
                .Entidad = fac.Entidad
                .entidad_id = fac.entidad_id
                .conciliado = conciliado
                .Sucursal = sesion.Sucursal
                .sucursal_id = sesion.Sucursal.id
                .Usuario = sesion.Usuario
                .usuario_id = sesion.Usuario.id
                .observacion = "Nota de " & tipo.ToLower & " sobre " & fac.v_PrefijoTipoNro
            End With
        End Sub

        ''' <summary>Only the payments of a stored note are edited.</summary>
        Public Sub New(ByVal fac As factura)
            Me.New()
            soloPagos = True
            Cls.Factura = fac
        End Sub

        Protected ReadOnly Property EsCredito As Boolean
            Get
                ' Any other text, including a debit note or an empty type, counts as not credit,
                ' so its concept lines get positive prices.
                Return Cls.Factura.tipo_factura = "NOTA DE CREDITO"
            End Get
        End Property

        Private Sub FrmNotaCD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            dgvLineas.AutoGenerateColumns = False
            dgvPagos.AutoGenerateColumns = False
            With Cls.Factura
                ' An empty type shows "Nota". Otherwise the type is shown in proper case, for
                ' example "Nota De Credito".
                lblTitulo.Text = If(.tipo_factura = "", "Nota", StrConv(.tipo_factura, VbStrConv.ProperCase)) & " - " & .Entidad.AyN
                Text = lblTitulo.Text
                cbxTipo.DataSource = factura.getTipoDeFactura(ClsVariablesSesion.Instancia.Sucursal.Empresa.condicion_iva, .Entidad.iva, False, False, True, True).ToList
                With cbxPtoVta
                    .DisplayMember = "nombre"
                    .ValueMember = "id"
                    ' Only the session branch's points of sale with the same conciliado flag as
                    ' the note are listed, ordered by number.
                    .DataSource = EntidadBase.ListaSQL(Of pto_vta)(Nothing, "SELECT * FROM pto_vta WHERE sucursal_id=@p0 AND conciliado=@p1 ORDER BY nro",
                                                               ClsVariablesSesion.Instancia.Sucursal.id, Cls.Factura.conciliado)
                End With
                If .pto_vta_id > 0 Then cbxPtoVta.SelectedValue = .pto_vta_id
                With cbxFormaPago
                    .DisplayMember = "nombre"
                    .ValueMember = "id"
                    .DataSource = FormasDePago()
                End With
                txtObservacion.Text = .observacion
                ' A note without a date starts on today's session date.
                dtpFecha.Value = If(.fecha = Date.MinValue, ClsVariablesSesion.Instancia.FechaHoy, .fecha)
            End With
            If soloPagos Then
                cbxTipo.Text = Cls.Factura.tipo
                txtNroFact.Text = Cls.Factura.nro_factura
                gbxDatos.Enabled = False
                gbxLineas.Enabled = False
            Else
                ' A new note with no payments starts with a current-account payment.
                ' ActualizarTotales then lets AjustarPagoAutomatico keep it in step with the
                ' total.
                If Cls.Factura.lst_Pago.Count = 0 Then Cls.CrearPagoCuentaCorriente()
                nudCuotas.Enabled = nuevaDeuda
            End If
            bgsLineas.DataSource = Cls.Factura.lst_FacturaLinea
            dgvLineas.DataSource = bgsLineas
            bgsPagos.DataSource = Cls.Factura.lst_Pago
            dgvPagos.DataSource = bgsPagos
            ActualizarTotales()
        End Sub

        ''' <summary>The customer payment forms offered on this kind of note (on invoices when none is).</summary>
        Private Function FormasDePago() As List(Of forma_pago)
            Dim todas = EntidadBase.ListaSQL(Of forma_pago)(Nothing, "SELECT * FROM forma_pago WHERE UPPER(aplicable) LIKE '%CLIENTE%' ORDER BY orden, nombre")
            Dim deLaNota = todas.FindAll(Function(f) f.hasAdicional("comprobante", Cls.Factura.tipo_factura))
            ' If no customer form is tagged for this note kind, the forms tagged for invoices are
            ' offered instead.
            Return If(deLaNota.Count > 0, deLaNota, todas.FindAll(Function(f) f.hasAdicional("comprobante", "FACTURA")))
        End Function

        ''' <summary>
        ''' This runs when either the point of sale or the type changes. It shows the point number
        ''' padded to 4 digits and proposes the number from ReturnLastNro padded to 8. In
        ''' payments-only mode it does nothing, so the stored number is kept.
        ''' </summary>
        Private Sub cbxPtoVta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPtoVta.SelectedIndexChanged, cbxTipo.SelectedIndexChanged
            If soloPagos OrElse cbxPtoVta.SelectedItem Is Nothing Then Return
            Dim pto = CType(cbxPtoVta.SelectedItem, pto_vta)
            Cls.Factura.pto_vta_id = pto.id
            lblSuc.Text = modFunciones.FuncUtiles.CerosAIzq(pto.nro, 4)
            txtNroFact.Text = modFunciones.FuncUtiles.CerosAIzq(Cls.Factura.ReturnLastNro(Cls.Factura.sucursal_id, cbxTipo.Text, Cls.Factura.conciliado, pto.id), 8)
        End Sub

        ''' <summary>
        ''' The automatic payment is adjusted before interest is applied, and both happen before the
        ''' grids are reset. The grids and the totals therefore show the same figures.
        ''' </summary>
        Protected Sub ActualizarTotales()
            Cls.AjustarPagoAutomatico()
            Cls.AplicarInteresesCtaCte()
            bgsLineas.ResetBindings(False)
            bgsPagos.ResetBindings(False)
            Dim total = Cls.Factura.v_TotalFactura + Cls.Factura.lst_Pago.Sum(Function(p) p.v_Interes)
            Dim pagado = Cls.Factura.lst_Pago.Sum(Function(p) p.v_total)
            lblTotal.Text = String.Format("Total: {0:c}", total)
            ' The difference is paid minus total, so a shortfall is negative. For example, with a
            ' total of 1000 and 600 paid it shows -400 in red, and the amount box is prefilled
            ' with "400.00" so the next payment covers the rest.
            lblDiferencia.Text = String.Format("Diferencia: {0:c}", pagado - total)
            lblDiferencia.ForeColor = If(Math.Round(pagado - total, 2) = 0, Color.Green, Color.IndianRed)
            txtImporte.Text = Math.Round(total - pagado, 2).ToString("0.00")
        End Sub

        Private Function Diferencia() As Decimal
            ' Gives the same paid-minus-total figure as ActualizarTotales, rounded to the cent,
            ' without touching payments or controls. Saving needs it to be exactly 0.
            Return Math.Round(Cls.Factura.lst_Pago.Sum(Function(p) p.v_total) - (Cls.Factura.v_TotalFactura + Cls.Factura.lst_Pago.Sum(Function(p) p.v_Interes)), 2)
        End Function

        Private Sub btnAgregarConcepto_Click(sender As Object, e As EventArgs) Handles btnAgregarConcepto.Click
            Dim frm As New FrmServicios(ClsVariablesSesion.Instancia, "", Cls.Factura.conciliado, "", "")
            If frm.ShowDialog <> DialogResult.OK Then Return
            Dim serv = CType(frm.Tag, servicio)
            Dim imp As New modFunciones.FrmIngresar("Importe de " & serv.descripcion, "Importe", serv.importe, "D"c, 0, True, True)
            If imp.ShowDialog <> DialogResult.OK Then Return
            ' Abs makes the sign depend only on the note kind. On a credit note, typing 150 or
            ' -150 both give a price of -150.
            Dim importe = Math.Abs(CDec(imp.Tag))
            Dim fl As New factura_linea With {.EstadoFila = "N", .Servicio = serv, .servicio_id = serv.id, .descripcion = serv.descripcion,
                                              .cantidad = 1, .moneda_id = 1, .precio = If(EsCredito, -importe, importe),
                                              .iva = If(Cls.Factura.conciliado, serv.iva, 0D), .Factura = Cls.Factura}
            Cls.Factura.lst_FacturaLinea.Add(fl)
            ActualizarTotales()
        End Sub

        Private Sub btnQuitarConcepto_Click(sender As Object, e As EventArgs) Handles btnQuitarConcepto.Click
            If bgsLineas.Current Is Nothing Then Return
            Cls.Factura.lst_FacturaLinea.Remove(CType(bgsLineas.Current, factura_linea))
            ActualizarTotales()
        End Sub

        Private Sub btnAgregarPago_Click(sender As Object, e As EventArgs) Handles btnAgregarPago.Click
            If cbxFormaPago.SelectedItem Is Nothing OrElse Not IsNumeric(txtImporte.Text) Then Return
            Dim fp = CType(cbxFormaPago.SelectedItem, forma_pago)
            Dim p As New pago With {.Forma_pago = fp, .forma_pago_id = fp.id, .Factura = Cls.Factura}
            ' txtImporte is in pesos. Payment forms in another currency (moneda_id above 1)
            ' convert it through CotizarDePeso and round to the cent.
            p.importe = If(fp.moneda_id > 1, Math.Round(fp.Moneda.CotizarDePeso(CDec(txtImporte.Text)), 2), CDec(txtImporte.Text))
            ' A current-account payment takes its instalments from nudCuotas and its due date from
            ' Cls.get_LastDay, as on the invoice screen.
            If fp.tipo = "CTA CTE" Then
                p.PagoCtaCte.cuotas = CInt(nudCuotas.Value)
                p.PagoCtaCte.vencimiento = Cls.get_LastDay
            End If
            Cls.Factura.lst_Pago.Add(p)
            ActualizarTotales()
        End Sub

        Private Sub btnQuitarPago_Click(sender As Object, e As EventArgs) Handles btnQuitarPago.Click
            If bgsPagos.Current Is Nothing Then Return
            Cls.Factura.lst_Pago.Remove(CType(bgsPagos.Current, pago))
            ActualizarTotales()
        End Sub

        Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
            If Cls.Factura.lst_FacturaLinea.Count = 0 Then
                MessageBox.Show("Agregue al menos un concepto.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' Payments must match the line total plus payment interest to the cent. For example, a
            ' leftover of 0.004 rounds to 0 and is accepted.
            If Diferencia() <> 0 Then
                MessageBox.Show("Existe una diferencia de " & Diferencia() & ". Debe ser cero para poder guardar.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' Payments-only mode keeps the stored point of sale, so a selection is needed only for
            ' new notes.
            If Not soloPagos AndAlso cbxPtoVta.SelectedItem Is Nothing Then
                MessageBox.Show("Indique el punto de venta.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            If Not Cls.VerificarConfiguracionCuentaContable(Nothing) Then Return
            If MessageBox.Show("¿Confirma la " & Cls.Factura.tipo_factura.ToLower & " por " & String.Format("{0:c}", Cls.Factura.v_TotalFactura) & "?", "Confirmar",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
            With Cls.Factura
                If Not soloPagos Then
                    .fecha = dtpFecha.Value.Date
                    .vencimiento = .fecha
                    .tipo = cbxTipo.Text
                    .pto_vta_id = CInt(cbxPtoVta.SelectedValue)
                    ' For example, point of sale number 3 with "125" typed gives "0003-00000125".
                    .nro_factura = modFunciones.FuncUtiles.CerosAIzq(CType(cbxPtoVta.SelectedItem, pto_vta).nro, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(txtNroFact.Text, 8)
                End If
                .observacion = txtObservacion.Text
            End With
            Dim ok As Boolean = False
            ' Both save paths run in one transaction. On an error it rolls back, reports the
            ' message and leaves the form open with its data.
            Cls.IniciarTrn()
            Try
                If soloPagos Then
                    Cls.PersistirFacturaSoloPagos()
                Else
                    Cls.PersistirNotaCD()
                End If
                Cls.gettrn.Commit()
                ok = True
            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show("Ha ocurrido un error al intentar guardar los datos." & vbNewLine & ex.Message)
            End Try
            If ok Then
                MessageBox.Show("Se guardó la " & Cls.Factura.tipo_factura.ToLower & " " & Cls.Factura.nro_factura & ".", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = DialogResult.OK
                Close()
            End If
        End Sub

        Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
            Close()
        End Sub
    End Class
End Namespace
