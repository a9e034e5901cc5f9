Namespace Global.modVentas
    ''' <summary>
    ''' A wholesale invoice from stock: products are added by code (or picked from the product
    ''' list) with a quantity, and that many units in stock in the chosen deposit go on the
    ''' invoice at the customer's price; it is paid on current account (in the instalments given)
    ''' or in cash. Saving (ClsFacturaVta.PersistirFacturaExistencia) takes the units out of stock
    ''' and closes with OK. conciliado False makes a test invoice.
    ''' </summary>
    Public Class FrmFacturaExistencia
        ''' <summary>
        ''' Holds the invoice being built (Cls.Factura) and the transaction opened by IniciarTrn and
        ''' read through gettrn when saving.
        ''' </summary>
        Private ReadOnly Cls As New ClsFacturaVta
        ''' <summary>
        ''' The voucher kind. Only payment forms whose adicional "comprobante" matches it are
        ''' offered.
        ''' </summary>
        Private ReadOnly comprobante As String
        ''' <summary>
        ''' When True, each invoice line is tied to one stock unit of the chosen deposit, and the
        ''' quantity asked for is checked against the units free. When False, lines carry no stock
        ''' unit and no check is made.
        ''' </summary>
        Private ReadOnly descontarStock As Boolean
        Private ReadOnly deposito As deposito
        ''' <summary>
        ''' Binds the lines grid to Cls.Factura.lst_FacturaLinea. ActualizarTotal resets it after
        ''' every add or removal so the grid re-reads the list.
        ''' </summary>
        Private ReadOnly bgsLineas As New BindingSource

        ''' <summary>
        ''' comprobante is the voucher's kind (FACTURA); descontarStock takes whole units from the
        ''' deposit; the deposit preselected and an observation are optional.
        ''' </summary>
        Public Sub New(ByVal comprobante As String, ByVal descontarStock As Boolean, ByVal conciliado As Boolean, ByVal entidad As entidad,
                       Optional ByVal mayorista As Boolean = False, Optional ByVal deposito As deposito = Nothing,
                       Optional ByVal observacion As String = "", Optional ByVal soloLectura As Boolean = False)
            InitializeComponent()
            ' A Nothing kind falls back to "FACTURA", which then drives the payment-form filter.
            Me.comprobante = If(comprobante, "FACTURA")
            Me.descontarStock = descontarStock
            Me.deposito = deposito
            With Cls.Factura
                .EstadoFila = "N"
                .tipo_factura = "VENTA"
                .conciliado = conciliado
                .Entidad = entidad
                ' With no entidad the id is 0. Load reads Cls.Factura.Entidad for the title and
                ' tax types, so a customer is needed before the form is shown.
                .entidad_id = If(entidad Is Nothing, 0, entidad.id)
                .Sucursal = ClsVariablesSesion.Instancia.Sucursal
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                .Usuario = ClsVariablesSesion.Instancia.Usuario
                .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                .observacion = If(observacion, "")
            End With
            ' Read-only mode disables the lines group, so products can be neither added nor
            ' removed.
            gbxLineas.Enabled = Not soloLectura
        End Sub

        Private Sub FrmFacturaExistencia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            dgvLineas.AutoGenerateColumns = False
            ' Test invoices (conciliado False) get "(prueba)" in the title.
            Text = "Factura mayorista" & If(Cls.Factura.conciliado, "", " (prueba)") & ": " & Cls.Factura.Entidad.AyN
            With cbxDeposito
                .DisplayMember = "v_NombreDesc"
                .ValueMember = "id"
                .DataSource = ClsEnumerados.Instancia.lst_DepositoSucursal
            End With
            ' Preselects the deposit given to the constructor; otherwise the combo's own default
            ' stays selected.
            If deposito IsNot Nothing Then cbxDeposito.SelectedValue = deposito.id
            cbxTipo.DataSource = factura.getTipoDeFactura(ClsVariablesSesion.Instancia.Empresa.condicion_iva, Cls.Factura.Entidad.iva, False, False, True, True).ToList
            With cbxFormaPago
                .DisplayMember = "nombre"
                .ValueMember = "id"
                ' Only customer forms of type CTA CTE or EFECTIVO with moneda_id up to 1 are
                ' queried, and then only those tagged for this voucher kind.
                .DataSource = EntidadBase.ListaSQL(Of forma_pago)(Nothing, "SELECT * FROM forma_pago WHERE UPPER(aplicable) LIKE '%CLIENTE%' AND tipo IN ('CTA CTE','EFECTIVO') AND moneda_id<=1 ORDER BY orden, id").
                                FindAll(Function(f) f.hasAdicional("comprobante", comprobante))
            End With
            txtObservacion.Text = Cls.Factura.observacion
            bgsLineas.DataSource = Cls.Factura.lst_FacturaLinea
            dgvLineas.DataSource = bgsLineas
            ActualizarTotal()
        End Sub

        Private Sub ActualizarTotal()
            bgsLineas.ResetBindings(False)
            ' Every line holds one unit, so the unit count equals the number of lines.
            lblTotal.Text = String.Format("Total: {0:c}  ({1} unidades)", Cls.Factura.v_TotalFactura, Cls.Factura.lst_FacturaLinea.Sum(Function(l) l.cantidad))
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            Dim prod As New producto
            ' A blank code, or one not found as a barcode, opens the product picker. Cancelling it
            ' adds nothing.
            If txtCodigo.Text.Trim = "" OrElse Not prod.FillproductoByCodBar(txtCodigo.Text.Trim) Then
                Dim dlg As New modStock.DlgProducto(ClsVariablesSesion.Instancia)
                dlg.MdiParent = Nothing
                If dlg.ShowDialog <> DialogResult.OK Then Return
                prod = CType(dlg.Tag, producto)
            End If
            ' Nothing is added until a deposit is chosen.
            If cbxDeposito.SelectedItem Is Nothing Then Return
            Dim dep = CType(cbxDeposito.SelectedItem, deposito)
            Dim enFactura = Cls.Factura.lst_FacturaLinea.Select(Function(l) l.producto_stk_id).ToList
            ' Units already on the invoice are excluded, so adding the same product again picks
            ' other units. For example, with 5 units in the deposit, 2 already on lines and 4
            ' asked for, 3 are free and the message reports 3.
            Dim disponibles = New modStock.ClsProductoStkExt().getStockActualProducto(prod.id, dep.id).FindAll(Function(s) Not enFactura.Contains(s.id))
            Dim cantidad = CInt(nudCantidad.Value)
            If descontarStock AndAlso disponibles.Count < cantidad Then
                MessageBox.Show("Hay " & disponibles.Count & " unidades de " & prod.vCodDesc & " en " & dep.nombre & ".", "Stock", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' The price is the customer's sale price from the product's calculation list. Test
            ' invoices carry zero IVA.
            Dim precio = prod.ObtenerPrecioVtaCliente(prod.lstProductoCalculo, Cls.Factura.Cliente)
            Dim iva = If(Cls.Factura.conciliado, prod.ObtenerIVA(prod.lstProductoCalculo, True), 0D)
            ' One line per unit, each with cantidad 1. For example, a quantity of 3 makes three
            ' lines tied to disponibles(0) to disponibles(2). The check above guarantees there are
            ' enough units when stock is taken.
            For i = 0 To cantidad - 1
                Dim fl As New factura_linea With {.EstadoFila = "N", .Factura = Cls.Factura, .producto_id = prod.id, .Producto = prod, .descripcion = prod.descripcion,
                                                  .cod_bar = prod.cod_bar, .cantidad = 1, .precio = precio, .iva = iva, .moneda_id = 1, .deposito_id = dep.id}
                If descontarStock Then
                    fl.producto_stk_id = disponibles(i).id
                    fl.Producto_stk = disponibles(i)
                End If
                Cls.Factura.lst_FacturaLinea.Add(fl)
            Next
            txtCodigo.Clear()
            nudCantidad.Value = 1
            ActualizarTotal()
        End Sub

        Private Sub btnQuitar_Click(sender As Object, e As EventArgs) Handles btnQuitar.Click
            If bgsLineas.Current Is Nothing Then Return
            ' Removing a line frees its stock unit for later adds, because the list of units on
            ' the invoice is rebuilt on every add.
            Cls.Factura.lst_FacturaLinea.Remove(CType(bgsLineas.Current, factura_linea))
            ActualizarTotal()
        End Sub

        Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
            If Cls.Factura.lst_FacturaLinea.Count = 0 OrElse cbxFormaPago.SelectedItem Is Nothing Then
                MessageBox.Show("Agregue productos e indique la forma de pago.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' The point of sale is found by name. For example, a type "A" needs one named
            ' "TIPO_FACTURA=A".
            Dim pto = ClsEnumerados.Instancia.lstPtoVta.Find(Function(p) p.nombre = "TIPO_FACTURA=" & cbxTipo.Text)
            If pto Is Nothing Then
                MessageBox.Show("Debe definir un punto de venta para la facturacion (TIPO_FACTURA=" & cbxTipo.Text & ")")
                Return
            End If
            With Cls.Factura
                .fecha = ClsMain.FechaHoy
                .vencimiento = .fecha
                .tipo = cbxTipo.Text
                .pto_vta_id = pto.id
                .Pto_vta = pto
                .observacion = txtObservacion.Text
                ' Payments are rebuilt on each save attempt as a single payment for the whole
                ' total, so a retry after a failed save does not stack payments.
                .lst_Pago.Clear()
                Dim fp = CType(cbxFormaPago.SelectedItem, forma_pago)
                Dim total = .v_TotalFactura
                Dim p As New pago With {.Forma_pago = fp, .forma_pago_id = fp.id, .Factura = Cls.Factura, .importe = total}
                ' A current-account payment takes its instalments from nudCuotas and its due date
                ' from Cls.get_LastDay.
                If fp.tipo = "CTA CTE" Then
                    p.PagoCtaCte.cuotas = CInt(nudCuotas.Value)
                    p.PagoCtaCte.vencimiento = Cls.get_LastDay
                End If
                .lst_Pago.Add(p)
            End With
            ' Interest is applied once the payment list is final, before the account check and the
            ' confirmation that shows the total.
            Cls.AplicarInteresesCtaCte()
            If Not Cls.VerificarConfiguracionCuentaContable(Nothing) Then Return
            If MessageBox.Show("¿Confirma la factura por " & String.Format("{0:c}", Cls.Factura.v_TotalFactura) & "?", "Confirmar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
            Dim ok As Boolean
            ' Saving is one transaction: it commits only if PersistirFacturaExistencia throws
            ' nothing. On an error it rolls back, reports the message and leaves the form open
            ' with its data so the user can retry.
            Cls.IniciarTrn()
            Try
                Cls.PersistirFacturaExistencia()
                Cls.gettrn.Commit()
                ok = True
            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show("Ha ocurrido un error al intentar guardar los datos." & vbNewLine & ex.Message)
            End Try
            If ok Then
                MessageBox.Show("Se guardó la factura " & Cls.Factura.nro_factura & ".", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = DialogResult.OK
                Close()
            End If
        End Sub

        Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
            Close()
        End Sub
    End Class
End Namespace
