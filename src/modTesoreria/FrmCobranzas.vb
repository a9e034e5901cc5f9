Namespace Global.modTesoreria
    ''' <summary>
    ''' A new receipt of a customer (conciliated or test): the user ticks the instalments to
    ''' collect (the amount to take from each can be lowered), adds the payments through FrmPago
    ''' and confirms. The payments must cover the instalments; with permitirACuenta what they
    ''' exceed is credited to the customer's current account on account. The receipt is saved and
    ''' posted in one transaction and the form closes with DialogResult OK.
    ''' </summary>
    Public Class FrmCobranzas
        ''' <summary>
        ''' Carries the customer, the receipt being built, the loaded instalments and the
        ''' transaction.
        ''' </summary>
        Private ReadOnly Cls As New ClsCobranzas
        Private ReadOnly Conciliado As Boolean
        ''' <summary>
        ''' When given, instalments whose voucher equals its nro_factura start ticked.
        ''' </summary>
        Private ReadOnly FacturaInicial As factura
        Private ReadOnly PermitirACuenta As Boolean
        Private ReadOnly SoloVencidas As Boolean
        ''' <summary>
        ''' The payments grid binds through this source because the receipt's payment list raises no
        ''' change events. ActualizarTotales calls ResetBindings after each add or remove.
        ''' </summary>
        Private ReadOnly bgsPagos As New BindingSource

        Public Sub New(ByVal cliente As cliente, ByVal conciliado As Boolean, ByVal sesion As ClsVariablesSesion, Optional ByVal factura As factura = Nothing,
                       Optional ByVal permitirACuenta As Boolean = True, Optional ByVal permitirModificarImporte As Boolean = True,
                       Optional ByVal soloVencidas As Boolean = False)
            InitializeComponent()
            Cls.Cliente = cliente
            Me.Conciliado = conciliado
            FacturaInicial = factura
            Me.PermitirACuenta = permitirACuenta
            Me.SoloVencidas = soloVencidas
            colACobrar.ReadOnly = Not permitirModificarImporte
            dgvCuotas.AutoGenerateColumns = False
            dgvPagos.AutoGenerateColumns = False
        End Sub

        Private Sub FrmCobranzas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Text = "Recibo de " & Cls.Cliente.AyN & If(Conciliado, "", " (prueba)")
            ' A fresh receipt is built on every load, with no lines or payments yet.
            Cls.Recibo = New recibo With {.cliente_id = Cls.Cliente.id, .conciliado = Conciliado, .tipo = "X", .tipo_recibo = "COBRANZA",
                                          .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id, .usuario_id = ClsVariablesSesion.Instancia.Usuario.id}
            ' The number shown is computed again at confirmation, so this one is only a preview.
            lblNroRecibo.Text = "Recibo Nro.: " & NroRecibo()
            Cls.CargarCuotas(True, Nothing, Conciliado)
            ' Here SoloVencidas keeps instalments due today (<=), and settled ones (v_Importe 0)
            ' are dropped.
            Dim cuotas = Cls.lst_LibroDiario.FindAll(Function(l) l.v_Importe > 0 AndAlso (Not SoloVencidas OrElse l.vencimiento.Date <= ClsMain.FechaHoy))
            dgvCuotas.DataSource = cuotas
            For Each fila As DataGridViewRow In dgvCuotas.Rows
                Dim ld = CType(fila.DataBoundItem, libro_diario)
                ' The amount to collect starts at the full amount owed; colACobrar is read-only
                ' unless permitirModificarImporte.
                fila.Cells(colACobrar.Index).Value = ld.v_Importe
                fila.Cells(colSeleccion.Index).Value = FacturaInicial IsNot Nothing AndAlso ld.comprobante = FacturaInicial.nro_factura
            Next
            bgsPagos.DataSource = Cls.Recibo.lst_Pago
            dgvPagos.DataSource = bgsPagos
            ActualizarTotales()
        End Sub

        Private Function NroRecibo() As String
            ' Branch number padded to 4 digits, then the number from ReturnLastNro padded to 8.
            ' With branch 3 and 125 the result is "0003-00000125".
            Return CStr(ClsVariablesSesion.Instancia.Sucursal.nro).PadLeft(4, "0"c) & "-" & Cls.Recibo.ReturnLastNro.ToString.PadLeft(8, "0"c)
        End Function

        ''' <summary>
        ''' Sums the amount to collect of ticked rows only. Val turns empty or non-numeric text into
        ''' 0.
        ''' </summary>
        Private Function TotalCuotas() As Decimal
            Dim t As Decimal = 0
            For Each fila As DataGridViewRow In dgvCuotas.Rows
                If CBool(If(fila.Cells(colSeleccion.Index).Value, False)) Then t += CDec(Val(fila.Cells(colACobrar.Index).Value & ""))
            Next
            Return t
        End Function

        Private Function TotalPagos() As Decimal
            Return Cls.Recibo.lst_Pago.Sum(Function(p) p.ImportePesos)
        End Function

        Private Sub ActualizarTotales()
            lblTotalCuotas.Text = String.Format("Cuotas: {0:c}", TotalCuotas())
            lblTotalPagos.Text = String.Format("Pagos: {0:c}", TotalPagos())
            ' A positive difference is what the payments exceed the instalments by. That is the
            ' amount Confirmar credits on account.
            lblDiferencia.Text = String.Format("Diferencia: {0:c}", TotalPagos() - TotalCuotas())
            bgsPagos.ResetBindings(False)
        End Sub

        Private Sub dgvCuotas_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvCuotas.CurrentCellDirtyStateChanged
            ' Commits a tick as soon as it is clicked. Otherwise CellValueChanged, and so the
            ' totals, would wait until the cell is left.
            If dgvCuotas.IsCurrentCellDirty Then dgvCuotas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub dgvCuotas_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCuotas.CellValueChanged
            If e.RowIndex < 0 Then Exit Sub
            If e.ColumnIndex = colACobrar.Index Then
                Dim ld = CType(dgvCuotas.Rows(e.RowIndex).DataBoundItem, libro_diario)
                Dim v = CDec(Val(dgvCuotas.Rows(e.RowIndex).Cells(colACobrar.Index).Value & ""))
                ' An amount of zero or less, or above what is owed, is reset to the full amount.
                ' If 500 is owed, typing 0 or 700 gives 500. The reset raises this event again
                ' with a valid value, which then only refreshes the totals.
                If v <= 0 OrElse v > ld.v_Importe Then dgvCuotas.Rows(e.RowIndex).Cells(colACobrar.Index).Value = ld.v_Importe
            End If
            ActualizarTotales()
        End Sub

        Private Sub btnAgregarPago_Click(sender As Object, e As EventArgs) Handles btnAgregarPago.Click
            ' The uncovered part of the ticked instalments, never negative, is handed to FrmPago
            ' as the amount it offers.
            Dim resto = Math.Max(TotalCuotas() - TotalPagos(), 0)
            Dim frm As New FrmPago(ClsVariablesSesion.Instancia, False, resto, New pago, ClsMain.FechaHoy, True, 1, Cls.Cliente)
            frm.ComprobanteFormaPago = "RECIBO"
            frm.Conciliado = Conciliado
            If frm.ShowDialog = DialogResult.OK Then
                ' The payment FrmPago returns in Tag joins the receipt's list.
                Cls.Recibo.lst_Pago.Add(CType(frm.Tag, pago))
                ActualizarTotales()
            End If
        End Sub

        Private Sub btnQuitarPago_Click(sender As Object, e As EventArgs) Handles btnQuitarPago.Click
            If bgsPagos.Current IsNot Nothing Then
                ' Removes the payment under the grid's current row, if there is one.
                Cls.Recibo.lst_Pago.Remove(CType(bgsPagos.Current, pago))
                ActualizarTotales()
            End If
        End Sub

        Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
            Dim cuotas = TotalCuotas()
            Dim pagos = TotalPagos()
            If pagos = 0 Then
                MessageBox.Show("Agregue al menos un pago.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Checks run in order: no payment, too little, then too much without permission to
            ' credit on account.
            If pagos < cuotas Then
                MessageBox.Show("Los pagos no cubren las cuotas seleccionadas.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If pagos > cuotas AndAlso Not PermitirACuenta Then
                MessageBox.Show("Los pagos superan las cuotas seleccionadas.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If MessageBox.Show(String.Format("¿Confirma el recibo por {0:c}?", pagos), "Recibo", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

            With Cls.Recibo
                ' Lines are rebuilt from the grid on every confirmation, so a try after a failed
                ' save doesn't add them twice.
                .lst_ReciboLinea.Clear()
                .nro_recibo = NroRecibo()
                .fechahora = ClsMain.FechaHora
                .observaciones = txtObservaciones.Text
            End With
            For Each fila As DataGridViewRow In dgvCuotas.Rows
                If Not CBool(If(fila.Cells(colSeleccion.Index).Value, False)) Then Continue For
                Dim ld = CType(fila.DataBoundItem, libro_diario)
                Cls.AgregarCuotaARecibo(ld)
                ' Relies on AgregarCuotaARecibo having appended the instalment's line last. Its
                ' amount is then replaced by the amount to collect typed for that row.
                Cls.Recibo.lst_ReciboLinea.Last.importe = CDec(Val(fila.Cells(colACobrar.Index).Value & ""))
            Next
            If pagos > cuotas Then
                ' The excess goes to the first current account, or to account 0 when there are
                ' none. With 800 in instalments and 1000 paid, a 200 line carries the receipt's
                ' own number.
                Dim cuenta = ClsCobranzas.CuentasCorrientes.DefaultIfEmpty(0).First
                Cls.Recibo.lst_ReciboLinea.Add(New recibo_linea With {.cuenta_id = cuenta, .comprobante = Cls.Recibo.nro_recibo, .cuota = 1,
                                                                      .vencimiento = ClsMain.FechaHoy, .importe = pagos - cuotas})
            End If

            ' Saving and posting run in the transaction opened here, and only this method commits
            ' or rolls it back.
            Cls.IniciarTrn()
            Try
                Cls.PersistirCobranza(True)
                Cls.gettrn.Commit()
                MessageBox.Show("Se generó el recibo " & Cls.Recibo.nro_recibo, "Recibo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The saved receipt goes back to the caller in Tag.
                Tag = Cls.Recibo
                DialogResult = DialogResult.OK
                Close()
            Catch ex As Exception
                Cls.gettrn.Rollback()
                ' Clears the id the failed save may have set. The form stays open for another try.
                Cls.Recibo.id = 0
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
