Imports System.Reflection
Imports base

Public Class VentasTests
    Private Shared Function Cliente() As cliente
        Dim c As New cliente
        c.FillBycliente(1001, ClsVariablesSesion.Instancia.getConn)
        Return c
    End Function

    ''' <summary>
    ''' The sale screen as FrmGestionCliente opens it (reconciled), with the stock units and
    ''' services given put on lines as the screen puts them and the automatic current-account
    ''' payment taken away.
    ''' </summary>
    Private Shared Function NuevaVenta(stk As Integer(), servicios As Integer()) As FrmFacturaCliente
        Dim frm As New FrmFacturaCliente(Cliente(), True, Nothing)
        frm.Show()
        Application.DoEvents()
        Dim cls = DirectCast(Campo(frm, "Cls"), base.ClsFacturaVta)
        For Each id In stk
            Dim p As New producto_stk
            p.FillBy(id, ClsVariablesSesion.Instancia.getConn)
            cls.lst_Producto_stk = Nothing
            cls.lst_Producto_stk.Add(p)
            Llamar(frm, "AgregarProductoStkEnLinea")
        Next
        For Each id In servicios
            Dim s As New servicio
            s.FillByservicio(id, ClsVariablesSesion.Instancia.getConn)
            cls.FacturaLinea = Nothing
            With cls.FacturaLinea
                .Factura = cls.Factura : .EstadoFila = "N" : .Servicio = s : .servicio_id = s.id : .descripcion = s.descripcion
                .precio = s.importe : .moneda_id = 1 : .cantidad = 1 : .iva = s.iva
            End With
            cls.Factura.lst_FacturaLinea.Add(cls.FacturaLinea)
            Llamar(frm, "ActualizarLineas", False)
        Next
        cls.Factura.lst_Pago.Clear()
        DirectCast(Campo(frm, "bgsPagos"), BindingSource).ResetBindings(False)
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function Total(frm As FrmFacturaCliente) As Decimal
        Return DirectCast(Campo(frm, "Cls"), base.ClsFacturaVta).Factura.v_TotalFactura
    End Function

    ''' <summary>Guardar, answering the confirmation and the success message; returns the saved invoice's id.</summary>
    Private Shared Function Guardar(frm As FrmFacturaCliente) As Integer
        Dim antes = CInt(Escalar("SELECT IFNULL(MAX(id),0) FROM factura"))
        Using d As New Dialogos(frm)
            Llamar(frm, "tsbGuardar_Click", Nothing, EventArgs.Empty)
        End Using
        Return CInt(Escalar("SELECT IFNULL(MAX(id),0) FROM factura WHERE id>@p0", antes))
    End Function

    <Fact>
    Public Sub UnaVentaConEfectivoYTarjetaSeGuardaConSusMovimientosPagosYAsientoBalanceado()
        Sesion.Abrir()
        Dim frm = NuevaVenta({5, 8}, {4})
        Dim tot = Total(frm)
        Assert.Equal(620000D + 95000D + 1500D, tot)
        ' Cash through the quick-add button, the rest by card through the menu's rest-or-change entry.
        Using d As New Dialogos(frm)
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, 300000D))
            Llamar(frm, "btnAddPago_Click", Nothing, EventArgs.Empty)
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 3, tot - 300000D))
            Llamar(frm, "VueltoToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        End Using
        Dim id = Guardar(frm)
        Assert.NotEqual(0, id)
        Assert.Equal("VENTA", Escalar("SELECT tipo_factura FROM factura WHERE id=@p0", id))
        Assert.Equal(3L, Escalar("SELECT COUNT(*) FROM factura_linea WHERE factura_id=@p0", id))
        Assert.Equal(tot, CDec(Escalar("SELECT SUM(precio*cantidad) FROM factura_linea WHERE factura_id=@p0", id)))
        ' Each unit leaves its deposit sold.
        Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM movimiento m JOIN movimiento_estado e ON e.id=m.movimiento_estado_id WHERE m.factura_id=@p0 AND e.nombre='VENTA' AND m.deposito_id=2", id))
        Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM producto_stk WHERE id IN (5,8) AND vendido=1"))
        ' The two payments, the card one with its coupon and lot.
        Assert.Equal(300000D, CDec(Escalar("SELECT importe FROM pago WHERE factura_id=@p0 AND forma_pago_id=1", id)))
        Assert.Equal(tot - 300000D, CDec(Escalar("SELECT importe FROM pago WHERE factura_id=@p0 AND forma_pago_id=3", id)))
        Assert.Equal(31L, CLng(Escalar("SELECT l.nro_lote FROM pago p JOIN pago_tarjeta t ON t.pago_id=p.id JOIN lote l ON l.id=t.lote_id WHERE p.factura_id=@p0 AND t.cupon=4711", id)))
        ' The entry: payments on the debit side, sales and VAT on the credit side, balanced.
        Dim proceso = Escalar("SELECT proceso_id FROM factura WHERE id=@p0", id)
        Assert.Equal(tot, CDec(Escalar("SELECT SUM(debe) FROM libro_diario WHERE proceso_id=@p0", proceso)))
        Assert.Equal(tot, CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0", proceso)))
        Assert.True(CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0 AND cuenta_id=21310001", proceso)) > 0)
        Assert.True(frm.IsDisposed OrElse Not frm.Visible)
    End Sub

    <Fact>
    Public Sub LaDiferenciaQueDejaUnPagoSeAgregaComoLineaDeAjuste()
        Sesion.Abrir()
        Dim frm = NuevaVenta({}, {5})
        Using d As New Dialogos(frm)
            ' Efectivo is the form selected in the screen: the payment proposes the whole difference; the user takes less.
            d.Responder(Of modTesoreria.FrmPago)(Sub(p) AceptarPago(p, 1, 4000D))
            Llamar(frm, "btnAgregarPago_Click", Nothing, EventArgs.Empty)
            Esperar(Function() d.Mensajes.Count > 0)
        End Using
        Dim cls = DirectCast(Campo(frm, "Cls"), base.ClsFacturaVta)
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
        Dim b = f.ReturnLastNro(1, "B", True)
        Dim bPrueba = f.ReturnLastNro(1, "B", False)
        Dim c As New factura With {.tipo_factura = "VENTA", .tipo = "C", .conciliado = True, .sucursal_id = 1, .entidad_id = 1001, .nro_factura = "0001-00000041", .fecha = Date.Today}
        c.Insert(Nothing, Nothing)
        Assert.Equal(42, f.ReturnLastNro(1, "C", True))
        Assert.Equal(b, f.ReturnLastNro(1, "B", True))
        Assert.Equal(bPrueba, f.ReturnLastNro(1, "B", False))
        ' The screen shows it padded when the type is chosen.
        Dim frm As New FrmFacturaCliente(Cliente(), True, Nothing)
        frm.Show()
        Application.DoEvents()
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
        Dim oe = Escalar("SELECT id FROM orden_entrega WHERE nro_factura=@p0 AND entidad_id=1001", nro)
        Assert.NotNull(oe)
        Assert.Equal(6D, CDec(Escalar("SELECT cantidad FROM orden_entrega_linea WHERE orden_entrega_id=@p0 AND producto_id=4", oe)))
        Assert.Equal(CLng(Escalar("SELECT id FROM factura_linea WHERE factura_id=@p0", id)), CLng(Escalar("SELECT factura_linea_id FROM orden_entrega_linea WHERE orden_entrega_id=@p0", oe)))
    End Sub
End Class

Public Class SiutTests
    ''' <summary>
    ''' Starts the SIUT stand-in on a free port of 127.0.0.1, points URL_API (and the API account
    ''' when given) at it for the call, and puts the parametros back afterwards.
    ''' </summary>
    Private Shared Function ConServidor(Of T)(clave As String, accion As Func(Of T)) As T
        Dim libre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        libre.Start()
        Dim puerto = CType(libre.LocalEndpoint, Net.IPEndPoint).Port
        libre.Stop()
        Dim carpeta = AppDomain.CurrentDomain.BaseDirectory
        Dim servidor As New SiutServer.ServidorSiut(SiutServer.Flota.Leer(IO.Path.Combine(carpeta, "flota.csv")), SiutServer.Flota.LeerUsuarios(IO.Path.Combine(carpeta, "usuarios.ini")))
        servidor.Iniciar(puerto)
        Dim url = CStr(EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT valor FROM parametro WHERE nombre='URL_API'"))
        Dim claveAnt = CStr(EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT valor FROM parametro WHERE nombre='CLAVE_API'"))
        Try
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE parametro SET valor=@p0 WHERE nombre='URL_API'", servidor.Base)
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE parametro SET valor=@p0 WHERE nombre='CLAVE_API'", clave)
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
        Dim flota = ConServidor("api-belvitix", Function() New ClsWebServices().getVehiculosCliente())
        ' The seeded SIUT user's four vehicles, not the other company's.
        Assert.Equal({101, 102, 103, 104}, flota.Select(Function(v) v.id).OrderBy(Function(i) i).ToArray)
        Assert.Equal("AD789GH", flota.Single(Function(v) v.id = 103).chapa)
        Assert.Equal(2, flota.Single(Function(v) v.id = 103).cliente_id)
        Assert.Null(ConServidor("otra-clave", Function() New ClsWebServices().getVehiculosCliente()))
        ' With the server down the screen shows an empty list.
        Using frm As New FrmVehiculosWS(ClsVariablesSesion.Instancia)
            frm.Show()
            Application.DoEvents()
            Assert.Equal(0, frm.Controls.OfType(Of DataGridView).Single.Rows.Count)
        End Using
    End Sub
End Class
