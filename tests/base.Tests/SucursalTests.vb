Imports System.ComponentModel
Imports System.Drawing
Imports base

''' <summary>Branch management: the remitos tab marks a note delivered, voids it or deletes it.</summary>
Public Class SucursalTests

    ''' <summary>The branch screen on its remitos tab, showing the notes the branch sent (to customers when aClientes) in the last days.</summary>
    Private Shared Function RemitosEnviados(ByVal aClientes As Boolean) As FrmGestionSucursal
        ' The form is shown before its controls are set, so its load code has run. Notes from the
        ' last five days are then searched, as sent notes, for customers or for branches.
        Dim f As New FrmGestionSucursal
        f.Show()
        Application.DoEvents()
        Campo(Of TabControl)(f, "tabGestion").SelectedTab = Campo(Of TabPage)(f, "tabRemitos")
        Campo(Of DateTimePicker)(f, "dtpDesdeRem").Value = ClsMain.FechaHoy.AddDays(-5)
        ' The sent-notes link handler is called directly. It takes no use of its arguments here,
        ' as Nothing is passed.
        Llamar(f, "lklRemEnviados_LinkClicked", Nothing, Nothing)
        Campo(Of CheckBox)(f, "chkEntidad").Checked = aClientes
        ' The search runs after all filters are set, so the grid reflects the customer choice.
        Llamar(f, "BuscarRemitos")
        Return f
    End Function

    ''' <summary>Selects the remito's row and opens its menu as a right click does.</summary>
    Private Shared Function Elegir(ByVal f As FrmGestionSucursal, ByVal remito_id As Integer) As DataGridViewRow
        Dim grilla = Campo(Of DataGridView)(f, "dgvRemitos")
        ' Single fails if the note is not listed, or is listed twice, under the current filters.
        Dim fila = grilla.Rows.Cast(Of DataGridViewRow).Single(Function(r) DirectCast(r.DataBoundItem, remito).id = remito_id)
        grilla.CurrentCell = fila.Cells(0)
        ' The Opening handler decides which items are offered for the selected note. Ofrece reads
        ' that decision.
        Llamar(f, "cmsRemitos_Opening", Campo(Of ContextMenuStrip)(f, "cmsRemitos"), New CancelEventArgs)
        Return fila
    End Function

    Private Shared Function Ofrece(ByVal f As FrmGestionSucursal, ByVal item As String) As Boolean
        ' Available is read rather than Visible. Visible is False while the menu is not on screen,
        ' but Available keeps the handler's choice.
        Return Campo(Of ToolStripMenuItem)(f, item).Available
    End Function

    ''' <summary>A note the branch sent (to a branch, or to a customer when sucursal_destino_id is 0), pending, with a line.</summary>
    Private Shared Function NuevoRemito(ByVal num As String, ByVal sucursal_destino_id As Integer, ByVal linea As remito_linea) As remito
        Dim r As New remito With {.num_remito = num, .sucursal_origen_id = 1, .sucursal_destino_id = sucursal_destino_id, .usuario_id = 1,
                                  .entidad_destino_id = If(sucursal_destino_id = 0, 1002, 0), .fechahora = ClsMain.FechaHora.AddDays(-1)}
        r.Insert(Nothing, Nothing)
        ' The note's id exists only after its insert, so the line is linked and inserted
        ' afterwards.
        linea.remito_id = r.id
        linea.Insert(Nothing, Nothing)
        Return r
    End Function

    <Fact>
    Public Sub UnRemitoPendienteAUnClienteSeMarcaEntregado()
        Sesion.Abrir()
        ' Sent by the branch to a customer, not delivered yet.
        Dim r = NuevoRemito("0001-00009001", 0, New remito_linea With {.producto_id = NuevoProducto("MANTEL", "7790001000511", "MT-1", 5000), .deposito_origen_id = 2, .cantidad = 2, .descripcion = "MANTEL"})
        Using f = RemitosEnviados(True)
            Elegir(f, r.id)
            ' A pending customer note offers Delivered but not Void.
            Assert.True(Ofrece(f, "btnRemitoEntregado"))
            Assert.False(Ofrece(f, "btnAnularRemito"))
            Campo(Of ToolStripMenuItem)(f, "btnRemitoEntregado").PerformClick()

            Dim entregado = CDate(Escalar("SELECT entregado FROM remito WHERE id=@p0", r.id))
            Assert.True(entregado > ClsMain.FechaHoy.AddMinutes(-1))
            ' The list is searched again and shows it delivered, which no longer offers it.
            Dim fila = Elegir(f, r.id)
            ' The grid shows the delivery time as dd/MM/yyyy HH:mm, so seconds are dropped from
            ' the stored value.
            Assert.Equal(entregado.ToString("dd/MM/yyyy HH:mm"), fila.Cells("colEntregado").Value)
            Assert.False(Ofrece(f, "btnRemitoEntregado"))
        End Using
    End Sub

    <Fact>
    Public Sub AnularUnRemitoAOtraSucursalDevuelveLasCantidadesYLoMuestraEnRojo()
        Sesion.Abrir()
        ' 12 napkins sent from the central deposit to the other branch's (already moved there).
        Dim prod = NuevoProducto("SERVILLETA DE TELA", "7790001000512", "SV-1", 800)
        ' The box holds deposit and quantity: 8 in deposit 2, and 12 in deposit 4, where the note
        ' already moved them.
        For Each c In {({2, 8}), ({4, 12})}
            Dim pc As New producto_cantidad With {.producto_id = prod, .deposito_id = c(0), .cantidad = c(1)}
            pc.Insert(Nothing, Nothing)
        Next
        Dim r = NuevoRemito("0001-00009002", 2, New remito_linea With {.producto_id = prod, .deposito_origen_id = 2, .deposito_destino_id = 4, .cantidad = 12, .descripcion = "SERVILLETA"})
        Dim cantidad = Function(d As Integer) CDec(Escalar("SELECT cantidad FROM producto_cantidad WHERE producto_id=@p0 AND deposito_id=@p1", prod, d))
        Using f = RemitosEnviados(False)
            Elegir(f, r.id)
            Assert.True(Ofrece(f, "btnAnularRemito"))
            Assert.False(Ofrece(f, "btnRemitoEntregado"))
            Respondiendo(Sub() Campo(Of ToolStripMenuItem)(f, "btnAnularRemito").PerformClick(), Pulsar("OK"), Pulsar("OK"))

            Assert.True(CBool(Escalar("SELECT anulado FROM remito WHERE id=@p0", r.id)))
            ' Voiding moves the 12 back: deposit 2 goes from 8 + 12 to 20, and deposit 4 from 12
            ' to 0.
            Assert.Equal(20D, cantidad(2))
            Assert.Equal(0D, cantidad(4))
            Dim historia = EntidadBase.LeerSQL(Nothing, "SELECT e.nombre, m.deposito_id, m.cantidad FROM movimiento_cantidad m JOIN movimiento_estado e ON e.id=m.movimiento_estado_id WHERE m.producto_id=@p0 ORDER BY e.nombre", prod) _
                .Select(Function(x) x("nombre") & "@" & x("deposito_id") & ":" & CInt(x("cantidad"))).ToList
            ' Ordered by state name, the egress from deposit 4 comes before the ingress into
            ' deposit 2, each for 12.
            Assert.Equal({"REMITO ANULADO EGRESO@4:12", "REMITO ANULADO INGRESO@2:12"}, historia)

            Llamar(f, "BuscarRemitos")
            Dim fila = Elegir(f, r.id)
            Assert.Equal(Color.Red, fila.DefaultCellStyle.BackColor)
            ' The menu still offers it (it is not delivered), but a voided note is not voided twice.
            Respondiendo(Sub() Campo(Of ToolStripMenuItem)(f, "btnAnularRemito").PerformClick(), Pulsar("OK"), Pulsar("OK"))
            ' Deposit 2 stays at 20 after the second void attempt, so the quantities are not moved
            ' twice.
            Assert.Equal(20D, cantidad(2))
        End Using
    End Sub

    <Fact>
    Public Sub EliminarUnRemitoDeUnidadesBorraSusMovimientosYLasUnidadesVuelvenAlStock()
        Sesion.Abrir()
        ' A note sending a unit of the sales floor to a customer, the unit already out.
        Dim unidad = NuevasUnidades(NuevoProducto("VENTILADOR DE PIE", "7790001000513", "VP-1", 45000), 1, 1).Single
        Dim r = NuevoRemito("0001-00009003", 0, New remito_linea With {.producto_stk_id = unidad.id, .producto_id = unidad.producto_id, .deposito_origen_id = 1, .cantidad = 1, .descripcion = "VENTILADOR"})
        ' The unit's exit is tied to the note with state 6. After it, stock_actual no longer lists
        ' the unit.
        Dim salida As New movimiento With {.producto_stk_id = unidad.id, .movimiento_estado_id = 6, .estado = "EGRESO", .deposito_id = 1, .usuario_id = 1, .remito_id = r.id}
        salida.Insert(Nothing, Nothing)
        Assert.Null(Escalar("SELECT deposito_id FROM stock_actual WHERE producto_stk_id=@p0", unidad.id))

        Using f = RemitosEnviados(True)
            Elegir(f, r.id)
            Respondiendo(Sub() Campo(Of ToolStripMenuItem)(f, "btnEliminarRemito").PerformClick(), Pulsar("OK"), Pulsar("OK"))
        End Using
        ' Deleting removes the note's unit movements, so the unit is back in deposit 1. The note
        ' itself is kept, marked anulado.
        Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM movimiento WHERE remito_id=@p0", r.id)))
        Assert.Equal(1, CInt(Escalar("SELECT deposito_id FROM stock_actual WHERE producto_stk_id=@p0", unidad.id)))
        Assert.True(CBool(Escalar("SELECT anulado FROM remito WHERE id=@p0", r.id)))
    End Sub

    <Fact>
    Public Sub LosPedidosRecibidosLleganALaSucursalYLosEnviadosSalenDeElla()
        Sesion.Abrir()
        Dim dia = ClsMain.FechaHoy.AddDays(-300)
        ' Two pending orders on a day 300 days back: one from branch 1 to 2, and one from 2 to 1.
        EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO pedido (fechahora, sucursal_origen_id, sucursal_destino_id, estado) VALUES (@p0, 1, 2, 'PENDIENTE'), (@p0, 2, 1, 'PENDIENTE')", dia)
        Dim cls As New ClsGestionSucursal
        cls.CargarListaPedidos(True, dia, dia, 1)
        ' Received orders for branch 1 are those sent by branch 2. Sent orders for branch 1 are
        ' those going to branch 2.
        Assert.Equal({2}, cls.lstPedido.Select(Function(p) p.sucursal_origen_id))
        cls.CargarListaPedidos(False, dia, dia, 1)
        Assert.Equal({2}, cls.lstPedido.Select(Function(p) p.sucursal_destino_id))
    End Sub
End Class
