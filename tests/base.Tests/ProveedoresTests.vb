Imports base

''' <summary>
''' Suppliers and salespeople: the supplier search and its hub, the salespeople search,
''' and the commission payout of FrmPagoComisiones.
''' </summary>
Public Class ProveedoresTests

    ''' <summary>A sale of the seeded salesperson (user and entity 1101) to the second customer, paid with one payment form.</summary>
    Private Shared Sub Venta(ByVal fecha As Date, ByVal forma_pago_id As Integer, ByVal importe As Decimal, Optional ByVal cuotas As Integer = 0)
        ' The parameter array binds in order, so @p0, @p1 and so on in each statement below take
        ' the array's items by position.
        Dim ejecutar = Sub(sql As String, p As Object()) EntidadBase.EjecutarSQL(Nothing, Nothing, sql, p)
        ' The invoice number gets a random ten-character suffix so repeated calls write distinct
        ' numbers; @p1 fills both fecha and vencimiento, and the sale is to customer 1002 by user
        ' 1101, reconciled and not voided.
        ejecutar("INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, conciliado, anulado) " &
                 "VALUES ('VENTA', 'B', @p0, @p1, @p1, 1002, 1, 1101, 1, 0)", {"T-" & Guid.NewGuid.ToString("N").Substring(0, 10), fecha})
        ' LAST_INSERT_ID is read right after the invoice insert, before the line and payment
        ' inserts replace it with their own ids.
        Dim factura = CInt(Escalar("SELECT LAST_INSERT_ID()"))
        ' A single line of quantity 1 at the whole amount with 21 VAT, and every product, service,
        ' expense and combo id set to zero.
        ejecutar("INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, gasto_tipo_id, combo_id, cantidad, precio, bonificacion, iva, descripcion) " &
                 "VALUES (@p0, 0, 0, 0, 0, 0, 1, @p1, 0, 21, 'VENTA DE PRUEBA')", {factura, importe})
        ' The payment covers the full amount on the sale's date, with no change, so each sale adds
        ' exactly its importe to its payment form.
        ejecutar("INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@p0, 0, 0, @p1, @p2, 0, 0, @p3)",
                 {factura, forma_pago_id, importe, fecha})
        ' Here LAST_INSERT_ID is the pago row just written, so the instalment detail hangs off
        ' that payment; without cuotas no row is added, which keeps the payment id as the last
        ' insert for callers that read it next.
        If cuotas > 0 Then ejecutar("INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), @p0, 0, @p1, '')", {cuotas, fecha})
    End Sub

    ''' <summary>A paso that types the value into FrmIngresar and accepts it.</summary>
    Private Shared Function Ingresar(ByVal valor As String) As Action(Of Form)
        ' The returned step sets txtValor before pressing Aceptar on the same form; in the other
        ' order the form would be accepted with an empty value.
        Return Sub(f)
                   Campo(Of TextBox)(f, "txtValor").Text = valor
                   Pulsar("Aceptar")(f)
               End Sub
    End Function

    <Fact>
    Public Sub UnProveedorSeEncuentraYSuGestionAbreConSusPestaniasYSaldos()
        Sesion.Abrir()
        ' The supplier owes nothing yet but has an unpaid purchase and an advance.
        Dim hoy = ClsMain.FechaHoy
        ' Two journal lines for supplier 1003 dated today, one on 21110001 and one on 11510001,
        ' each with its own comprobante.
        Dim l As New libro_diario(21110001, 0, 2500D, True, hoy, 0, 1003, 1, True) With {.comprobante = "T-FC-1"}
        l.Insert(Nothing, Nothing)
        l = New libro_diario(11510001, 400D, 0, True, hoy, 0, 1003, 1, True) With {.comprobante = "T-ANT-1"}
        l.Insert(Nothing, Nothing)
        ' The expected balances come from the whole ledger rather than being fixed, because other
        ' lines for 1003 may already exist; the later check only requires them to include these
        ' 2500 and 400.
        Dim ctacte = CDec(Escalar("SELECT SUM(haber - debe) FROM libro_diario WHERE entidad_id=1003 AND cuenta_id=21110001"))
        Dim anticipos = CDec(Escalar("SELECT SUM(debe - haber) FROM libro_diario WHERE entidad_id=1003 AND cuenta_id=11510001"))

        Using d As New DlgProveedor
            d.Show()
            Application.DoEvents()
            ' The filter must leave exactly one supplier, 1003; the search button's handler is
            ' called directly after the text is set.
            Campo(Of TextBox)(d, "txtFiltro").Text = "Litoral"
            d.tsbBuscar_Click(Nothing, EventArgs.Empty)
            Dim grilla = Campo(Of DataGridView)(d, "dgvProveedores")
            Assert.Equal(1, grilla.Rows.Count)
            Assert.Equal(1003, DirectCast(grilla.Rows(0).DataBoundItem, proveedor).entidad_id)

            ' Enter on the row opens the hub.
            Llamar(d, "dgvProveedores_KeyDown", grilla, New KeyEventArgs(Keys.Enter))
            ' Last takes the most recently opened hub among the open FrmGestionProveedor forms.
            Dim hub = Application.OpenForms.OfType(Of FrmGestionProveedor).Last
            ' The Finally closes the hub even when an assertion fails, so no later test finds it
            ' still open.
            Try
                Application.DoEvents()
                ' The tab captions must match in this exact order.
                Assert.Equal({"Remitos", "Facturas de Compra", "Órdenes de Pago", "Órdenes de Compra", "Cuenta"},
                             Campo(Of TabControl)(hub, "tabProveedor").TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray)
                ' Each label is its caption, a CRLF, then the amount in the current culture's
                ' currency format, so the expected text is built the same way.
                Assert.Equal("CTA.CTE." & vbCrLf & String.Format("{0:c}", ctacte), Campo(Of Label)(hub, "lblCtaCte").Text)
                Assert.Equal("ANTICIPOS" & vbCrLf & String.Format("{0:c}", anticipos), Campo(Of Label)(hub, "lblAnticipo").Text)
                Assert.True(ctacte >= 2500D AndAlso anticipos >= 400D)
            Finally
                hub.Close()
            End Try
        End Using

        ' The salespeople search lists only the suppliers who are users.
        Using v As New DlgVendedor
            v.Show()
            Application.DoEvents()
            ' With an empty filter the search lists every salesperson, so membership can be
            ' checked on the full list.
            v.tsbBuscar_Click(Nothing, EventArgs.Empty)
            Dim entidades = Campo(Of DataGridView)(v, "dgvProveedores").Rows.Cast(Of DataGridViewRow).Select(Function(r) DirectCast(r.DataBoundItem, proveedor).entidad_id).ToList
            ' 1101 is the salesperson the sales are written for; 1003 is a plain supplier and must
            ' not appear.
            Assert.Contains(1101, entidades)
            Assert.DoesNotContain(1003, entidades)
        End Using
    End Sub

    <Fact>
    Public Sub UnaBusquedaMasCortaConLaUltimaFilaElegidaMuestraSuLista()
        Sesion.Abrir()
        Using d As New DlgProveedor
            d.Show()
            Application.DoEvents()
            ' A first search with no filter must return several rows, so the last one is a row the
            ' narrowed search will drop.
            d.tsbBuscar_Click(Nothing, EventArgs.Empty)
            Dim grilla = Campo(Of DataGridView)(d, "dgvProveedores")
            Assert.True(grilla.Rows.Count > 1)
            ' Selecting the last row and then filtering to one row checks that the current row
            ' moves onto the remaining supplier instead of staying on a vanished index.
            grilla.CurrentCell = grilla.Rows(grilla.Rows.Count - 1).Cells(0)
            Campo(Of TextBox)(d, "txtFiltro").Text = "Litoral"
            d.tsbBuscar_Click(Nothing, EventArgs.Empty)
            Assert.Equal(1, grilla.Rows.Count)
            Assert.Equal(1003, DirectCast(grilla.CurrentRow.DataBoundItem, proveedor).entidad_id)
        End Using
    End Sub

    <Fact>
    Public Sub LasComisionesDeLaSemanaTomanLaTasaDeCadaFormaDePagoYBajoElCorteLaDeRespaldo()
        Sesion.Abrir()
        Dim vendedor As New entidad
        vendedor.FillBy(1101)
        ' Each commission test uses its own offset from today (-400, -414 and -428 here, -500 in
        ' the payout test), so the seven-day windows do not overlap.
        Dim semana = ClsMain.FechaHoy.AddDays(-400)
        Venta(semana, 1, 10000D)
        ' 10000 in cash plus 20000 on form 2 in 3 instalments gives 30000 for the week, above the
        ' 15000 cut.
        Venta(semana.AddDays(2), 2, 20000D, 3)
        Dim cls As New ClsVendedor
        ' The window runs from the start day through six days later, seven days in all.
        cls.CargarListasPagoComision(semana, semana.AddDays(6), vendedor, "SEMANAL")
        ' InfoParaMostrar is shared, so it reflects the last CargarListasPagoComision call and is
        ' read before the next one.
        Assert.True(ClsVendedor.InfoParaMostrar.PasoCorte)
        Assert.Equal(30000D, ClsVendedor.InfoParaMostrar.TotalFacturadoMovil)
        ' Cash: its weekly commission (5%); current account in 3 instalments: 13%.
        Dim efectivo = cls.LstFormaPagoComision.Single(Function(c) c.ID = "1")
        ' Cash at 5% of 10000 gives 500.
        Assert.Equal({5D, 500D}, {efectivo.comisionPorcentaje, efectivo.comisionImporte})
        Dim ctacte = cls.LstFormaPagoComision.Single(Function(c) c.ID = "2")
        ' Form 2 with 3 instalments at 13% of 20000 gives 2600.
        Assert.Equal({13D, 2600D}, {ctacte.comisionPorcentaje, ctacte.comisionImporte})

        ' A week under 15000 pays every payment form the fallback 10%.
        Dim otra = semana.AddDays(-14)
        Venta(otra, 1, 4000D)
        cls.CargarListasPagoComision(otra, otra.AddDays(6), vendedor, "SEMANAL")
        Assert.False(ClsVendedor.InfoParaMostrar.PasoCorte)
        ' Single holds because only cash sold in that week; 10% of 4000 gives 400.
        Dim bajo = cls.LstFormaPagoComision.Single
        Assert.Equal({10D, 400D}, {bajo.comisionPorcentaje, bajo.comisionImporte})

        ' A sale of 20000 paid 12000 in cash and 8000 on account counts each part once.
        Dim partida = semana.AddDays(-28)
        Venta(partida, 1, 20000D)
        ' UPDATE does not change LAST_INSERT_ID, so it still points at the cash payment Venta just
        ' wrote, and that payment drops to 12000.
        EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE pago SET importe=12000 WHERE id=LAST_INSERT_ID()")
        ' The INSERT...SELECT copies that payment's invoice and timestamp for a second payment on
        ' form 2 of 8000, splitting one 20000 sale across two forms.
        EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) " &
                                "SELECT factura_id, 0, 0, 2, 8000, 0, 0, fechahora FROM pago WHERE id=LAST_INSERT_ID()")
        cls.CargarListasPagoComision(partida, partida.AddDays(6), vendedor, "SEMANAL")
        ' IDs are the strings "1" and "2", so ordering by ID puts cash first.
        Assert.Equal({12000D, 8000D}, cls.LstFormaPagoComision.OrderBy(Function(c) c.ID).Select(Function(c) c.totalFpago))
    End Sub

    <Fact>
    Public Sub ConfirmarLaLiquidacionDejaFacturaDeCompraAnticipoYOrdenDePagoYGuardaLaTasaPagada()
        Sesion.Abrir()
        Dim semana = ClsMain.FechaHoy.AddDays(-500)
        Venta(semana, 1, 10000D)
        Venta(semana.AddDays(1), 2, 20000D, 3)
        ' Confirming rewrites which commission each payment form links to, so the links are saved
        ' first and put back in the Finally.
        Dim vinculos = EntidadBase.ListaSQL(Of comision_forma_pago)(Nothing, "SELECT * FROM comision_forma_pago")
        Try
            Using f As New FrmPagoComisiones
                f.Show()
                Application.DoEvents()
                Campo(Of ToolStripComboBox)(f, "cbxVendedor").ComboBox.SelectedValue = 1101
                Campo(Of DateTimePicker)(f, "dtpDesde").Value = semana
                Campo(Of DateTimePicker)(f, "dtpHasta").Value = semana.AddDays(6)
                ' The period is set as the combo's text, matching the SEMANAL used when loading.
                Campo(Of ToolStripComboBox)(f, "cbxPeriodoComision").ComboBox.Text = "SEMANAL"
                Llamar(f, "btnBuscar_Click", Nothing, EventArgs.Empty)

                ' The cash row's rate is raised to 6% by double-click.
                Dim grilla = Campo(Of DataGridView)(f, "dgvVentasFormasPago")
                ' TryCast with ?. turns rows not bound to a PagoComision into Nothing, which never
                ' equals "1".
                Dim fila = grilla.Rows.Cast(Of DataGridViewRow).Single(Function(r) TryCast(r.DataBoundItem, PagoComision)?.ID = "1")
                grilla.CurrentCell = fila.Cells(0)
                ' The double-click asks for a value; Ingresar answers it with 6, raising cash to
                ' 6% of 10000, which is 600.
                Respondiendo(Sub() Llamar(f, "dgvVentasFormasPago_CellDoubleClick", grilla, New DataGridViewCellEventArgs(0, fila.Index)), Ingresar("6"))
                Dim cls = Campo(Of ClsVendedor)(f, "Cls")
                Assert.Equal({6D, 600D}, cls.LstFormaPagoComision.Where(Function(c) c.ID = "1").Select(Function(c) {c.comisionPorcentaje, c.comisionImporte}).Single)

                ' An expense of the GASTOS VENTA kinds, through its menu item.
                Dim gasto = Campo(Of ToolStripMenuItem)(f, "btnAgregarGasto").DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "COMBUSTIBLE")
                ' Clicking the COMBUSTIBLE expense item asks for an amount, answered with 1500.
                Respondiendo(Sub() gasto.PerformClick(), Ingresar("1500"))
                Assert.Equal(1, Campo(Of DataGridView)(f, "dgvGastos").Rows.Count)

                ' 600 + 2600 of commissions and 1500 of expenses; paying 5000 leaves 300 as an advance.
                Assert.Equal(String.Format("{0:C2}", 4700D), Campo(Of Label)(f, "lblTotal").Text)
                Dim pago = Campo(Of TextBox)(f, "txtTotalPago")
                pago.Text = "5000"
                ' Setting Text does not raise Leave, so the handler is called directly; 5000 paid
                ' minus 4700 owed leaves 300.
                Llamar(f, "txtTotalPago_Leave", pago, EventArgs.Empty)
                Assert.Equal(String.Format("{0:C2}", 300D), Campo(Of Label)(f, "lblAnticipos").Text)

                ' The confirmation answers Yes to the first prompt and No to the second, and
                ' afterwards the confirm button must be disabled.
                Respondiendo(Sub() Campo(Of Button)(f, "btnConfirmar").PerformClick(), Pulsar("Yes"), Pulsar("No"))
                Assert.False(Campo(Of Button)(f, "btnConfirmar").Enabled)
            End Using

            ' The newest COMPRA invoice for 1101 is the one the confirmation just wrote.
            Dim compra = EntidadBase.ListaSQL(Of factura)(Nothing, "SELECT * FROM factura WHERE tipo_factura='COMPRA' AND entidad_id=1101 ORDER BY id DESC").First
            Dim lineas = EntidadBase.ListaSQL(Of factura_linea)(Nothing, "SELECT * FROM factura_linea WHERE factura_id=@p0 ORDER BY id", compra.id)
            ' Lines come in id order: the 1500 expense, then 2600 and 600 for services 42 and 41,
            ' with the expense line carrying gasto_tipo_id 1.
            Assert.Equal({1500D, 2600D, 600D}, lineas.Select(Function(x) x.precio).ToArray)
            Assert.Equal({0, 42, 41}, lineas.Select(Function(x) x.servicio_id).ToArray)
            Assert.Equal(1, lineas(0).gasto_tipo_id)
            ' The purchase credits the whole 4700 to 21110001 in its own process.
            Assert.Equal(4700D, CDec(Escalar("SELECT haber FROM libro_diario WHERE proceso_id=@p0 AND cuenta_id=21110001", compra.proceso_id)))

            Dim orden = EntidadBase.ListaSQL(Of orden_pago)(Nothing, "SELECT * FROM orden_pago WHERE proveedor_id=2 ORDER BY id DESC").First
            Assert.Equal(5000D, orden.importe)
            Assert.False(orden.liquidada)
            Dim asiento = EntidadBase.ListaSQL(Of libro_diario)(Nothing, "SELECT * FROM libro_diario WHERE proceso_id=@p0 ORDER BY id", orden.proceso_id)
            ' The order's entry debits 4700 on 21110001 against the purchase and 300 on 11510001
            ' as the advance, and credits the 5000 paid on 21120001, so 4700 + 300 balances 5000.
            Assert.Equal({21110001, 11510001, 21120001}, asiento.Select(Function(x) x.cuenta_id).ToArray)
            Assert.Equal({4700D, 300D, 0D}, asiento.Select(Function(x) x.debe).ToArray)
            Assert.Equal(5000D, asiento(2).haber)
            Assert.Equal(compra.nro_factura, asiento(0).comprobante)

            ' The rates paid are now the week's: cash at 6%; the current account keeps 13.
            Dim tasa = Function(fp As Integer) CDec(Escalar("SELECT c.porcentaje FROM comision_forma_pago cf JOIN comision c ON c.id=cf.comision_id " &
                                                            "WHERE cf.forma_pago_id=@p0 AND c.periodo='SEMANAL'", fp))
            Assert.Equal(6D, tasa(1))
            Assert.Equal(13D, tasa(2))
        Finally
            ' The original commission links are written back whether or not the assertions passed.
            For Each v In vinculos
                EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE comision_forma_pago SET comision_id=@p0 WHERE id=@p1", v.comision_id, v.id)
            Next
        End Try
    End Sub
End Class
