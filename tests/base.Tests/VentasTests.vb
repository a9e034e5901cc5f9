Imports System.Reflection
Imports base

Public Class VentasTests
    ''' <summary>
    ''' Loads a customer with the session's connection; 1001 is the seeded customer most sales use.
    ''' </summary>
    Private Shared Function Cliente(Optional id As Integer = 1001) As cliente
        Dim c As New cliente
        c.FillBycliente(id, ClsVariablesSesion.Instancia.getConn)
        Return c
    End Function

    ''' <summary>
    ''' The sale screen as FrmGestionCliente opens it (reconciled), with the stock units and
    ''' services given put on lines as the screen puts them and the automatic current-account
    ''' payment taken away.
    ''' </summary>
    Private Shared Function NuevaVenta(stk As Integer(), servicios As Integer(), Optional cliente_id As Integer = 1001) As FrmFacturaCliente
        Dim frm As New FrmFacturaCliente(Cliente(cliente_id), True, Nothing)
        frm.Show()
        Application.DoEvents()
        ' Cls is the form's ClsFacturaVta, worked on directly as the form's own routines do.
        Dim cls = DirectCast(Campo(frm, "Cls"), base.ClsFacturaVta)
        For Each id In stk
            Dim p As New producto_stk
            p.FillBy(id, ClsVariablesSesion.Instancia.getConn)
            ' The property is set to Nothing and then Add is called on it, so reading it after
            ' Nothing gives a new list. Each call therefore sees exactly one unit.
            cls.lst_Producto_stk = Nothing
            cls.lst_Producto_stk.Add(p)
            Llamar(frm, "AgregarProductoStkEnLinea")
        Next
        For Each id In servicios
            Dim s As New servicio
            s.FillByservicio(id, ClsVariablesSesion.Instancia.getConn)
            ' Setting FacturaLinea to Nothing gives a fresh line. It is filled as a service line:
            ' quantity 1, currency 1, and the service's price and VAT.
            cls.FacturaLinea = Nothing
            With cls.FacturaLinea
                .Factura = cls.Factura : .EstadoFila = "N" : .Servicio = s : .servicio_id = s.id : .descripcion = s.descripcion
                .precio = s.importe : .moneda_id = 1 : .cantidad = 1 : .iva = s.iva
            End With
            cls.Factura.lst_FacturaLinea.Add(cls.FacturaLinea)
            ' ActualizarLineas(False) runs after every added line, so the lines and totals include
            ' it.
            Llamar(frm, "ActualizarLineas", False)
        Next
        cls.Factura.lst_Pago.Clear()
        ' ResetBindings(False) makes the payments grid re-read lst_Pago, which was changed without
        ' going through the BindingSource.
        DirectCast(Campo(frm, "bgsPagos"), BindingSource).ResetBindings(False)
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function Total(frm As FrmFacturaCliente) As Decimal
        ' v_TotalFactura is computed from the lines, so negative adjustment, deposit and
        ' refinancing lines lower it.
        Return DirectCast(Campo(frm, "Cls"), base.ClsFacturaVta).Factura.v_TotalFactura
    End Function

    ''' <summary>Guardar, answering the confirmation and the success message; returns the saved invoice's id.</summary>
    Private Shared Function Guardar(frm As FrmFacturaCliente) As Integer
        ' The new id is the highest id above the maximum before saving. It is 0 when nothing was
        ' saved, which callers assert against.
        Dim antes = CInt(Escalar("SELECT IFNULL(MAX(id),0) FROM factura"))
        ' The Using scope limits the automatic answers to this one click.
        Using d As New Dialogos(frm)
            Llamar(frm, "tsbGuardar_Click", Nothing, EventArgs.Empty)
        End Using
        Return CInt(Escalar("SELECT IFNULL(MAX(id),0) FROM factura WHERE id>@p0", antes))
    End Function

    <Fact>
    Public Sub UnClienteComercioYMayoristaTieneAlVendedorConEsasCategorias()
        Sesion.Abrir()
        Dim c = Cliente()
        ' Categories 3 and 8 replace the customer's own before the screen opens. cbxVendedor's
        ' data source is read before Close disposes the form.
        c.lst_ClienteClienteCat.Clear()
        For Each cat In {3, 8}
            c.lst_ClienteClienteCat.Add(New cliente_cliente_cat With {.entidad_id = c.id, .cliente_categoria_id = cat})
        Next
        Dim frm As New FrmFacturaCliente(c, True, Nothing)
        frm.Show()
        Application.DoEvents()
        Dim vendedores = DirectCast(Control(Of ComboBox)(frm, "cbxVendedor").DataSource, List(Of usuario_sucursal))
        frm.Close()
        Assert.Contains(vendedores, Function(u) u.usuario_id = 1)
    End Sub

    <Fact>
    Public Sub UnaVentaConEfectivoYTarjetaSeGuardaConSusMovimientosPagosYAsientoBalanceado()
        Sesion.Abrir()
        ' Units 5 and 8 and service 4 total 620000 + 95000 + 1500 = 716500, so the card pays
        ' 716500 - 300000 = 416500.
        Dim frm = NuevaVenta({5, 8}, {4})
        Dim tot = Total(frm)
        Assert.Equal(620000D + 95000D + 1500D, tot)
        ' Cash through the quick-add button, the rest by card through the menu's rest-or-change entry.
        Using d As New Dialogos(frm)
            ' Each FrmPago answer is registered just before the click that opens that dialog: form
            ' 1 for the cash part, form 3 for the card.
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, 300000D))
            Llamar(frm, "btnAddPago_Click", Nothing, EventArgs.Empty)
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 3, tot - 300000D))
            Llamar(frm, "VueltoToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        End Using
        Dim id = Guardar(frm)
        Assert.NotEqual(0, id)
        Assert.Equal("VENTA", Escalar("SELECT tipo_factura FROM factura WHERE id=@p0", id))
        ' Three lines: one per stock unit and one for the service.
        Assert.Equal(3L, Escalar("SELECT COUNT(*) FROM factura_linea WHERE factura_id=@p0", id))
        ' The lines' price times quantity adds up to the screen's total, 716500.
        Assert.Equal(tot, CDec(Escalar("SELECT SUM(precio*cantidad) FROM factura_linea WHERE factura_id=@p0", id)))
        ' Each unit leaves its deposit sold.
        Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM movimiento m JOIN movimiento_estado e ON e.id=m.movimiento_estado_id WHERE m.factura_id=@p0 AND e.nombre='VENTA' AND m.deposito_id=2", id))
        Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM producto_stk WHERE id IN (5,8) AND vendido=1"))
        ' The two payments, the card one with its coupon and lot, both of the card chosen (POSNET VISA).
        Assert.Equal(300000D, CDec(Escalar("SELECT importe FROM pago WHERE factura_id=@p0 AND forma_pago_id=1", id)))
        Assert.Equal(tot - 300000D, CDec(Escalar("SELECT importe FROM pago WHERE factura_id=@p0 AND forma_pago_id=3", id)))
        ' The joins require the payment's card detail and its lot to be on the same card, 1, with
        ' coupon 4711 and lot number 31.
        Assert.Equal(31L, CLng(Escalar("SELECT l.nro_lote FROM pago p JOIN pago_tarjeta t ON t.pago_id=p.id JOIN lote l ON l.id=t.lote_id WHERE p.factura_id=@p0 AND t.cupon=4711 AND t.tarjeta_cobro_id=1 AND l.tarjeta_cobro_id=1", id)))
        ' The entry: payments on the debit side, sales and VAT on the credit side, balanced.
        Dim proceso = Escalar("SELECT proceso_id FROM factura WHERE id=@p0", id)
        ' Debe and haber each sum to the invoice total, 716500 here, so the entry balances.
        Assert.Equal(tot, CDec(Escalar("SELECT SUM(debe) FROM libro_diario WHERE proceso_id=@p0", proceso)))
        Assert.Equal(tot, CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0", proceso)))
        Assert.True(CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0 AND cuenta_id=21310001", proceso)) > 0)
        ' After saving, the screen is closed or hidden.
        Assert.True(frm.IsDisposed OrElse Not frm.Visible)
    End Sub

    <Fact>
    Public Sub LaDiferenciaQueDejaUnPagoSeAgregaComoLineaDeAjuste()
        Sesion.Abrir()
        ' Only service 5. A 4000 payment that leaves a -1000 adjustment puts its total before
        ' payment at 5000.
        Dim frm = NuevaVenta({}, {5})
        Using d As New Dialogos(frm)
            ' Efectivo is the form selected in the screen: the payment proposes the whole difference; the user takes less.
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, 4000D))
            ' btnAgregarPago_Click is the screen's own add-payment handler, distinct from
            ' btnAddPago. Esperar waits for a message inside the scope, so that message is still
            ' answered.
            Llamar(frm, "btnAgregarPago_Click", Nothing, EventArgs.Empty)
            Esperar(Function() d.Mensajes.Count > 0)
        End Using
        Dim cls = DirectCast(Campo(frm, "Cls"), base.ClsFacturaVta)
        ' The adjustment is a service-1 line of 4000 - 5000 = -1000 with 21 % VAT. It brings the
        ' total down to the amount paid, so CalcularDiferencia returns 0.
        Dim ajuste = cls.Factura.lst_FacturaLinea.Single(Function(l) l.servicio_id = 1)
        Assert.Equal(-1000D, ajuste.precio)
        Assert.Equal(21D, ajuste.iva)
        Assert.Equal(4000D, cls.Factura.v_TotalFactura)
        Assert.Equal(0D, CDec(Llamar(frm, "CalcularDiferencia")))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ElNumeroSiguienteSeCuentaPorTipoYPorConciliado()
        Sesion.Abrir()
        Dim f As New factura With {.tipo_factura = "VENTA"}
        ' The next number for branch 1 and type B is counted separately for reconciled (True) and
        ' not. Both are taken before the insert.
        Dim b = f.ReturnLastNro(1, "B", True)
        Dim bPrueba = f.ReturnLastNro(1, "B", False)
        ' A reconciled C invoice numbered 0001-00000041 makes the next C number 42, the part after
        ' the dash plus one.
        Dim c As New factura With {.tipo_factura = "VENTA", .tipo = "C", .conciliado = True, .sucursal_id = 1, .entidad_id = 1001, .nro_factura = "0001-00000041", .fecha = Date.Today}
        c.Insert(Nothing, Nothing)
        Assert.Equal(42, f.ReturnLastNro(1, "C", True))
        ' Inserting a C invoice leaves both B counters, reconciled or not, unchanged.
        Assert.Equal(b, f.ReturnLastNro(1, "B", True))
        Assert.Equal(bPrueba, f.ReturnLastNro(1, "B", False))
        ' The screen shows it padded when the type is chosen.
        Dim frm As New FrmFacturaCliente(Cliente(), True, Nothing)
        frm.Show()
        Application.DoEvents()
        ' On opening, the screen shows b padded to eight digits, so 7 would read "00000007".
        Assert.Equal(b.ToString("00000000"), Control(Of TextBox)(frm, "txtNroFact").Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub UnaLineaSinStockDejaUnaOrdenDeEntrega()
        Sesion.Abrir()
        Dim frm = NuevaVenta({}, {})
        Dim cls = DirectCast(Campo(frm, "Cls"), base.ClsFacturaVta)
        ' The glasses are kept by quantity: the screen asks how many and the line keeps only the product.
        Dim vaso As New producto_stk With {.producto_id = 4, .descripcion = "VASO DE VIDRIO 300 CC", .cantidad = 0}
        cls.lst_Producto_stk = Nothing
        cls.lst_Producto_stk.Add(vaso)
        Using d As New Dialogos(frm)
            d.Responder(Of modFunciones.FrmIngresar)(Sub(i)
                                                        i.Tag = 6
                                                        i.DialogResult = DialogResult.OK
                                                    End Sub)
            Llamar(frm, "AgregarProductoStkEnLinea")
        End Using
        Dim linea = cls.Factura.lst_FacturaLinea.Single
        ' producto_stk_id 0: no unit is assigned, which is the case that leaves a delivery order
        ' on saving.
        Assert.Equal(0, linea.producto_stk_id)
        Assert.Equal(6D, linea.cantidad)
        Dim tot = Total(frm)
        Using d As New Dialogos(frm)
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, tot))
            Llamar(frm, "btnAddPago_Click", Nothing, EventArgs.Empty)
        End Using
        Dim id = Guardar(frm)
        Assert.NotEqual(0, id)
        Dim nro = Escalar("SELECT nro_factura FROM factura WHERE id=@p0", id)
        ' The order is found by the invoice's number and customer 1001. Escalar gives Nothing when
        ' there is none, hence NotNull.
        Dim oe = Escalar("SELECT id FROM orden_entrega WHERE nro_factura=@p0 AND entidad_id=1001", nro)
        Assert.NotNull(oe)
        Assert.Equal(6D, CDec(Escalar("SELECT cantidad FROM orden_entrega_linea WHERE orden_entrega_id=@p0 AND producto_id=4", oe)))
        ' The order line points at the invoice's only line, tying the delivery to what was billed.
        Assert.Equal(CLng(Escalar("SELECT id FROM factura_linea WHERE factura_id=@p0", id)), CLng(Escalar("SELECT factura_linea_id FROM orden_entrega_linea WHERE orden_entrega_id=@p0", oe)))
    End Sub

    Private Shared Sub Parametro(nombre As String, valor As String)
        ' Inserts the parameter for branch 0, with empty description and category, when it is
        ' absent; otherwise only its value changes.
        If CLng(Escalar("SELECT COUNT(*) FROM parametro WHERE nombre=@p0", nombre)) = 0 Then
            EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO parametro (nombre, valor, descripcion, sucursal_id, acceso, categoria) VALUES (@p0,@p1,'',0,0,'')", nombre, valor)
        Else
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE parametro SET valor=@p1 WHERE nombre=@p0", nombre, valor)
        End If
    End Sub

    <Fact>
    Public Sub LaNotaDeCreditoDevuelveLasUnidadesConTotalesPagosEImpuestosNegativos()
        Sesion.Abrir()
        ' Units 6 and 9 plus service 5, paid cash in full.
        Dim frm = NuevaVenta({6, 9}, {5})
        Dim tot = Total(frm)
        Using d As New Dialogos(frm)
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, tot))
            Llamar(frm, "btnAddPago_Click", Nothing, EventArgs.Empty)
        End Using
        Dim id = Guardar(frm)
        Dim fac As New factura
        fac.FillByfactura(id, ClsVariablesSesion.Instancia.getConn)
        ' Set to SI so the note asks a reason for each returned line. The Finally puts NO back
        ' whatever happens.
        Parametro("INDICAR_MOTIVO_DEVOLUCION_NOTA_DE_CREDITO", "SI")
        Try
            ' As FrmGestionCliente opens it: the note takes back the units, not the installation service.
            Dim nc As New FrmFacturaCliente(fac.Clone, fac.conciliado)
            nc.Show()
            Application.DoEvents()
            Dim cls = DirectCast(Campo(nc, "Cls"), base.ClsFacturaVta)
            Assert.Equal(2, cls.Factura.lst_FacturaLinea.Count)
            ' The two unit lines give 620000 + 95000 = 715000, negated for both the total and the
            ' payments.
            Assert.Equal(-(620000D + 95000D), cls.Factura.v_TotalFactura)
            Assert.Equal(-(620000D + 95000D), cls.Factura.lst_Pago.Sum(Function(p) p.importe))
            ' Deposit 1 is handed to the FrmIngresar prompt as the place the units return to.
            Dim salon = ClsEnumerados.Instancia.lst_DepositoSucursal.Find(Function(x) x.id = 1)
            Using d As New Dialogos(nc)
                d.Responder(Of modFunciones.FrmIngresar)(Sub(i)
                                                            i.Tag = salon
                                                            i.DialogResult = DialogResult.OK
                                                        End Sub)
                ' One FrmMotivoNC answer is registered per returned unit, two in all, each
                ' choosing "Falla".
                For k = 1 To 2
                    d.Responder(Of modVentas.FrmMotivoNC)(Sub(m)
                                                             Control(Of ComboBox)(m, "cbxMotivo").Text = "Falla"
                                                             Control(Of Button)(m, "btnAceptar").PerformClick()
                                                         End Sub)
                Next
                Llamar(nc, "tsbGuardar_Click", Nothing, EventArgs.Empty)
            End Using
        Finally
            Parametro("INDICAR_MOTIVO_DEVOLUCION_NOTA_DE_CREDITO", "NO")
        End Try
        Dim ncId = CInt(Escalar("SELECT MAX(id) FROM factura WHERE tipo_factura='NOTA DE CREDITO'"))
        Assert.True(ncId > id)
        Assert.Equal(-715000D, CDec(Escalar("SELECT SUM(precio*cantidad) FROM factura_linea WHERE factura_id=@p0", ncId)))
        Assert.Equal(-715000D, CDec(Escalar("SELECT SUM(importe) FROM pago WHERE factura_id=@p0", ncId)))
        ' VAT given back: the 21 % inside the returned amount.
        Assert.Equal(-124090.91D, CDec(Escalar("SELECT SUM(importe) FROM factura_impuesto WHERE factura_id=@p0", ncId)))
        ' Each returned line is tied to the invoice's line, with the reason asked.
        Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM cred_deb cd JOIN factura_linea l ON l.id=cd.factura_linea_id WHERE l.factura_id=@p0 AND cd.observaciones='Falla'", id))
        ' The units come back to the deposit picked and can be sold again.
        Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM movimiento WHERE factura_id=@p0 AND deposito_id=1 AND producto_stk_id IN (6,9)", ncId))
        ' Both units are back at vendido=0, so neither is marked sold.
        Assert.Equal(0L, Escalar("SELECT COUNT(*) FROM producto_stk WHERE id IN (6,9) AND vendido=1"))
        ' The entry reverses the sale: balanced, the cash on the credit side.
        Dim proceso = Escalar("SELECT proceso_id FROM factura WHERE id=@p0", ncId)
        Assert.Equal(715000D, CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0", proceso)))
        Assert.Equal(715000D, CDec(Escalar("SELECT SUM(debe) FROM libro_diario WHERE proceso_id=@p0", proceso)))
        ' Account 11110001 alone takes the whole 715000 on the haber side.
        Assert.Equal(715000D, CDec(Escalar("SELECT haber FROM libro_diario WHERE proceso_id=@p0 AND cuenta_id=11110001", proceso)))
    End Sub

    <Fact>
    Public Sub LaPrefacturaGuardadaReservaSusUnidadesYAlFacturarseSeCierra()
        Sesion.Abrir()
        Dim pre As New FrmPrefacturaCliente(Cliente())
        pre.Show()
        Application.DoEvents()
        Dim cls = DirectCast(Campo(pre, "Cls"), base.ClsFacturaVta)
        Dim stk As New producto_stk
        stk.FillBy(7, ClsVariablesSesion.Instancia.getConn)
        ' The unit is in the sales floor, the deposit the line is taken from.
        Control(Of ComboBox)(pre, "cbxDeposito").SelectedValue = 1
        cls.lst_Producto_stk = Nothing
        cls.lst_Producto_stk.Add(stk)
        Llamar(pre, "AgregarProductoStkEnLinea")
        cls.Factura.lst_Pago.Clear()
        DirectCast(Campo(pre, "bgsPagos"), BindingSource).ResetBindings(False)
        Using d As New Dialogos(pre)
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, 620000D))
            Llamar(pre, "btnAddPago_Click", Nothing, EventArgs.Empty)
            ' Saving happens inside the same Dialogos scope, so its confirmation and messages are
            ' answered too.
            Llamar(pre, "tsbGuardar_Click", Nothing, EventArgs.Empty)
        End Using
        Dim id = CInt(Escalar("SELECT MAX(id) FROM prefactura WHERE entidad_id=1001"))
        ' Four digits, a dash and eight digits.
        Assert.Matches("^[0-9]{4}-[0-9]{8}$", CStr(Escalar("SELECT nro_prefactura FROM prefactura WHERE id=@p0", id)))
        Assert.Equal(620000D, CDec(Escalar("SELECT precio FROM prefactura_linea WHERE prefactura_id=@p0 AND producto_stk_id=7", id)))
        Assert.Equal(620000D, CDec(Escalar("SELECT importe FROM prefactura_pago WHERE prefactura_id=@p0 AND forma_pago_id=1", id)))
        ' The unit leaves its deposit for the reserved one while the pre-invoice waits.
        Assert.Equal(3L, CLng(Escalar("SELECT deposito_id FROM movimiento WHERE prefactura_id=@p0 ORDER BY fechahora DESC, id DESC LIMIT 1", id)))
        ' Its notice on the customer's agenda, with a task.
        Dim linea = Escalar("SELECT comunicacion_linea_id FROM prefactura WHERE id=@p0", id)
        Assert.Contains("Pre Venta", CStr(Escalar("SELECT observaciones FROM comunicacion_linea WHERE id=@p0", linea)))
        Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM tarea WHERE comunicacion_linea_id=@p0 AND estado<>'FINALIZADA'", linea))

        ' Invoiced from the customer's hub: the invoice takes its lines and payments and closes it.
        Dim pf As New prefactura
        pf.FillBy(id, ClsVariablesSesion.Instancia.getConn)
        ' Built from the prefactura, the invoice copies its lines and payments, so nothing is
        ' added before Guardar.
        Dim frm As New FrmFacturaCliente(pf, True)
        frm.Show()
        Application.DoEvents()
        Dim facId = Guardar(frm)
        Assert.NotEqual(0, facId)
        Assert.Equal(CLng(id), CLng(Escalar("SELECT prefactura_id FROM factura WHERE id=@p0", facId)))
        Assert.Equal(CLng(facId), CLng(Escalar("SELECT factura_id FROM prefactura WHERE id=@p0", id)))
        Assert.Equal(620000D, CDec(Escalar("SELECT SUM(importe) FROM pago WHERE factura_id=@p0", facId)))
        ' The sale's movement takes unit 7 from deposit 3, where the reservation left it.
        Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM movimiento WHERE factura_id=@p0 AND producto_stk_id=7 AND deposito_id=3", facId))
        ' Invoicing leaves no task on the line other than FINALIZADA ones, and adds the invoicing
        ' note to the line's observaciones.
        Assert.Equal(0L, Escalar("SELECT COUNT(*) FROM tarea WHERE comunicacion_linea_id=@p0 AND estado<>'FINALIZADA'", linea))
        Assert.Contains("Facturación de la Prefactura", CStr(Escalar("SELECT observaciones FROM comunicacion_linea WHERE id=@p0", linea)))
    End Sub

    <Fact>
    Public Sub CambiarElPrecioDeUnaLineaPideElPermisoYSinElNoCambia()
        Sesion.Abrir()
        ' Unit 10 only: one line at 95000.
        Dim frm = NuevaVenta({10}, {})
        Dim cls = DirectCast(Campo(frm, "Cls"), base.ClsFacturaVta)
        Dim grilla = Control(Of DataGridView)(frm, "dgvLineas")
        grilla.Rows(0).Selected = True
        ' The permission's role assignments are saved, deleted for the check, and put back in the
        ' Finally so the permission exists again afterwards.
        Dim permiso = Escalar("SELECT id FROM permiso WHERE nombre='MODIFICAR_PRECIO_FACTURA'")
        Dim roles = EntidadBase.LeerSQL(Nothing, "SELECT rol_id FROM rol_permiso WHERE permiso_id=@p0", permiso).Select(Function(r) r("rol_id")).ToList
        EntidadBase.EjecutarSQL(Nothing, Nothing, "DELETE FROM rol_permiso WHERE permiso_id=@p0", permiso)
        Try
            ' Without it another user's authorisation is asked; refusing leaves the price.
            Using d As New Dialogos(frm)
                ' Cancelling FrmAutorizar must leave the price at 95000.
                d.Responder(Of modPermisos.FrmAutorizar)(Sub(a) a.DialogResult = DialogResult.Cancel)
                Llamar(frm, "btnModificarPrecio_Click", Nothing, EventArgs.Empty)
            End Using
            Assert.Equal(95000D, cls.Factura.lst_FacturaLinea.Single.precio)
        Finally
            For Each r In roles
                EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO rol_permiso (rol_id, permiso_id) VALUES (@p0,@p1)", r, permiso)
            Next
        End Try
        Using d As New Dialogos(frm)
            ' With the permission back, only a FrmIngresar answer is registered; 90000 in its Tag
            ' becomes the new price.
            d.Responder(Of modFunciones.FrmIngresar)(Sub(i)
                                                        i.Tag = 90000D
                                                        i.DialogResult = DialogResult.OK
                                                    End Sub)
            Llamar(frm, "btnModificarPrecio_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(90000D, cls.Factura.lst_FacturaLinea.Single.precio)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub UnPagoPorQRQueLaPasarelaNoApruebaNoGuardaLaVenta()
        Sesion.Abrir()
        Dim frm = NuevaVenta({}, {4})
        Using d As New Dialogos(frm)
            ' Form of payment 6 covers the whole 1500 of service 4.
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 6, 1500D))
            Llamar(frm, "btnAddPago_Click", Nothing, EventArgs.Empty)
        End Using
        Dim antes = Escalar("SELECT COUNT(*) FROM factura")
        Dim mensajes As List(Of String)
        Using d As New Dialogos(frm)
            Llamar(frm, "tsbGuardar_Click", Nothing, EventArgs.Empty)
            ' The messages are kept before the scope ends: the confirmation and then a warning,
            ' with the invoice count unchanged and the screen still shown.
            mensajes = d.Mensajes
        End Using
        Assert.Equal(antes, Escalar("SELECT COUNT(*) FROM factura"))
        Assert.Equal({"Confirmar Venta", "Atención"}, mensajes.ToArray)
        Assert.True(frm.Visible)
        frm.Dispose()
    End Sub

    ''' <summary>A consumer customer of the test's own, so no other test reads its account.</summary>
    Private Shared Function ClientePropio(apellido As String, dni As Integer) As Integer
        ' Creates the entidad first, then a cliente with the same id and category 1.
        ' LAST_INSERT_ID in MySQL is per connection, so it must run on the connection that did the
        ' insert.
        EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO entidad (apellido, nombre, cuil, tipo_documento, nro_documento, domicilio, localidad_id, iva, baja) VALUES (@p0, 'Cliente', '', 'D.N.I.', @p1, 'Mitre 10', 1, 'CONSUMIDOR FINAL', 0)", apellido, dni)
        Dim cli = CInt(Escalar("SELECT LAST_INSERT_ID()"))
        EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO cliente (id, entidad_id, sucursal_id, estado_id) VALUES (@p0, @p0, 1, 1)", cli)
        EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO cliente_cliente_cat (entidad_id, cliente_categoria_id) VALUES (@p0, 1)", cli)
        Return cli
    End Function

    <Fact>
    Public Sub UnaSenaSeTomaDesdeBuscarAnticipoYBajaElTotalYElSaldoDeLaSena()
        Sesion.Abrir()
        Dim cli = ClientePropio("Senia", 30222333)
        ' A deposit of 1000, paid cash.
        Dim sena = NuevaVenta({}, {3}, cli)
        ' Service 3 is repriced to 1000 straight on the line. CalcularTotalFactura must run
        ' afterwards, since that change goes around the screen.
        DirectCast(Campo(sena, "Cls"), base.ClsFacturaVta).Factura.lst_FacturaLinea.Single.precio = 1000D
        Llamar(sena, "CalcularTotalFactura")
        Using d As New Dialogos(sena)
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, 1000D))
            Llamar(sena, "btnAddPago_Click", Nothing, EventArgs.Empty)
        End Using
        ' The deposit invoice's number is kept to check its credit balance at the end.
        Dim nro = CStr(Escalar("SELECT nro_factura FROM factura WHERE id=@p0", Guardar(sena)))
        ' A later sale of 1500 takes it from the payments menu's "Buscar Anticipo".
        Dim frm = NuevaVenta({}, {4}, cli)
        Using d As New Dialogos(frm)
            d.Responder(Of modTesoreria.DlgAnticiposCliente)(Sub(a)
                                                                Dim g = Control(Of DataGridView)(a, "dgvAnticipos")
                                                                Assert.Equal(1, g.Rows.Count)
                                                                ' The single deposit is ticked through the grid's
                                                                ' first checkbox column and then accepted.
                                                                g.Rows(0).Cells(g.Columns.OfType(Of DataGridViewCheckBoxColumn).First.Index).Value = True
                                                                Control(Of Button)(a, "btnAceptar").PerformClick()
                                                            End Sub)
            DirectCast(Campo(frm, "btnBuscarAnticipo"), ToolStripMenuItem).PerformClick()
        End Using
        ' The 1500 freight less the 1000 deposit leaves 500 to pay.
        Assert.Equal(500D, Total(frm))
        Using d As New Dialogos(frm)
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, 500D))
            Llamar(frm, "btnAddPago_Click", Nothing, EventArgs.Empty)
        End Using
        Dim id = Guardar(frm)
        Assert.NotEqual(0, id)
        ' The deposit comes into the sale as a service-3 line at -1000.
        Assert.Equal(-1000D, CDec(Escalar("SELECT precio FROM factura_linea WHERE factura_id=@p0 AND servicio_id=3", id)))
        ' The deposit's credit is used up, so it is no longer offered.
        Assert.Equal(0D, CDec(Escalar("SELECT SUM(haber - debe) FROM libro_diario WHERE comprobante=@p0 AND cuenta_id=21410001 AND entidad_id=@p1", nro, cli)))
    End Sub

    ''' <summary>
    ''' A sale to the customer of the freight at 1500 plus what is paid cash (first), the 1500 on account
    ''' in three instalments (with the 10 % of the three-instalment plan: 550 each); returns its number.
    ''' </summary>
    Private Shared Function VentaEnCuotas(cli As Integer, contado As Decimal) As String
        Dim venta = NuevaVenta({}, {4}, cli)
        ' The price is 1500 plus the cash part; with contado 500 the sale is 2000, of which 500 is
        ' cash and 1500 is on account.
        DirectCast(Campo(venta, "Cls"), base.ClsFacturaVta).Factura.lst_FacturaLinea.Single.precio = 1500D + contado
        Llamar(venta, "CalcularTotalFactura")
        If contado > 0 Then
            Using d As New Dialogos(venta)
                d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, contado))
                Llamar(venta, "btnAddPago_Click", Nothing, EventArgs.Empty)
            End Using
        End If
        Using d As New Dialogos(venta)
            d.Responder(Of modTesoreria.FrmPago)(Sub(p)
                                                     ' Set before AceptarPago, so form 2 is accepted with
                                                     ' three instalments.
                                                     Control(Of NumericUpDown)(p, "nudCuotasCtaCte").Value = 3
                                                     AceptarPago(p, 2, 1500D)
                                                 End Sub)
            Llamar(venta, "btnAddPago_Click", Nothing, EventArgs.Empty)
        End Using
        Return CStr(Escalar("SELECT nro_factura FROM factura WHERE id=@p0", Guardar(venta)))
    End Function

    ''' <summary>A new sale that refinances the instalment of the invoice (and of another), paid cash; returns its id.</summary>
    Private Shared Function Refinanciar(cli As Integer, nro As String, cuota As Integer, Optional otra As String = "") As Integer
        Dim frm = NuevaVenta({}, {}, cli)
        Using d As New Dialogos(frm)
            ' Ticks the rows of the given instalment number for nro and, when given, otra, then
            ' accepts.
            d.Responder(Of modTesoreria.DlgCuotasCliente)(Sub(c)
                                                             Dim g = Control(Of DataGridView)(c, "dgvCuotas")
                                                             Dim col = g.Columns.OfType(Of DataGridViewCheckBoxColumn).First
                                                             For Each fila As DataGridViewRow In g.Rows
                                                                 Dim ld = CType(fila.DataBoundItem, libro_diario)
                                                                 If (ld.comprobante = nro OrElse ld.comprobante = otra) AndAlso ld.cuota = cuota Then fila.Cells(col.Index).Value = True
                                                             Next
                                                             Control(Of Button)(c, "btnAceptar").PerformClick()
                                                         End Sub)
            Llamar(frm, "btnRefinanciacion_Click", Nothing, EventArgs.Empty)
        End Using
        Dim tot = Total(frm)
        ' One refinanced instalment is 550; one from each of two invoices makes 1100.
        Assert.Equal(If(otra = "", 550D, 1100D), tot)
        Using d As New Dialogos(frm)
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, tot))
            Llamar(frm, "btnAddPago_Click", Nothing, EventArgs.Empty)
        End Using
        Return Guardar(frm)
    End Function

    <Fact>
    Public Sub RefinanciarUnaCuotaHaceUnaNotaDeCreditoSoloPorLoRefinanciado()
        Sesion.Abrir()
        ' A customer of its own (other tests read the seeded ones' accounts) buys on account; a new
        ' sale refinances its second instalment.
        Dim cli = ClientePropio("Refinancia", 30111222)
        Dim nro = VentaEnCuotas(cli, 0D)
        Dim id = Refinanciar(cli, nro, 2)
        Assert.NotEqual(0, id)
        ' The new sale's single line names the refinanced voucher.
        Assert.Equal("REFINANCIACION. Comprobante " & nro, Escalar("SELECT descripcion FROM factura_linea WHERE factura_id=@p0", id))
        ' The note credits the refinanced amount on the old invoice, and nothing else.
        Dim nc = Escalar("SELECT MAX(id) FROM factura WHERE tipo_factura='NOTA DE CREDITO' AND entidad_id=@p0", cli)
        ' One line of -550: the note credits the refinanced instalment, not the sale's whole 1650.
        Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM factura_linea WHERE factura_id=@p0", nc))
        Assert.Equal(-550D, CDec(Escalar("SELECT SUM(precio*cantidad) FROM factura_linea WHERE factura_id=@p0", nc)))
        Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM recibo WHERE observaciones='Conciliación de Refinanciacion por NC' AND cliente_id=@p0", cli))
        ' Refinancing two invoices at once, each one's instalments take only its own note.
        Dim otra = VentaEnCuotas(cli, 0D), tercera = VentaEnCuotas(cli, 0D)
        Assert.NotEqual(0, Refinanciar(cli, otra, 2, tercera))
        For Each n In {otra, tercera}
            ' Each voucher's receipt lines add up to 550, its own instalment, not the combined
            ' 1100.
            Assert.Equal(550D, CDec(Escalar("SELECT SUM(l.importe) FROM recibo_linea l JOIN recibo r ON r.id=l.recibo_id WHERE r.cliente_id=@p0 AND l.comprobante=@p1", cli, n)))
        Next
    End Sub

    <Fact>
    Public Sub UnaNotaDeRefinanciacionConElNumeroDeLaFacturaNoAcreditaLaCuotaDosVeces()
        Sesion.Abrir()
        ' As the seeded sale: part cash, the rest on account.
        Dim cli = ClientePropio("Renumera", 30444555)
        ' 500 cash plus 1500 on account.
        Dim nro = VentaEnCuotas(cli, 500D)
        ' The notes of its point of sale have come up to the number before the invoice's.
        EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO factura (tipo_factura, tipo, nro_factura, entidad_id, sucursal_id, pto_vta_id, anulado, conciliado) " &
                                "SELECT 'NOTA DE CREDITO', tipo, @p1, entidad_id, sucursal_id, pto_vta_id, 0, conciliado FROM factura WHERE nro_factura=@p0 AND entidad_id=@p2",
                                nro, nro.Substring(0, 5) & (CInt(nro.Substring(5)) - 1).ToString("00000000"), cli)
        Assert.NotEqual(0, Refinanciar(cli, nro, 1))
        ' The refinancing note takes the invoice's own number, so the two share nro.
        Assert.Equal(nro, Escalar("SELECT MAX(nro_factura) FROM factura WHERE tipo_factura='NOTA DE CREDITO' AND entidad_id=@p0", cli))
        ' The receipt credits the refinanced instalment and takes the note's credit: its entry
        ' balances, and the instalment ends paid.
        Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM recibo_linea l JOIN recibo r ON r.id=l.recibo_id WHERE r.cliente_id=@p0 AND l.comprobante=@p1", cli, nro))
        For Each lado In {"debe", "haber"}
            ' The receipts' entries add 550 on each side, so they balance.
            Assert.Equal(550D, CDec(Escalar("SELECT SUM(l." & lado & ") FROM libro_diario l JOIN recibo r ON r.proceso_id=l.proceso_id WHERE r.cliente_id=@p0", cli)))
        Next
        ' The first instalment's balance on account 11410004 ends at 0.
        Assert.Equal(0D, CDec(Escalar("SELECT SUM(debe-haber) FROM libro_diario WHERE entidad_id=@p0 AND cuenta_id=11410004 AND comprobante=@p1 AND cuota=1", cli, nro)))
    End Sub
End Class

Public Class SiutTests
    ''' <summary>
    ''' Starts the SIUT stand-in on a free port of 127.0.0.1, points URL_API (and the API account
    ''' when given) at it for the call, and puts the parametros back afterwards.
    ''' </summary>
    Private Shared Function ConServidor(Of T)(clave As String, accion As Func(Of T)) As T
        ' Binding to port 0 has the system pick a free port on loopback. The listener is then
        ' stopped so the server can listen on it.
        Dim libre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        libre.Start()
        Dim puerto = CType(libre.LocalEndpoint, Net.IPEndPoint).Port
        libre.Stop()
        Dim carpeta = AppDomain.CurrentDomain.BaseDirectory
        ' The server reads its fleet and users from flota.csv and usuarios.ini in the test output
        ' folder.
        Dim servidor As New SiutServer.ServidorSiut(SiutServer.Flota.Leer(IO.Path.Combine(carpeta, "flota.csv")), SiutServer.Flota.LeerUsuarios(IO.Path.Combine(carpeta, "usuarios.ini")))
        servidor.Iniciar(puerto)
        ' The current URL_API and CLAVE_API are read first, so the Finally can restore them and
        ' stop the server even when the action throws.
        Dim url = CStr(EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT valor FROM parametro WHERE nombre='URL_API'"))
        Dim claveAnt = CStr(EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT valor FROM parametro WHERE nombre='CLAVE_API'"))
        Try
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE parametro SET valor=@p0 WHERE nombre='URL_API'", servidor.Base)
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE parametro SET valor=@p0 WHERE nombre='CLAVE_API'", clave)
            ' The action's result is returned only after the Finally has restored both parameters.
            Return accion()
        Finally
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE parametro SET valor=@p0 WHERE nombre='URL_API'", url)
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE parametro SET valor=@p0 WHERE nombre='CLAVE_API'", claveAnt)
            servidor.Detener()
        End Try
    End Function

    <Fact>
    Public Sub ElResumenDeFlotaTraeLosVehiculosDelUsuarioYNadaConOtraClave()
        Sesion.Abrir()
        ' With key api-belvitix the service returns that user's vehicles, 101 to 104.
        Dim flota = ConServidor("api-belvitix", Function() New ClsWebServices().getVehiculosCliente())
        ' The seeded SIUT user's four vehicles, not the other company's.
        Assert.Equal({101, 102, 103, 104}, flota.Select(Function(v) v.id).OrderBy(Function(i) i).ToArray)
        Assert.Equal("AD789GH", flota.Single(Function(v) v.id = 103).chapa)
        Assert.Equal(2, flota.Single(Function(v) v.id = 103).cliente_id)
        ' A key the server does not accept makes getVehiculosCliente return Nothing instead of
        ' throwing.
        Assert.Null(ConServidor("otra-clave", Function() New ClsWebServices().getVehiculosCliente()))
        ' With the server down the screen shows an empty list.
        Using frm As New FrmVehiculosWS(ClsVariablesSesion.Instancia)
            frm.Show()
            Application.DoEvents()
            Assert.Equal(0, frm.Controls.OfType(Of DataGridView).Single.Rows.Count)
        End Using
    End Sub
End Class
