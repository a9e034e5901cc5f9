Namespace Global.modTesoreria
    ''' <summary>
    ''' Liquidates (pays) a supplier payment order: the user adds payment lines (a payment form
    ''' that applies to suppliers and an amount) until they add up to the order; Confirmar posts
    ''' the payment and marks the order liquidated (DialogResult OK).
    ''' </summary>
    Public Class FrmLiquidacionOrden
        ''' <summary>
        ''' Cls owns the transaction for the whole liquidation: IniciarTrn opens it, and gettrn is
        ''' then used to commit it or roll it back in btnConfirmar_Click.
        ''' </summary>
        Private ReadOnly Cls As New ClsPagosProveedores
        Private ReadOnly Orden As orden_pago
        Private ReadOnly bgsPagos As New BindingSource
        ''' <summary>
        ''' The grid shows this list through bgsPagos. Its sum, set against Orden.importe, drives
        ''' Pendiente, the amount suggested in txtImporte and whether Confirmar is enabled.
        ''' </summary>
        Private ReadOnly Pagos As New List(Of PagoLiquidacion)

        ''' <summary>A payment line of the liquidation.</summary>
        Public Class PagoLiquidacion
            Public Property FormaPago As String
            Public Property cuenta_id As Integer
            Public Property moneda_id As Integer
            Public Property Importe As Decimal
        End Class

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal orden As orden_pago)
            InitializeComponent()
            Me.Orden = orden
            dgvPagos.AutoGenerateColumns = False
            ' The chain is list → BindingSource → grid. A List(Of T) raises no change events, so
            ' after each change ActualizarTotales calls ResetBindings to redraw the grid.
            bgsPagos.DataSource = Pagos
            dgvPagos.DataSource = bgsPagos
        End Sub

        Private Sub FrmLiquidacionOrden_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            lblOrden.Text = "Orden de Pago Nro.: " & Orden.nro_orden
            lblProveedor.Text = "Proveedor: " & Orden.Proveedor.v_ProveedorAyN
            lblTotal.Text = String.Format("Total: {0:c}", Orden.importe)
            Dim formas = ClsEnumerados.Instancia.Formas_Pago
            With cbxFormaPago
                .DisplayMember = "nombre"
                .ValueMember = "id"
                ' Only payment forms whose aplicable contains PROVEEDOR (ignoring case) and whose
                ' tipo is not ANTICIPO are offered.
                .DataSource = formas.Where(Function(fp) fp.aplicable.ToUpper.Contains("PROVEEDOR") AndAlso fp.tipo <> "ANTICIPO").ToList
            End With
            ' For an order already liquidated, adding is disabled, and ActualizarTotales also
            ' keeps Confirmar disabled through Orden.liquidada.
            If Orden.liquidada Then
                MessageBox.Show("La orden ya fue liquidada.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnAgregar.Enabled = False
            End If
            ActualizarTotales()
        End Sub

        ''' <summary>
        ''' Example: an order of 1000 with lines of 600 and 300 leaves 100 pending; with no lines
        ''' the whole amount is pending.
        ''' </summary>
        Private Function Pendiente() As Decimal
            Return Orden.importe - Pagos.Sum(Function(p) p.Importe)
        End Function

        Private Sub ActualizarTotales()
            ' The next amount is prefilled with what is still owed, so pressing Agregar pays off
            ' the rest; Math.Max keeps a negative remainder from being shown.
            txtImporte.Text = Math.Max(Pendiente(), 0).ToString("0.00")
            lblPendiente.Text = String.Format("Pendiente: {0:c}", Pendiente())
            ' Confirm needs at least one line, a sum exactly equal to the order amount (decimal
            ' equality, no tolerance) and an order not yet liquidated.
            btnConfirmar.Enabled = Pagos.Count > 0 AndAlso Pendiente() = 0 AndAlso Not Orden.liquidada
            bgsPagos.ResetBindings(False)
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            Dim importe As Decimal
            If cbxFormaPago.SelectedItem Is Nothing OrElse Not Decimal.TryParse(txtImporte.Text, importe) OrElse importe <= 0 Then
                MessageBox.Show("Seleccione la forma de pago e ingrese un importe válido.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Example: with 100 pending, an amount of 150 is rejected and nothing is added.
            If importe > Pendiente() Then
                MessageBox.Show("El importe supera lo pendiente de la orden.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim fp = CType(cbxFormaPago.SelectedItem, forma_pago)
            ' The account and currency are copied from the payment form now; on confirmation each
            ' line becomes a ledger credit in that account and currency.
            Pagos.Add(New PagoLiquidacion With {.FormaPago = fp.nombre, .cuenta_id = fp.cuenta_id, .moneda_id = fp.moneda_id, .Importe = importe})
            ActualizarTotales()
        End Sub

        Private Sub btnQuitar_Click(sender As Object, e As EventArgs) Handles btnQuitar.Click
            If bgsPagos.Current IsNot Nothing Then
                ' Remove finds the object by reference, so the row under the grid's cursor is the
                ' one taken out.
                Pagos.Remove(CType(bgsPagos.Current, PagoLiquidacion))
                ActualizarTotales()
            End If
        End Sub

        Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
            If MessageBox.Show("¿Confirma la liquidación de la orden " & Orden.nro_orden & "?", "Liquidar Orden", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
            Cls.IniciarTrn()
            Try
                ' Each line becomes a libro_diario with its amount as haber, its account and its
                ' currency; LiquidarOrden runs inside the open transaction.
                Cls.LiquidarOrden(Orden, Pagos.Select(Function(p) New libro_diario With {.cuenta_id = p.cuenta_id, .haber = p.Importe, .moneda_id = p.moneda_id}).ToList)
                Cls.gettrn.Commit()
                MessageBox.Show("La orden se liquidó correctamente.", "Liquidar Orden", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' OK tells the caller that the order was liquidated.
                DialogResult = DialogResult.OK
                Close()
            Catch ex As Exception
                Cls.gettrn.Rollback()
                ' The rollback undoes only the database writes; the flag on the order object is
                ' set back by hand, so the form still treats the order as unpaid and a retry is
                ' possible.
                Orden.liquidada = False
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
