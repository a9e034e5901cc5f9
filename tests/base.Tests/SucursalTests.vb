Imports System.ComponentModel
Imports System.Drawing
Imports base

''' <summary>Branch management (issue 15): the remitos tab marks a note delivered, voids it or deletes it.</summary>
Public Class SucursalTests

    ''' <summary>The branch screen on its remitos tab, showing the notes the branch sent (to customers when aClientes) in the last days.</summary>
    Private Shared Function RemitosEnviados(ByVal aClientes As Boolean) As FrmGestionSucursal
        Dim f As New FrmGestionSucursal
        f.Show()
        Application.DoEvents()
        Campo(Of TabControl)(f, "tabGestion").SelectedTab = Campo(Of TabPage)(f, "tabRemitos")
        Campo(Of DateTimePicker)(f, "dtpDesdeRem").Value = ClsMain.FechaHoy.AddDays(-5)
        Llamar(f, "lklRemEnviados_LinkClicked", Nothing, Nothing)
        Campo(Of CheckBox)(f, "chkEntidad").Checked = aClientes
        Llamar(f, "BuscarRemitos")
        Return f
    End Function

    ''' <summary>Selects the remito's row and opens its menu as a right click does.</summary>
    Private Shared Function Elegir(ByVal f As FrmGestionSucursal, ByVal remito_id As Integer) As DataGridViewRow
        Dim grilla = Campo(Of DataGridView)(f, "dgvRemitos")
        Dim fila = grilla.Rows.Cast(Of DataGridViewRow).Single(Function(r) DirectCast(r.DataBoundItem, remito).id = remito_id)
        grilla.CurrentCell = fila.Cells(0)
        Llamar(f, "cmsRemitos_Opening", Campo(Of ContextMenuStrip)(f, "cmsRemitos"), New CancelEventArgs)
        Return fila
    End Function

    Private Shared Function Ofrece(ByVal f As FrmGestionSucursal, ByVal item As String) As Boolean
        Return Campo(Of ToolStripMenuItem)(f, item).Available
    End Function

    <Fact>
    Public Sub UnRemitoPendienteAUnClienteSeMarcaEntregado()
        Sesion.Abrir()
        Using f = RemitosEnviados(True)
            ' Seeded remito 1: sent by the branch to a customer, not delivered yet.
            Elegir(f, 1)
            Assert.True(Ofrece(f, "btnRemitoEntregado"))
            Assert.False(Ofrece(f, "btnAnularRemito"))
            Campo(Of ToolStripMenuItem)(f, "btnRemitoEntregado").PerformClick()

            Dim entregado = CDate(Escalar("SELECT entregado FROM remito WHERE id=1"))
            Assert.True(entregado > ClsMain.FechaHoy.AddMinutes(-1))
            ' The list is searched again and shows it delivered, which no longer offers it.
            Dim fila = Elegir(f, 1)
            Assert.Equal(entregado.ToString("dd/MM/yyyy HH:mm"), fila.Cells("colEntregado").Value)
            Assert.False(Ofrece(f, "btnRemitoEntregado"))
        End Using
    End Sub

    <Fact>
    Public Sub AnularUnRemitoAOtraSucursalDevuelveLasCantidadesYLoMuestraEnRojo()
        Sesion.Abrir()
        Dim cantidad = Function(d As Integer) CDec(Escalar("SELECT cantidad FROM producto_cantidad WHERE producto_id=4 AND deposito_id=@p0", d))
        Dim origen = cantidad(2), destino = cantidad(4)
        Using f = RemitosEnviados(False)
            ' Seeded remito 2: 12 glasses from the central deposit to the other branch's.
            Elegir(f, 2)
            Assert.True(Ofrece(f, "btnAnularRemito"))
            Assert.False(Ofrece(f, "btnRemitoEntregado"))
            Respondiendo(Sub() Campo(Of ToolStripMenuItem)(f, "btnAnularRemito").PerformClick(), Pulsar("OK"), Pulsar("OK"))

            Assert.True(CBool(Escalar("SELECT anulado FROM remito WHERE id=2")))
            Assert.Equal(origen + 12, cantidad(2))
            Assert.Equal(destino - 12, cantidad(4))
            Dim historia = EntidadBase.LeerSQL(Nothing, "SELECT e.nombre, m.deposito_id, m.cantidad FROM movimiento_cantidad m JOIN movimiento_estado e ON e.id=m.movimiento_estado_id WHERE e.nombre LIKE 'REMITO ANULADO%' ORDER BY e.nombre") _
                .Select(Function(x) x("nombre") & "@" & x("deposito_id") & ":" & CInt(x("cantidad"))).ToList
            Assert.Equal({"REMITO ANULADO EGRESO@4:12", "REMITO ANULADO INGRESO@2:12"}, historia)

            Llamar(f, "BuscarRemitos")
            Dim fila = Elegir(f, 2)
            Assert.Equal(Color.Red, fila.DefaultCellStyle.BackColor)
            ' The menu still offers it (it is not delivered), but a voided note is not voided twice.
            Respondiendo(Sub() Campo(Of ToolStripMenuItem)(f, "btnAnularRemito").PerformClick(), Pulsar("OK"), Pulsar("OK"))
            Assert.Equal(origen + 12, cantidad(2))
        End Using
    End Sub

    <Fact>
    Public Sub EliminarUnRemitoDeUnidadesBorraSusMovimientosYLasUnidadesVuelvenAlStock()
        Sesion.Abrir()
        ' A note sending a unit of the sales floor to a customer, the unit already out.
        Dim unidad = CInt(Escalar("SELECT MIN(producto_stk_id) FROM stock_actual WHERE deposito_id=1"))
        Dim r As New remito With {.num_remito = "0001-00009001", .sucursal_origen_id = 1, .entidad_destino_id = 1002, .usuario_id = 1}
        r.Insert(Nothing, Nothing)
        Dim linea As New remito_linea With {.remito_id = r.id, .producto_stk_id = unidad, .producto_id = CInt(Escalar("SELECT producto_id FROM producto_stk WHERE id=@p0", unidad)),
                                            .deposito_origen_id = 1, .cantidad = 1, .descripcion = "unidad"}
        linea.Insert(Nothing, Nothing)
        Dim salida As New movimiento With {.producto_stk_id = unidad, .movimiento_estado_id = 6, .estado = "EGRESO", .deposito_id = 1, .usuario_id = 1, .remito_id = r.id}
        salida.Insert(Nothing, Nothing)
        Assert.Null(Escalar("SELECT deposito_id FROM stock_actual WHERE producto_stk_id=@p0", unidad))

        Using f = RemitosEnviados(True)
            Elegir(f, r.id)
            Respondiendo(Sub() Campo(Of ToolStripMenuItem)(f, "btnEliminarRemito").PerformClick(), Pulsar("OK"), Pulsar("OK"))
        End Using
        Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM movimiento WHERE remito_id=@p0", r.id)))
        Assert.Equal(1, CInt(Escalar("SELECT deposito_id FROM stock_actual WHERE producto_stk_id=@p0", unidad)))
        Assert.True(CBool(Escalar("SELECT anulado FROM remito WHERE id=@p0", r.id)))
    End Sub
End Class
