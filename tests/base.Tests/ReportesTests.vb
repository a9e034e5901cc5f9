Imports modReportes

''' <summary>
''' The reports of FrmReportes, one per family, on rows each test writes: its own accounts,
''' products, rubros and customers, in periods of their own, so the seed doesn't count.
''' </summary>
Public Class ReportesTests

    ''' <summary>
    ''' Runs the statement and returns LAST_INSERT_ID as an Integer; callers ignore the result when
    ''' the statement creates no new auto-increment id.
    ''' </summary>
    Private Shared Function Ins(ByVal sql As String, ByVal ParamArray p() As Object) As Integer
        EntidadBase.EjecutarSQL(Nothing, Nothing, sql, p)
        Return CInt(EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT LAST_INSERT_ID()"))
    End Function

    ''' <summary>
    ''' The date fills both fechahora and fecha_operacion, on branch 1 for user 1.
    ''' </summary>
    Private Shared Function Proceso(ByVal fecha As Date) As Integer
        Return Ins("INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, sucursal_id, usuario_id) VALUES ('PRUEBA', '', @p0, @p0, 1, 1)", fecha)
    End Function

    ''' <summary>
    ''' A vencimiento left at its default is written as 2001-01-01; every line uses branch 1 and
    ''' currency 1 and has cuotas 1.
    ''' </summary>
    Private Shared Sub Linea(ByVal proc As Integer, ByVal cuenta As Integer, ByVal debe As Decimal, ByVal haber As Decimal, Optional ByVal conciliado As Boolean = True,
                             Optional ByVal entidad As Integer = 0, Optional ByVal vencimiento As Date = Nothing, Optional ByVal comprobante As String = "", Optional ByVal cuota As Integer = 1)
        Ins("INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado) " &
            "VALUES (@p0, @p1, @p2, 1, 1, @p3, @p4, @p5, @p6, @p7, 1, @p8)", proc, cuenta, entidad, debe, haber, If(vencimiento = Nothing, New Date(2001, 1, 1), vencimiento), comprobante, cuota, conciliado)
    End Sub

    ''' <summary>
    ''' Three accounts from base: before April 2001 base debits 1000 against 700 and 300 on the
    ''' others; in April base debits 500 (not reconciled) and is credited 200; May is left out.
    ''' </summary>
    Private Shared Function Asientos(ByVal base As Integer) As List(Of cuenta)
        ' Accounts are inserted with explicit ids from base, and each test passes its own base, so
        ' the two ledger tests never share accounts.
        For i = 0 To 2
            Ins("INSERT INTO cuenta (id, descripcion, madre_id, moneda_id, acobrar, ingreso) VALUES (@p0, @p1, 0, 1, 0, 0)", base + i, "PRUEBA " & (base + i))
        Next
        ' The April line carries this entity and a comprobante, which the ledger must show.
        Dim entidad = Ins("INSERT INTO entidad (apellido, nombre) VALUES ('Prueba', 'Mayor')")
        Dim p = Proceso(New Date(2001, 3, 10))
        ' Before April: base at +1000, base+1 at -700, base+2 at -300, which nets to zero.
        Linea(p, base, 1000, 0) : Linea(p, base + 1, 0, 700) : Linea(p, base + 2, 0, 300)
        p = Proceso(New Date(2001, 4, 5))
        ' April 5: base is debited 500 and base+1 credited 500, both not reconciled, so a
        ' reconciled-only load drops them.
        Linea(p, base, 500, 0, False, entidad, , "0001-00000010") : Linea(p, base + 1, 0, 500, False)
        p = Proceso(New Date(2001, 4, 20))
        ' April 20: base is credited 200 and base+1 debited 200, both reconciled.
        Linea(p, base, 0, 200) : Linea(p, base + 1, 200, 0)
        p = Proceso(New Date(2001, 5, 2))
        ' The May lines of 999 fall after the period and must not show anywhere.
        Linea(p, base, 999, 0) : Linea(p, base + 1, 0, 999)
        Return EntidadBase.ListaSQL(Of cuenta)(Nothing, "SELECT * FROM cuenta WHERE id BETWEEN @p0 AND @p1", base, base + 2)
    End Function

    Private Shared Function Fila(ByVal t As DataTable, ByVal columna As String, ByVal valor As Object) As DataRow
        ' Single fails unless exactly one row matches, and Equals on boxed values also compares
        ' types, so valor must have the column's type.
        Return t.Rows.Cast(Of DataRow).Single(Function(f) f(columna).Equals(valor))
    End Function

    <Fact>
    Public Sub SumasYSaldosArrastraElSaldoAnteriorYCuadraLosTotales()
        Dim s = Sesion.Abrir()
        Dim cuentas = Asientos(99100001)
        ' The end is 23:59:59 so lines on April 30 fall inside the period.
        Dim desde = New Date(2001, 4, 1), hasta = New Date(2001, 4, 30, 23, 59, 59)

        Dim rpt As New RptSumasYSaldos(s)
        ' A carried balance over both reconciled and unreconciled lines, keeping accounts without
        ' movement, gives three rows.
        rpt.CargarDatos(desde, hasta, cuentas, True, "AMBAS", Nothing, False)
        Dim t = DirectCast(rpt.DataSource, DataTable)
        Assert.Equal(3, t.Rows.Count)
        Dim a = Fila(t, "Cuenta", 99100001)
        ' Base: 1000 carried + 500 debit - 200 credit = 1300.
        Assert.Equal({1000D, 500D, 200D, 1300D}, {CDec(a("SaldoAnterior")), CDec(a("Debe")), CDec(a("Haber")), CDec(a("Saldo"))})
        Dim b = Fila(t, "Cuenta", 99100002)
        ' Base+1: -700 carried + 200 debit - 500 credit = -1000.
        Assert.Equal({-700D, 200D, 500D, -1000D}, {CDec(b("SaldoAnterior")), CDec(b("Debe")), CDec(b("Haber")), CDec(b("Saldo"))})
        Assert.Equal(-300D, CDec(Fila(t, "Cuenta", 99100003)("Saldo")))
        ' Carried totals 1000 - 700 - 300 = 0 and debits and credits both total 700, so the format
        ' reuses {0} and {1} twice.
        Assert.Equal(String.Format("Total SaldoAnterior: {0:N2}    Total Debe: {1:N2}    Total Haber: {1:N2}    Total Saldo: {0:N2}", 0D, 700D), rpt.Footer)

        ' Without the carried balance the period stands alone; an account without lines in it goes when asked.
        rpt = New RptSumasYSaldos(s)
        ' Without the carried balance base is 500 - 200 = 300, and base+2, idle in April, is
        ' dropped, leaving two rows.
        rpt.CargarDatos(desde, hasta, cuentas, False, "AMBAS", Nothing, True)
        t = DirectCast(rpt.DataSource, DataTable)
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal(0D, CDec(Fila(t, "Cuenta", 99100001)("SaldoAnterior")))
        Assert.Equal(300D, CDec(Fila(t, "Cuenta", 99100001)("Saldo")))

        ' Only the reconciled lines.
        rpt = New RptSumasYSaldos(s)
        ' Only reconciled lines: base loses the 500 debit, so 1000 - 200 = 800.
        rpt.CargarDatos(desde, hasta, cuentas, True, "SI", Nothing, False)
        a = Fila(DirectCast(rpt.DataSource, DataTable), "Cuenta", 99100001)
        Assert.Equal({0D, 200D, 800D}, {CDec(a("Debe")), CDec(a("Haber")), CDec(a("Saldo"))})
    End Sub

    <Fact>
    Public Sub ElMayorLlevaElSaldoCorridoDesdeElSaldoAnterior()
        Dim s = Sesion.Abrir()
        Dim cuentas = Asientos(99200001)
        Dim desde = New Date(2001, 4, 1), hasta = New Date(2001, 4, 30, 23, 59, 59)

        Dim rpt As New RptMayor(s)
        ' Each account's rows open with a SALDO ANTERIOR row, followed by its lines in date order
        ' with a running balance.
        rpt.CargarDatos(desde, hasta, cuentas, True, "AMBAS", Nothing, False)
        Dim t = DirectCast(rpt.DataSource, DataTable)
        Dim a = t.Rows.Cast(Of DataRow).Where(Function(f) CInt(f("Cuenta")) = 99200001).ToList
        Assert.Equal({"SALDO ANTERIOR", "PRUEBA", "PRUEBA"}, a.Select(Function(f) CStr(f("Proceso"))).ToArray)
        ' Base runs 1000, then +500 = 1500, then -200 = 1300.
        Assert.Equal({1000D, 1500D, 1300D}, a.Select(Function(f) CDec(f("Saldo"))).ToArray)
        Assert.Equal("Prueba Mayor", a(1)("Entidad"))
        Assert.Equal("0001-00000010", a(1)("Comprobante"))
        ' Base+1 runs -700, -500 to -1200, then +200 to -1000.
        Assert.Equal({-700D, -1200D, -1000D}, t.Rows.Cast(Of DataRow).Where(Function(f) CInt(f("Cuenta")) = 99200002).Select(Function(f) CDec(f("Saldo"))).ToArray)
        ' The account with only a carried balance shows it alone.
        Assert.Equal(-300D, CDec(Fila(t, "Cuenta", 99200003)("Saldo")))
        ' Three rows for base, three for base+1 and one for base+2 make seven.
        Assert.Equal(7, t.Rows.Count)

        ' Only the accounts that moved in the period; only the reconciled lines.
        rpt = New RptMayor(s)
        ' With reconciled lines only and idle accounts dropped, base+2 goes and base runs 1000
        ' then 800.
        rpt.CargarDatos(desde, hasta, cuentas, True, "SI", Nothing, True)
        t = DirectCast(rpt.DataSource, DataTable)
        Assert.DoesNotContain(t.Rows.Cast(Of DataRow), Function(f) CInt(f("Cuenta")) = 99200003)
        Assert.Equal({1000D, 800D}, t.Rows.Cast(Of DataRow).Where(Function(f) CInt(f("Cuenta")) = 99200001).Select(Function(f) CDec(f("Saldo"))).ToArray)
    End Sub

    ''' <summary>
    ''' Profit on sales through the report window: June 2001 sales of a test rubro, ticked in the
    ''' rubro tree; a unit's cost is its own, a product sold by quantity costs its COSTO BRUTO; the
    ''' credit note subtracts, the voided invoice doesn't count, the amounts are without VAT.
    ''' </summary>
    <Fact>
    Public Sub UtilidadPorVentasRestaLasNotasDeCreditoYCosteaCadaProducto()
        Dim s = Sesion.Abrir()
        Dim rubro = Ins("INSERT INTO rubro (descripcion, rubro_padre_id) VALUES ('RUBRO PRUEBA VENTAS', 0)")
        Dim unidad = Ins("INSERT INTO producto (descripcion, rubro_id, es_producto_stk, stockminimo) VALUES ('PRUEBA UNIDAD', @p0, 1, 0)", rubro)
        Dim granel = Ins("INSERT INTO producto (descripcion, rubro_id, es_producto_stk, stockminimo) VALUES ('PRUEBA GRANEL', @p0, 0, 0)", rubro)
        ' The per-unit cost of 40 for the bulk product comes from this producto_calculo row.
        Ins("INSERT INTO producto_calculo (producto_id, tipo_producto_calculo_id, importe, empresa_id, moneda_id, fechahora) VALUES (@p0, 4, 40, 1, 1, '2001-01-01')", granel)
        ' The single unit costs 600 and lists at 1000.
        Dim stk = Ins("INSERT INTO producto_stk (producto_id, descripcion, costo, precio, vendido, cantidad) VALUES (@p0, 'PRUEBA UNIDAD', 600, 1000, 1, 1)", unidad)
        ' Every invoice shares the number, customer 1001 and point of sale 3; only type, date,
        ' reconciled and voided vary.
        Dim factura = Function(tipo As String, fecha As Date, conciliado As Boolean, anulado As Boolean) Ins(
            "INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, entidad_id, sucursal_id, usuario_id, pto_vta_id, conciliado, anulado) " &
            "VALUES (@p0, 'B', '0001-00000099', @p1, 1001, 1, 1, 3, @p2, @p3)", tipo, fecha, conciliado, anulado)
        Dim linea = Sub(fac As Integer, prod As Integer, unid As Integer, cantidad As Decimal, precio As Decimal) Ins(
            "INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, cantidad, precio, bonificacion, iva, descripcion) VALUES (@p0, @p1, @p2, @p3, @p4, 0, 21, '')",
            fac, prod, unid, cantidad, precio)
        Dim f = factura("VENTA", New Date(2001, 6, 10), True, False)
        ' Prices include 21 VAT: 1210 / 1.21 = 1000 and 121 / 1.21 = 100.
        linea(f, 0, stk, 1, 1210)
        linea(f, granel, 0, 10, 121)
        ' Of the bulk sales, 10 sold less 2 credited plus 1 unreconciled in June make 9; the 5
        ' voided and the 3 in July are left out.
        linea(factura("NOTA DE CREDITO", New Date(2001, 6, 15), True, False), granel, 0, 2, 121)
        linea(factura("VENTA", New Date(2001, 6, 16), True, True), granel, 0, 5, 121)
        linea(factura("VENTA", New Date(2001, 6, 20), False, False), granel, 0, 1, 121)
        linea(factura("VENTA", New Date(2001, 7, 1), True, False), granel, 0, 3, 121)

        ' Clears the cached rubro list, so the tree the form builds can include the rubro inserted
        ' above.
        ClsEnumerados.Instancia.lst_Rubro = Nothing
        Using frm As New base.FrmReportes("ReporteUtilidadesVentas")
            Dim panel = frm.spcIzq.Panel1.Controls.Cast(Of Control)
            panel.OfType(Of DateTimePicker).Single(Function(c) c.Name = "dtpFecha1").Value = New Date(2001, 6, 1)
            panel.OfType(Of DateTimePicker).Single(Function(c) c.Name = "dtpFecha2").Value = New Date(2001, 6, 30)
            ' Tree nodes are keyed "rubro" plus the id, and Find searches every level.
            panel.OfType(Of TreeView).Single.Nodes.Find("rubro" & rubro, True).Single.Checked = True
            frm.ReporteUtilidadesVentas()
            Dim rpt = DirectCast(frm.ReportViewer1.Report, rptUtilidadPorVentas)
            Dim t = DirectCast(rpt.DataSource, DataTable)
            Assert.Equal(2, t.Rows.Count)
            Dim u = Fila(t, "Producto", "PRUEBA UNIDAD")
            ' Unit: 1000 sale - 600 cost = 400, which is 40%.
            Assert.Equal({1D, 1000D, 600D, 400D, 40D}, {"Cantidad", "Venta", "Costo", "Utilidad", "Porcentaje"}.Select(Function(c) Math.Round(CDec(u(c)), 2)).ToArray)
            Dim g = Fila(t, "Producto", "PRUEBA GRANEL")
            ' Bulk: 9 × 100 = 900 sale, 9 × 40 = 360 cost, 540 profit, 60%.
            Assert.Equal({9D, 900D, 360D, 540D, 60D}, {"Cantidad", "Venta", "Costo", "Utilidad", "Porcentaje"}.Select(Function(c) Math.Round(CDec(g(c)), 2)).ToArray)
            ' The margin is 940 profit over 1900 sold, 49.47%.
            Assert.EndsWith("Margen: " & 49.47D.ToString("N2") & "%", rpt.Footer)
        End Using

        ' Only the reconciled sales, summed per rubro.
        Dim porRubro As New rptUtilidadPorVentas(s)
        ' Reconciled only and summed per rubro: the June 20 sale drops, so sales are 1000 + 800 =
        ' 1800 and costs 600 + 8 × 40 = 920.
        porRubro.CargarDatos(New Date(2001, 6, 1), New Date(2001, 6, 30), EntidadBase.ListaSQL(Of rubro)(Nothing, "SELECT * FROM rubro WHERE id=@p0", rubro), s.Sucursal, "SI", True)
        Dim r = DirectCast(porRubro.DataSource, DataTable).Rows.Cast(Of DataRow).Single
        Assert.Equal({1800D, 920D}, {Math.Round(CDec(r("Venta")), 2), Math.Round(CDec(r("Costo")), 2)})
    End Sub

    ''' <summary>
    ''' Stock valued through the report window: of a test rubro, the units still in stock (the
    ''' sold one and the one that moved on count once, where they are) at cost and at price with
    ''' the product's VAT, and a product kept by quantity at its COSTO BRUTO and PRECIO VENTA.
    ''' </summary>
    <Fact>
    Public Sub StockValorizadoCuentaLoQueQuedaEnStock()
        Sesion.Abrir()
        Dim rubro = Ins("INSERT INTO rubro (descripcion, rubro_padre_id) VALUES ('RUBRO PRUEBA STOCK', 0)")
        Dim unidad = Ins("INSERT INTO producto (descripcion, rubro_id, es_producto_stk, stockminimo) VALUES ('STOCK UNIDAD', @p0, 1, 0)", rubro)
        Dim granel = Ins("INSERT INTO producto (descripcion, rubro_id, es_producto_stk, stockminimo) VALUES ('STOCK GRANEL', @p0, 0, 0)", rubro)
        ' One row for the unit product and two for the bulk one; the units' price of 200 becomes
        ' 242 with the product's VAT, and the bulk product gets a cost of 5 and a price of 8.
        Ins("INSERT INTO producto_calculo (producto_id, tipo_producto_calculo_id, importe, empresa_id, moneda_id, fechahora) VALUES " &
            "(@p0, 3, 21, 1, 1, '2001-01-01'), (@p1, 4, 5, 1, 1, '2001-01-01'), (@p1, 1, 8, 1, 1, '2001-01-01')", unidad, granel)
        ' The bulk product holds 10 in depot 1, valued 10 × 5 = 50 at cost and 10 × 8 = 80 at
        ' price.
        Ins("INSERT INTO producto_cantidad (producto_id, deposito_id, cantidad) VALUES (@p0, 1, 10)", granel)
        ' Movements are dated in whole days before NOW, so their order by date is fixed.
        Dim mov = Sub(stk As Integer, estado As Integer, deposito As Integer, dias As Integer) Ins(
            "INSERT INTO movimiento (fechahora, movimiento_estado_id, estado, producto_stk_id, deposito_id, usuario_id) VALUES (NOW() - INTERVAL @p0 DAY, @p1, '', @p2, @p3, 1)",
            dias, estado, stk, deposito)
        Dim unidades As New List(Of Integer)
        For i = 1 To 3
            Dim stk = Ins("INSERT INTO producto_stk (producto_id, descripcion, costo, precio, vendido, cantidad) VALUES (@p0, 'STOCK UNIDAD', 100, 200, 0, 1)", unidad)
            ' Each of the three units opens with a state-1 movement into depot 1 ten days back.
            mov(stk, 1, 1, 10)
            unidades.Add(stk)
        Next
        ' The second and third units get later movements, the third two on the same day into
        ' different depots; the report must count two units in all, each once.
        mov(unidades(1), 4, 1, 5)
        mov(unidades(2), 2, 1, 4)
        mov(unidades(2), 3, 2, 4)

        ClsEnumerados.Instancia.lst_Rubro = Nothing
        Using frm As New base.FrmReportes("StockValorizado")
            frm.spcIzq.Panel1.Controls.OfType(Of TreeView).Single.Nodes.Find("rubro" & rubro, True).Single.Checked = True
            frm.StockValorizado()
            Dim rpt = DirectCast(frm.ReportViewer1.Report, rptStockValorizadoGarsania)
            Dim t = DirectCast(rpt.DataSource, DataTable)
            Assert.Equal(2, t.Rows.Count)
            Dim u = Fila(t, "Producto", "STOCK UNIDAD")
            ' Two units give 2 × 100 = 200 at cost and 2 × 242 = 484 at price.
            Assert.Equal({2D, 200D, 484D}, {CDec(u("Cantidad")), CDec(u("Costo")), CDec(u("Precio"))})
            Dim g = Fila(t, "Producto", "STOCK GRANEL")
            Assert.Equal({10D, 50D, 80D}, {CDec(g("Cantidad")), CDec(g("Costo")), CDec(g("Precio"))})
            ' Totals: 2 + 10 = 12, 200 + 50 = 250, 484 + 80 = 564.
            Assert.Equal(String.Format("Total Cantidad: {0:N2}    Total Costo: {1:N2}    Total Precio: {2:N2}", 12D, 250D, 564D), rpt.Footer)
        End Using
    End Sub

    ''' <summary>
    ''' Debtors: a customer's instalments on a current account still owed and already due; a paid
    ''' one and one not due yet don't make it a debtor, though what is not due counts in its debt;
    ''' a wholesale customer is listed only in the wholesale report.
    ''' </summary>
    <Fact>
    Public Sub MorososListaLasCuotasVencidasImpagas()
        Dim s = Sesion.Abrir()
        Dim hoy = ClsMain.FechaHoy
        Dim entidad = Ins("INSERT INTO entidad (apellido, nombre, nro_documento) VALUES ('Moroso', 'Prueba', 33444555)")
        Dim p = Proceso(hoy.AddDays(-70))
        ' Three instalments of 300, due 60 and 40 days ago and in 10 days.
        For cuota = 1 To 3
            Linea(p, 11410004, 300, 0, True, entidad, hoy.AddDays(New Integer() {-60, -40, 10}(cuota - 1)), "0001-00000077", cuota)
        Next
        ' The collection 30 days ago pays instalment 1 in full and 100 of instalment 2.
        Dim cobro = Proceso(hoy.AddDays(-30))
        Linea(cobro, 11410004, 0, 300, True, entidad, hoy.AddDays(-30), "0001-00000077", 1)
        Linea(cobro, 11410004, 0, 100, True, entidad, hoy.AddDays(-30), "0001-00000077", 2)

        Dim rpt As New rptMorososDistribuidoraBelvitix(s)
        rpt.CargarDatos(False)
        Dim f = Fila(DirectCast(rpt.DataSource, DataTable), "Cliente", "Moroso Prueba")
        ' Only instalment 2 is overdue and unpaid, with 200 left; instalment 3 is not due yet.
        Assert.Equal(1, CInt(f("CuotasVencidas")))
        ' 200 overdue plus the 300 not yet due gives a total debt of 500.
        Assert.Equal({200D, 500D}, {CDec(f("DeudaVencida")), CDec(f("DeudaTotal"))})
        Assert.Equal(hoy.AddDays(-40), CDate(f("PrimerVencimiento")))
        ' The first unpaid due date is 40 days ago, which makes 40 days late.
        Assert.Equal(40, CInt(f("DiasAtraso")))

        ' After the customer is linked to category 8, the report loaded with False leaves it out
        ' and the one loaded with True lists it with the same 200 overdue.
        Ins("INSERT INTO cliente_cliente_cat (entidad_id, cliente_categoria_id) VALUES (@p0, 8)", entidad)
        rpt = New rptMorososDistribuidoraBelvitix(s)
        rpt.CargarDatos(False)
        Assert.DoesNotContain(DirectCast(rpt.DataSource, DataTable).Rows.Cast(Of DataRow), Function(x) CStr(x("Cliente")) = "Moroso Prueba")
        rpt = New rptMorososDistribuidoraBelvitix(s)
        rpt.CargarDatos(True)
        Assert.Equal(200D, CDec(Fila(DirectCast(rpt.DataSource, DataTable), "Cliente", "Moroso Prueba")("DeudaVencida")))
    End Sub
End Class
