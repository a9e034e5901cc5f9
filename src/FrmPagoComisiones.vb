' Windows Forms screen that builds a commission payment order for one seller over a date range.
' Load types the grids' binding sources and calls ConfigurarControles, which adds the date pickers
' to the toolbar, fills the expense menu, the seller combo and the period combo, then clears
' everything. A search, from the button or from Enter in the seller combo, makes Cls load the
' commission lists, which are then bound. Expenses added from the menu, and percentages edited by
' double-click, all feed CalcularTotales, which rebuilds every label from Cls's state. Confirm
' generates the order, updates the commissions, can open the liquidation dialog, and then clears
' the form.
Imports modEntities
Imports modEstilos
Imports modFunciones

Public Class FrmPagoComisiones
    Inherits Form

    'fechas
    Private WithEvents dtpDesde As New DateTimePicker
    Private WithEvents dtpHasta As New DateTimePicker

    ''' <summary>
    ''' Holds the state shared by every handler: the invoice and its expense lines, both commission
    ''' lists, the commission being edited and the generated order.
    ''' </summary>
    Private Cls As New ClsVendedor
    Private bgsGasto, bgsAnticipo, bgsFormaPago, bgsCombo As New BindingSource

    Private Sub FrmOrdenPagoComisionesVendedores_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        dgvVentasFormasPago.AutoGenerateColumns = False
        dgvVentasCombo.AutoGenerateColumns = False
        dgvGastos.AutoGenerateColumns = False

        ' Typed from the start: Mono's grid reads the columns' properties when it is bound.
        bgsFormaPago.DataSource = GetType(PagoComision)
        bgsCombo.DataSource = GetType(PagoComision)
        bgsGasto.DataSource = GetType(factura_linea)
        dgvVentasFormasPago.DataSource = bgsFormaPago
        dgvVentasCombo.DataSource = bgsCombo
        dgvGastos.DataSource = bgsGasto

        ConfigurarControles()
    End Sub

    ''' <summary>
    ''' configura las fechas
    ''' </summary>
    Private Sub ConfigurarControles()
        'fecha desde
        With dtpDesde
            .Size = New Size(95, 20)
            .Format = DateTimePickerFormat.Short
            .Name = "dtpDesde"
            .Value = ClsMain.FechaHoy
        End With

        'fecha hasta
        With dtpHasta
            .Size = New Size(95, 20)
            .Format = DateTimePickerFormat.Short
            .Name = "dtpHasta"
            ' The picker starts at the current moment, and DayOfWeek counts from Sunday as 0. On a
            ' Wednesday (3) this moves the date back 6 + 3 = 9 days.
            .Value = dtpHasta.Value.AddDays(-6 - dtpHasta.Value.DayOfWeek)
        End With

        ' After the first insert the later items shift by one, so index 4 already counts the host
        ' inserted at index 2.
        ToolStrip1.Items.Insert(2, New ToolStripControlHost(dtpDesde))
        ToolStrip1.Items.Insert(4, New ToolStripControlHost(dtpHasta))

        'fin fechas

        'btn Gastos
        If ClsEnumerados.Instancia.lst_Gasto_tipo.
            Where(Function(gt) gt.pertenece = "GASTOS VENTA").ToList.Count > 0 Then

            For Each gt In ClsEnumerados.Instancia.lst_Gasto_tipo.
                Where(Function(g) g.pertenece = "GASTOS VENTA").
                Select(Function(g) g).
                OrderBy(Function(g) g.descripcion).ToList
                Dim btn As New ToolStripMenuItem
                With btn
                    .Text = gt.descripcion
                    ' AgregarGasto reads this Tag back to know which expense type was chosen.
                    .Tag = gt
                    .Image = My.Resources.Resources.gastos
                    AddHandler .Click, AddressOf AgregarGasto
                End With
                btnAgregarGasto.DropDownItems.Add(btn)
            Next
        End If
        'fin btn

        'carga vendedores
        With cbxVendedor.ComboBox
            ' DisplayMember and ValueMember are set before DataSource so the list is shown with
            ' them from the first bind.
            .DisplayMember = "v_ApeyNom"
            .ValueMember = "usuario_id"
            ' Only branch users holding a role named "VENDEDOR" are listed, sorted by display
            ' name.
            .DataSource = ClsVariablesSesion.Instancia.Sucursal.lst_UsuarioSucursal.
                    Where(Function(us) us.Usuario.lst_UsuarioRol.Find(Function(X) X.Rol.nombre = "VENDEDOR") IsNot Nothing).
                    OrderBy(Function(us) us.v_ApeyNom).ToList
        End With

        'defino esta semana
        cbxSeleccionFecha.ComboBox.Text = "Esta Semana"
        'tipo de periodo
        cbxPeriodoComision.ComboBox.DataSource = ClsEnumerados.Instancia.lstComisionPeriodo

        Limpiar()
    End Sub

    ''' <summary>
    ''' Resets every total to a zero currency string and empties the payment box, so the next
    ''' CalcularTotales defaults the payment to the computed total.
    ''' </summary>
    Private Sub Limpiar()
        lblAnticiposAnteriores.Text = String.Format("{0:C2}", 0)
        lblAnticipos.Text = String.Format("{0:C2}", 0)
        lblTotalComisiones.Text = String.Format("{0:C2}", 0)
        lblTotalGastos.Text = String.Format("{0:C2}", 0)
        lblTotalFacturado.Text = String.Format("{0:C2}", 0)
        lblFacturacionMovil.Text = String.Format("{0:C2}", 0)
        lblTotal.Text = String.Format("{0:C2}", 0)
        txtTotalPago.Text = ""

        ' Confirmation stays off until a search returns rows.
        btnConfirmar.Enabled = False

        'desde la clase
        Cls.Factura = Nothing
        Cls.LstComboPagoComision = Nothing
        Cls.LstFormaPagoComision = Nothing
        Cls.LstLibroDiario = Nothing

    End Sub

#Region "ABM Gasto"
    ''' <summary>
    ''' Shared Click handler for every expense menu item. The line gets quantity 1 and the price
    ''' entered in the dialog, which comes back in frm.Tag.
    ''' </summary>
    Private Sub AgregarGasto(sender As Object, e As EventArgs)
        Cls.FacturaLinea = Nothing

        Dim gtipo As gasto_tipo = sender.tag
        Cls.FacturaLinea.gasto_tipo_id = gtipo.id
        Cls.FacturaLinea.descripcion = gtipo.descripcion
        Cls.FacturaLinea.cantidad = 1

        Dim frm As New FrmIngresar("Indique el importe del gasto.", gtipo.descripcion, 0, "D", 0, True, True)
        If frm.ShowDialog = DialogResult.OK Then
            Cls.FacturaLinea.precio = frm.Tag
            Cls.Factura.lst_FacturaLinea.Add(Cls.FacturaLinea)

            ' The grid is rebound to a new filtered list of lines with gasto_tipo_id > 0, and
            ' ResetBindings makes it redraw.
            bgsGasto.DataSource = Cls.Factura.lst_FacturaLinea.Where(Function(fl) fl.gasto_tipo_id > 0).ToList
            bgsGasto.ResetBindings(False)
            CalcularTotales()
        End If
        gtipo = Nothing
    End Sub

    Private Sub btnQuitarGasto_Click(sender As Object, e As EventArgs) Handles btnQuitarGasto.Click
        ' bgsGasto(Position) is the selected line object itself, so that same instance is removed
        ' from the invoice.
        Cls.Factura.lst_FacturaLinea.Remove(bgsGasto(bgsGasto.Position))
        ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then bgsGasto.Position = 0
        bgsGasto.DataSource = Cls.Factura.lst_FacturaLinea.Where(Function(fl) fl.gasto_tipo_id > 0).ToList
        bgsGasto.ResetBindings(False)
        CalcularTotales()
    End Sub

#End Region

    ''' <summary>
    ''' Enter with a seller selected runs the search. Any other key clears all grids and totals, so
    ''' figures from the previously shown seller do not stay on screen.
    ''' </summary>
    Private Sub cbxVendedores_KeyDown(sender As Object, e As KeyEventArgs) Handles cbxVendedor.KeyDown
        If e.KeyValue = Keys.Enter And cbxVendedor.ComboBox.SelectedValue IsNot Nothing Then
            e.Handled = True
            btnBuscar_Click(Nothing, Nothing)
        Else
            bgsAnticipo.DataSource = Nothing
            bgsCombo.DataSource = Nothing
            bgsFormaPago.DataSource = Nothing
            bgsGasto.DataSource = Nothing

            bgsAnticipo.ResetBindings(False)
            bgsCombo.ResetBindings(False)
            bgsFormaPago.ResetBindings(False)
            bgsGasto.ResetBindings(False)
            Limpiar()
        End If
    End Sub

    Private Sub cmsGasto_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsGasto.Opening
        ' Removing is only offered when the expense grid has rows, so btnQuitarGasto never indexes
        ' an empty list.
        btnQuitarGasto.Enabled = dgvGastos.RowCount <> 0
    End Sub


    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click

        ' The seller's entity and the period text go to CargarListasPagoComision. The period text
        ' is usually set by cbxSeleccionFecha_SelectedIndexChanged.
        If dtpDesde.Value <= dtpHasta.Value Then
            'todos los anticipos son tomados en cuenta para darlo como pago a compensar

            Cls.CargarListasPagoComision(dtpDesde.Value,
                                        dtpHasta.Value,
                                         DirectCast(cbxVendedor.ComboBox.SelectedItem, usuario_sucursal).Usuario.Entidad,
                                         cbxPeriodoComision.ComboBox.Text)

            ' Or evaluates both operands, so both lists must exist after loading even when one is
            ' empty.
            If Cls.LstComboPagoComision.Count > 0 Or Cls.LstFormaPagoComision.Count > 0 Then
                ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
                If Type.GetType("Mono.Runtime") IsNot Nothing Then bgsCombo.Position = 0 : bgsFormaPago.Position = 0
                bgsCombo.DataSource = Cls.LstComboPagoComision
                bgsFormaPago.DataSource = Cls.LstFormaPagoComision

                bgsFormaPago.ResetBindings(False)
                bgsCombo.ResetBindings(False)

                btnConfirmar.Enabled = True

                CalcularTotales()

            Else
                MessageBox.Show("No se encontraron resultados", "Sin resultados", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Limpiar()
            End If
        Else
            MessageBox.Show("Fecha desde debe ser menor o igual a fecha hasta", "Fechas", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Recomputes every displayed figure from Cls's lists, the invoice lines and the payment box.
    ''' It runs after each search, expense change, commission edit and payment edit.
    ''' </summary>
    Private Sub CalcularTotales()

        'si no esta asociado lo hago, tambien lo hace el create compra
        If DirectCast(cbxVendedor.SelectedItem, usuario_sucursal).Usuario.Entidad.lst_Proveedor.Count = 0 Then
            ' The next steps read lst_Proveedor.First, which throws on an empty list, so the
            ' seller is registered as a provider first.
            Cls.AltaVendedorProveedor(DirectCast(cbxVendedor.SelectedItem, usuario_sucursal).Usuario.Entidad)
        End If

        'calculo anticipos anteriores
        Dim unClsAnt As New modTesoreria.ClsAnticipos(ClsVariablesSesion.Instancia)
        unClsAnt.Proveedor = DirectCast(cbxVendedor.SelectedItem, usuario_sucursal).Usuario.Entidad.lst_Proveedor.First
        ' Earlier advances come from the provider's ClsAnticipos and are only displayed; they take
        ' no part in the totals below.
        Dim totAnticipoAnterior As Decimal = unClsAnt.CargarAnticiposProveedor(True)
        lblAnticiposAnteriores.Text = String.Format("{0:C2}", totAnticipoAnterior)
        'hasta aqui calculados los anticipos anteriores

        'todos los pagos por formas de pago y todas las comisiones calculadas de combos vendidos en condiciones de pago particulares
        Dim _total As Decimal = Cls.LstComboPagoComision.Sum(Function(x) x.comisionImporte) +
                    Cls.LstFormaPagoComision.Sum(Function(x) x.comisionImporte)

        lblTotalComisiones.Text = String.Format("{0:C2}", _total)

        'todos los gastos
        Dim _totGas As Decimal = Cls.Factura.lst_FacturaLinea.Sum(Function(x) x.precio)
        lblTotalGastos.Text = String.Format("{0:C2}", _totGas)

        If txtTotalPago.Text = "" Then
            txtTotalPago.Text = String.Format("{0:C2}", _total + _totGas)
        Else
            ' The text is passed as a String, which is not IFormattable, so C2 is ignored and the
            ' typed value is kept as it is.
            txtTotalPago.Text = String.Format("{0:C2}", txtTotalPago.Text)
        End If

        lblTotal.Text = String.Format("{0:C2}", _total + _totGas)

        ' The advance is the payment minus the order total, both parsed back from currency text.
        ' For a total of 1,000, a payment of 1,200 gives 200, while a payment of 800 gives -200,
        ' which the next line clamps to 0.
        lblAnticipos.Text = String.Format("{0:C2}", CDbl(txtTotalPago.Text) - CDbl(lblTotal.Text))

        If CDbl(lblAnticipos.Text) < 0 Then lblAnticipos.Text = String.Format("{0:C2}", 0)

        'facturaciones
        Dim _facturacion As Decimal = Cls.LstFormaPagoComision.Sum(Function(x) x.totalAComisionar)
        lblTotalFacturado.Text = String.Format("{0:C2}", _facturacion)

        'facturacion movil
        lblFacturacionMovil.Text = String.Format("{0:C2}", ClsVendedor.InfoParaMostrar.TotalFacturadoMovil)

        ' InfoParaMostrar is read through the class, not through Cls. Green means PasoCorte is
        ' set, red means it is not.
        If ClsVendedor.InfoParaMostrar.PasoCorte Then
            lblFacturacionMovil.ForeColor = Color.Green
        Else
            lblFacturacionMovil.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Handles double-clicks on both commission grids. sender is used late-bound, and its Name
    ''' decides which binding source supplies the edited PagoComision.
    ''' </summary>
    Private Sub dgvVentasFormasPago_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVentasFormasPago.CellDoubleClick, dgvVentasCombo.CellDoubleClick

        Dim txt As String = ""
        Dim Max As Decimal = 0D

        txt = "porcentaje"
        Max = 99.99D
        ' The percentage is capped at 99.99.
        Dim frm As New FrmIngresar("Indique el " & txt & " de la comisión.", "Comisión " & sender.CurrentRow.DataBoundItem.descripcion, 0, "D", Max, True, True)
        If frm.ShowDialog = DialogResult.OK Then
            'actualizo el valor en el objeto
            Cls.PagoComision = Nothing

            If sender.name = dgvVentasFormasPago.Name Then
                Cls.PagoComision = bgsFormaPago(bgsFormaPago.Position)
            ElseIf sender.name = dgvVentasCombo.Name Then
                Cls.PagoComision = bgsCombo(bgsCombo.Position)
            End If

            ' txt is always "porcentaje" here, so this branch always runs. For example, a total of
            ' 5,000 at 3 percent gives an amount of 150.
            If txt = "porcentaje" Then
                Cls.PagoComision.comisionPorcentaje = frm.Tag
                Cls.PagoComision.comisionImporte =
                calcularComision("I"c,
                            Cls.PagoComision.totalAComisionar,
                            CDec(frm.Tag))
            End If

            ' Both sources are refreshed because the edited row could belong to either grid.
            bgsFormaPago.ResetBindings(False)
            bgsCombo.ResetBindings(False)

            CalcularTotales()
        End If
    End Sub

    ''' <summary>
    ''' 'I' turns a percentage into an amount, and 'P' turns an amount into a percentage: 150 out of
    ''' 5,000 gives 3. With 'P', a zero totalAComisionar raises DivideByZeroException. Any other
    ''' character returns 0.
    ''' </summary>
    Private Function calcularComision(tipoCalculo As Char,
                            totalAComisionar As Decimal,
                            valor As Decimal) As Decimal

        Dim total As Decimal
        Select Case tipoCalculo
            Case "P"c 'porcentje
                total = (valor * 100) / totalAComisionar
            Case "I"c 'importe
                total = totalAComisionar * (valor / 100)
        End Select
        Return total
    End Function

    Private Sub cbxSeleccionFecha_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxSeleccionFecha.SelectedIndexChanged

        ' The pickers and their labels stay hidden unless "Personalizar..." is chosen.
        lblDesde.Visible = False
        lblHasta.Visible = False
        dtpDesde.Visible = False
        dtpHasta.Visible = False

        Select Case cbxSeleccionFecha.Text
            Case "Personalizar..."
                lblDesde.Visible = True
                lblHasta.Visible = True
                dtpDesde.Visible = True
                dtpHasta.Visible = True
            Case "Esta Semana"
                ' The week runs from Sunday to Saturday. DateSerial rolls out-of-range days into
                ' the adjacent month, so on Wednesday the 2nd the start day is 2 - 3 = -1, the
                ' second-to-last day of the previous month.
                dtpDesde.Value = DateSerial(ClsMain.FechaHora.Year, ClsMain.FechaHoy.Month, ClsMain.FechaHoy.Day - ClsMain.FechaHoy.DayOfWeek)
                dtpHasta.Value = DateSerial(ClsMain.FechaHora.Year, ClsMain.FechaHoy.Month, ClsMain.FechaHoy.Day - ClsMain.FechaHoy.DayOfWeek + 6)
            Case "La Semana Pasada"
                dtpDesde.Value = DateSerial(ClsMain.FechaHora.Year, ClsMain.FechaHoy.Month, ClsMain.FechaHoy.Day - 7 - ClsMain.FechaHoy.DayOfWeek)
                dtpHasta.Value = DateSerial(ClsMain.FechaHora.Year, ClsMain.FechaHoy.Month, ClsMain.FechaHoy.Day - 7 - ClsMain.FechaHoy.DayOfWeek + 6)
            Case "Este Mes"
                dtpDesde.Value = DateSerial(ClsMain.FechaHora.Year, ClsMain.FechaHoy.Month, 1)
                ' Day 0 of the next month is the last day of the current month.
                dtpHasta.Value = DateSerial(ClsMain.FechaHoy.Year, ClsMain.FechaHoy.Month + 1, 0)
            Case "Este Año"
                dtpDesde.Value = DateSerial(ClsMain.FechaHora.Year, 1, 1)
                dtpHasta.Value = DateSerial(ClsMain.FechaHoy.Year, 12, 31)
        End Select

        'modifico el rango en base a los dias de rango
        Dim diasps As Long = DateDiff(DateInterval.Day, dtpDesde.Value, dtpHasta.Value)
        If diasps <= 7 Then 'semana
            cbxPeriodoComision.ComboBox.Text = "SEMANAL"
        ElseIf diasps <= 31 Then 'mes
            cbxPeriodoComision.ComboBox.Text = "MENSUAL"
        ElseIf diasps > 31 Then 'año
            cbxPeriodoComision.ComboBox.Text = "ANUAL"
        End If
    End Sub

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click

        ' Parses the typed payment and re-renders it as currency for the confirmation messages.
        Dim t_TotalPago As String = String.Format("{0:C2}", CDec(txtTotalPago.Text))

        If MessageBox.Show(
            "Confirmar Orden de Pago de Comisiones:" & vbNewLine &
            "Vendedor: " & DirectCast(cbxVendedor.SelectedItem, usuario_sucursal).Usuario.ApeyNom & vbNewLine &
            "Total Orden: " & lblTotal.Text & vbNewLine &
            "Total Pago: " & t_TotalPago & vbNewLine &
            "Anticipo: " & lblAnticipos.Text,
            "Confirmar Orden de Pago", MessageBoxButtons.YesNo,
            MessageBoxIcon.Information) = DialogResult.Yes Then

            Try
                ' Both calls run inside the Try. A failure in either shows the error and skips
                ' Limpiar, so the loaded data remains on screen.
                Cls.GenerarOrdenPago(DirectCast(cbxVendedor.SelectedItem, usuario_sucursal).Usuario, CDec(txtTotalPago.Text))
                Cls.ActualizarComisiones(cbxPeriodoComision.ComboBox.Text)

                If MessageBox.Show(
                        "La Orden de Pago se generó exitosamente." & vbNewLine &
                        "Orden Nro.: " & Cls.OrdenPago.nro_orden & vbNewLine &
                        "Total: " & t_TotalPago & vbNewLine &
                        "Desea realizar la liquidación de la misma?",
                        "Liquidar Orden?", MessageBoxButtons.YesNo,
                        MessageBoxIcon.Information) = DialogResult.Yes Then

                    ' The liquidation dialog receives the order Cls just generated.
                    Dim frm As New modTesoreria.FrmLiquidacionOrden(ClsVariablesSesion.Instancia, Cls.OrdenPago)
                    frm.ShowDialog()
                End If
                Limpiar()

            Catch ex As Exception
                MessageBox.Show("Ocurrió un error al intentar guardar la Orden de Pago." & vbNewLine & ex.Message,
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    Private Sub btnRecalcular_Click(sender As Object, e As EventArgs) Handles btnRecalcular.Click
        ' Emptying the box makes CalcularTotales set the payment back to the order total, which
        ' brings the advance back to 0.
        txtTotalPago.Text = ""
        CalcularTotales()
    End Sub

    Private Sub txtTotalPago_Leave(sender As Object, e As EventArgs) Handles txtTotalPago.Leave
        ' Editing the payment changes the advance, so the totals are recomputed whenever the box
        ' loses focus.
        CalcularTotales()
    End Sub

    Private Sub txtTotalPago_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTotalPago.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            ' Moving focus out also fires Leave, which recalculates before confirming.
            btnConfirmar.Focus()
        Else
            ' The returned character replaces the typed one, limiting the box to decimal input
            ' with 2 places.
            e.KeyChar = FuncUtiles.contDecimal(txtTotalPago, e.KeyChar, False, 2)
        End If
    End Sub

End Class
