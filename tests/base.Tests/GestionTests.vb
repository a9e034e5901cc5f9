Imports System.ComponentModel
Imports base
Imports modReportes
Imports modTesoreria
Imports modVentas

''' <summary>
''' The customer hub (FrmGestionCliente): voiding and deleting an invoice, the account statement,
''' receipts for an open instalment, credit notes by concept and a free note. Each test works inside
''' the session's transaction and rolls it back (the receipt screen, which commits, deletes its
''' receipt afterwards), so the seeded sales stay as they are: the first
''' customer's invoice 0001-00000001 of today (cash and three instalments of 200000), the second
''' customer's 0001-00000002 of 150 days ago (two overdue instalments of 24100).
''' </summary>
Public Class GestionTests

    ''' <summary>
    ''' Loads a seeded customer by id and fails the test at once if the row is missing, so no later
    ''' assertion runs against an empty entity.
    ''' </summary>
    Private Shared Function Cliente(ByVal id As Integer) As cliente
        Dim c As New cliente
        Assert.True(c.FillBycliente(id))
        Return c
    End Function

    ''' <summary>
    ''' Takes the lowest-id sale invoice of the entity. With the seed, 1001 gives 0001-00000001 and
    ''' 1002 gives 0001-00000002.
    ''' </summary>
    Private Shared Function FacturaDe(ByVal entidad_id As Integer) As factura
        Dim f As New factura
        Assert.True(f.FillBy(CInt(Escalar("SELECT MIN(id) FROM factura WHERE entidad_id=@p0 AND tipo_factura='VENTA'", entidad_id))))
        Return f
    End Function

    ''' <summary>The hub of a customer, shown as the program shows it, on its Ventas tab.</summary>
    Private Shared Function Hub(ByVal cli As cliente) As FrmGestionCliente
        ' Show runs the form's load-time work, and DoEvents drains the queued messages, so the
        ' grids and tabs are filled before a test reads them.
        Dim f As New FrmGestionCliente(cli)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Makes the given invoice the grid's only selected row and its current cell, then invokes the
    ''' private SelectionChanged handler so the hub's state follows that row. First throws if the
    ''' invoice is not listed, so the grid must already be filled (as btnBuscarCompra_Click does).
    ''' </summary>
    Private Shared Sub Seleccionar(ByVal hub As FrmGestionCliente, ByVal fac As factura)
        Dim dgv = Campo(Of DataGridView)(hub, "dgvFacturas")
        Dim fila = dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, factura).id = fac.id)
        ' Clearing first leaves the chosen row as the only selection; setting CurrentCell alone
        ' would not clear rows selected earlier.
        dgv.ClearSelection()
        dgv.CurrentCell = fila.Cells(0)
        fila.Selected = True
        Llamar(hub, "dgvFacturas_SelectionChanged", hub, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Voids the first customer's invoice and checks the whole reversal: the flag, the journal
    ''' netting to zero, the balance, the stock unit, and the refusal of a second void.
    ''' </summary>
    <Fact>
    Public Sub AnularUnaFacturaRevierteSuAsientoYDevuelveLaUnidadYNoSePuedeAnularDosVeces()
        Dim s = Sesion.Abrir()
        ' Every write below goes through the session's transaction, so the rollback in Finally
        ' undoes it even when an assertion fails.
        s.IniciarTrn()
        Try
            Dim fac = FacturaDe(1001)
            Dim cls As New ClsFacturaVta With {.Factura = fac}
            Dim motivo As String = ""
            ' The balance is read before the void so the later check is relative. 600000 is the
            ' seed's three instalments of 200000.
            Dim saldo = Cliente(1001).Saldo(Date.MaxValue, True)
            ' PuedeAnularse returns its reason through the ByRef motivo. A fresh invoice has no
            ' blockers.
            Assert.True(cls.PuedeAnularse(fac, motivo))
            cls.AnularFactura("Error de carga", 0)

            Assert.True(CBool(Escalar("SELECT anulado FROM factura WHERE id=@p0", fac.id)))
            ' The sale's entry and the void's cancel out on every account (cash, current account, sales, VAT).
            Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM (SELECT l.cuenta_id FROM libro_diario l JOIN proceso p ON p.id=l.proceso_id " &
                                          "WHERE p.id=@p0 OR (p.nombre='ANULACION VENTA' AND p.comprobante=@p1) GROUP BY l.cuenta_id HAVING ROUND(SUM(l.debe-l.haber),2)<>0) x", fac.proceso_id, fac.nro_factura)))
            ' 3 × 200000 = 600000 less is owed once the sale is voided.
            Assert.Equal(saldo - 600000D, Cliente(1001).Saldo(Date.MaxValue, True))
            ' The fridge sold from the sales floor is unsold again, with a movement back into that deposit.
            Assert.Equal(False, CBool(Escalar("SELECT vendido FROM producto_stk WHERE id=4")))
            ' Two movements for unit 4 in deposit 1: the sale's own and the one the void adds. A
            ' count of 1 would mean the unit never came back.
            Assert.Equal(2L, CLng(Escalar("SELECT COUNT(*) FROM movimiento WHERE factura_id=@p0 AND producto_stk_id=4 AND deposito_id=1", fac.id)))

            ' Refresh re-reads the row, so v_Estado and the second PuedeAnularse see the voided
            ' invoice and not the copy loaded before the void.
            fac.Refresh()
            Assert.Equal("ANULADA", fac.v_Estado)
            Assert.False(cls.PuedeAnularse(fac, motivo))
            Assert.Contains("ya está anulado", motivo)
        Finally
            s.getTrn.Rollback()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the blockers by hand in SQL: a credit note tied to one line, then a receipt naming an
    ''' instalment. Each must block while it stands and stop blocking once it is voided.
    ''' </summary>
    <Fact>
    Public Sub UnaFacturaConRecibosONotasVigentesNoSeAnulaYConRecibosNoSeElimina()
        Dim s = Sesion.Abrir()
        s.IniciarTrn()
        Try
            Dim fac = FacturaDe(1002)
            Dim cls As New ClsFacturaVta With {.Factura = fac}
            Dim motivo As String = ""

            ' A credit note made for one of its lines blocks the void while the note stands.
            EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO factura (tipo_factura, tipo, nro_factura, entidad_id, sucursal_id, anulado, conciliado) VALUES ('NOTA DE CREDITO','B','0001-00000009',1002,1,0,1)")
            ' LAST_INSERT_ID is read right after the insert on the same connection, so no other
            ' insert may run between them.
            Dim nc = CInt(Escalar("SELECT LAST_INSERT_ID()"))
            EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO factura_linea (factura_id, cantidad, precio, descripcion) VALUES (@p0, 1, -5000, 'INSTALACION')", nc)
            ' Links the invoice's lowest line id to the note line just inserted. Inside this
            ' INSERT…SELECT, LAST_INSERT_ID still returns that factura_linea id.
            EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO cred_deb (factura_linea_id, cred_deb_linea_id) SELECT MIN(l.id), LAST_INSERT_ID() FROM factura_linea l WHERE l.factura_id=@p0", fac.id)
            Assert.False(cls.PuedeAnularse(fac, motivo))
            Assert.Contains("notas", motivo)
            ' Setting only the note's anulado flag lifts the block, so the check follows the flag
            ' and not the note's existence.
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE factura SET anulado=1 WHERE id=@p0", nc)
            Assert.True(cls.PuedeAnularse(fac, motivo))

            ' A receipt that collected an instalment blocks both the void and the delete.
            EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO recibo (nro_recibo, cliente_id, sucursal_id, anulado) VALUES ('0001-00000099', 1002, 1, 0)")
            ' The receipt line names the invoice by its number in comprobante plus cuota 1, not by
            ' id. 24100 is one of the two overdue instalments.
            EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO recibo_linea (recibo_id, cuenta_id, comprobante, cuota, importe) VALUES (LAST_INSERT_ID(), 11410004, @p0, 1, 24100)", fac.nro_factura)
            Assert.False(cls.PuedeAnularse(fac, motivo))
            Assert.Contains("recibos", motivo)
            ' EliminarFactura throws rather than returning a flag, and the count below confirms
            ' the invoice is still there.
            Dim ex = Assert.Throws(Of Exception)(Sub() cls.EliminarFactura())
            Assert.Contains("recibos asociados", ex.Message)
            Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM factura WHERE id=@p0", fac.id)))
            ' Once that receipt is voided it no longer holds the invoice.
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE recibo SET anulado=1 WHERE nro_recibo='0001-00000099'")
            Assert.True(cls.PuedeAnularse(fac, motivo))
        Finally
            s.getTrn.Rollback()
        End Try
    End Sub

    ''' <summary>
    ''' Drives the hub's context menu. After each change the menu is reopened, so Opening recomputes
    ''' whether the delete item is enabled.
    ''' </summary>
    <Fact>
    Public Sub EliminarFacturaSeOfreceSoloEnUnPuntoNoFiscalDeLaSucursalYBorraLaVentaEntera()
        Dim s = Sesion.Abrir()
        s.IniciarTrn()
        Try
            Dim fac = FacturaDe(1001)
            Using f = Hub(Cliente(1001))
                Dim eliminar = Campo(Of ToolStripMenuItem)(f, "btnEliminarFactura")
                ' The order is search, select, then Opening: the handler judges the selected
                ' invoice, so the grid must be refilled and the row selected first.
                Dim abrirMenu = Sub()
                                    Llamar(f, "btnBuscarCompra_Click", f, EventArgs.Empty)
                                    Seleccionar(f, fac)
                                    Llamar(f, "cmsCompras_Opening", f, New CancelEventArgs)
                                End Sub
                abrirMenu()
                Assert.True(eliminar.Enabled)

                ' A fiscal point of sale keeps the invoice.
                EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('pto_vta', @p0, 'FISCAL', '1')", fac.pto_vta_id)
                abrirMenu()
                Assert.False(eliminar.Enabled)
                EntidadBase.EjecutarSQL(Nothing, Nothing, "DELETE FROM adicional WHERE tabla='pto_vta' AND registro_id=@p0 AND nombre='FISCAL'", fac.pto_vta_id)

                ' So does another branch's invoice.
                EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE factura SET sucursal_id=2 WHERE id=@p0", fac.id)
                abrirMenu()
                Assert.False(eliminar.Enabled)
                EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE factura SET sucursal_id=1 WHERE id=@p0", fac.id)
            End Using

            ' The delete runs through ClsFacturaVta on a freshly loaded invoice. It must remove
            ' the lines, payments and journal rows of its process, and free unit 4.
            Dim saldo = Cliente(1001).Saldo(Date.MaxValue, True)
            Dim cls As New ClsFacturaVta With {.Factura = FacturaDe(1001)}
            cls.EliminarFactura()
            Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM factura WHERE id=@p0", fac.id)))
            Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM factura_linea WHERE factura_id=@p0", fac.id)))
            Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM pago WHERE factura_id=@p0", fac.id)))
            Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM libro_diario WHERE proceso_id=@p0", fac.proceso_id)))
            Assert.Equal(False, CBool(Escalar("SELECT vendido FROM producto_stk WHERE id=4")))
            ' Deleting lowers the balance by the same 600000 as voiding.
            Assert.Equal(saldo - 600000D, Cliente(1001).Saldo(Date.MaxValue, True))
        Finally
            s.getTrn.Rollback()
        End Try
    End Sub

    ''' <summary>
    ''' For both seeded customers, selects the statement tab, which builds the report. The first row
    ''' must be the opening balance, and the last running Saldo must equal the customer's balance.
    ''' </summary>
    <Fact>
    Public Sub ElEstadoDeCuentaDelHubTerminaEnElSaldoDelCliente()
        ' No transaction is started, since this test only reads.
        Dim s = Sesion.Abrir()
        For Each id In {1001, 1002}
            Dim cli = Cliente(id)
            Using f = Hub(cli)
                Dim tabs = Campo(Of TabControl)(f, "tabGestion")
                tabs.SelectedTab = Campo(Of TabPage)(f, "tbpCuenta")
                Application.DoEvents()
                ' The report's DataSource is the DataTable the hub filled, so rows are checked
                ' without rendering anything.
                Dim rpt = DirectCast(Campo(Of Telerik.ReportViewer.WinForms.ReportViewer)(f, "rvCuenta").Report, rptEstadoCuentaBelvitix)
                Dim t = DirectCast(rpt.DataSource, DataTable)
                Assert.Equal("SALDO ANTERIOR", t.Rows(0)("Operacion"))
                ' The statement closes on both values of Saldo's flag, so both calls are added.
                Dim saldo = cli.Saldo(Date.MaxValue, True) + cli.Saldo(Date.MaxValue, False)
                Assert.Equal(saldo, CDec(t.Rows(t.Rows.Count - 1)("Saldo")))
                If id = 1001 Then
                    ' Today's sale: its three instalments are rows of the period.
                    Assert.Equal(3, t.Rows.Cast(Of DataRow).Count(Function(r) CStr(r("Comprobante")) = "0001-00000001" AndAlso CDec(r("Debe")) = 200000D))
                Else
                    ' The overdue sale is older than the period: carried in the opening balance.
                    Assert.True(CDec(t.Rows(0)("Saldo")) >= 48200D)
                End If
            End Using
        Next
    End Sub

    ''' <summary>The "(TODAS)" company filters none: the statement lists the sale and ends in the customer's balance.</summary>
    <Fact>
    Public Sub ElEstadoDeCuentaDeTodasLasEmpresasListaSusMovimientos()
        ' No transaction is started; the search only reads.
        Sesion.Abrir()
        Dim cli = Cliente(1001)
        Using f = Hub(cli)
            Campo(Of TabControl)(f, "tabGestion").SelectedTab = Campo(Of TabPage)(f, "tbpCuenta")
            Application.DoEvents()
            Dim empresa = Campo(Of ComboBox)(f, "cbxEmpresa")
            ' Index 0 is the "(TODAS)" entry. The search button then rebuilds the report with no
            ' company filter.
            empresa.SelectedIndex = 0
            Assert.Equal("(TODAS)", empresa.Text)
            Campo(Of Button)(f, "btnBuscarCuenta").PerformClick()
            Dim t = DirectCast(DirectCast(Campo(Of Telerik.ReportViewer.WinForms.ReportViewer)(f, "rvCuenta").Report, rptEstadoCuentaBelvitix).DataSource, DataTable)
            Assert.Equal(3, t.Rows.Cast(Of DataRow).Count(Function(r) CStr(r("Comprobante")) = "0001-00000001" AndAlso CDec(r("Debe")) = 200000D))
            Assert.Equal(cli.Saldo(Date.MaxValue, True) + cli.Saldo(Date.MaxValue, False), CDec(t.Rows(t.Rows.Count - 1)("Saldo")))
        End Using
    End Sub

    ''' <summary>
    ''' Drives ClsCobranzas as the form would: load open instalments, add one to the receipt, pay
    ''' exactly its amount and persist. Then checks the two-row entry, the instalment leaving the
    ''' open list, and that void plus delete leave no entry.
    ''' </summary>
    <Fact>
    Public Sub UnReciboDeUnaCuotaDebitaLaCajaYAcreditaEsaCuotaYAnuladoYBorradoNoDejaAsiento()
        Dim s = Sesion.Abrir()
        s.IniciarTrn()
        Try
            Dim cli = Cliente(1002)
            ' As FrmCobranzas does from the hub's receipts tab.
            Dim cob As New ClsCobranzas(s)
            cob.Cliente = cli
            cob.Recibo = New recibo With {.cliente_id = cli.id, .conciliado = True, .tipo = "X", .tipo_recibo = "COBRANZA", .sucursal_id = 1, .usuario_id = 1}
            Dim saldo = cli.Saldo(Date.MaxValue, True)
            cob.CargarCuotas(True, Nothing, True)
            ' The instalment is found among the loaded journal rows by invoice number and cuota.
            Dim cuota = cob.lst_LibroDiario.Find(Function(l) l.comprobante = "0001-00000002" AndAlso l.cuota = 1)
            Assert.Equal(24100D, cuota.v_Importe)
            ' The number is point 0001 plus ReturnLastNro padded to 8 digits; for example, 42
            ' gives 0001-00000042.
            cob.Recibo.nro_recibo = "0001-" & cob.Recibo.ReturnLastNro.ToString.PadLeft(8, "0"c)
            cob.Recibo.fechahora = ClsMain.FechaHora
            cob.AgregarCuotaARecibo(cuota)
            ' The payment equals the instalment (24100), so nothing is left over. The next test
            ' pays 30000 on the same instalment and leaves 5900.
            cob.Recibo.lst_Pago.Add(New pago With {.forma_pago_id = 60, .importe = 24100D})
            cob.PersistirCobranza(True)

            Dim proc = CInt(Escalar("SELECT proceso_id FROM recibo WHERE id=@p0", cob.Recibo.id))
            Assert.Equal(24100D, CDec(Escalar("SELECT SUM(debe) FROM libro_diario WHERE proceso_id=@p0 AND cuenta_id=11110001 AND comprobante=@p1 AND entidad_id=1002", proc, cob.Recibo.nro_recibo)))
            Assert.Equal(24100D, CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0 AND cuenta_id=11410004 AND comprobante='0001-00000002' AND cuota=1 AND entidad_id=1002", proc)))
            ' Exactly two rows, the cash debit and the instalment credit, and the next line checks
            ' they balance.
            Assert.Equal(2L, CLng(Escalar("SELECT COUNT(*) FROM libro_diario WHERE proceso_id=@p0", proc)))
            Assert.Equal(CDec(Escalar("SELECT SUM(debe) FROM libro_diario WHERE proceso_id=@p0", proc)), CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0", proc)))
            Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM recibo_linea WHERE recibo_id=@p0 AND comprobante='0001-00000002' AND cuota=1", cob.Recibo.id)))

            ' The instalment is settled: the next receipt offers only the second one, and the balance halves.
            cob.CargarCuotas(True, Nothing, True)
            Assert.False(cob.lst_LibroDiario.Exists(Function(l) l.comprobante = "0001-00000002" AndAlso l.cuota = 1))
            Assert.True(cob.lst_LibroDiario.Exists(Function(l) l.comprobante = "0001-00000002" AndAlso l.cuota = 2))
            Assert.Equal(saldo - 24100D, cli.Saldo(Date.MaxValue, True))
            ' FacturaDe reloads the invoice, so the flag reflects the receipt just saved.
            Assert.True(FacturaDe(1002).vTieneReciboAsociado)

            ' Voided (its entry reversed) the instalment is owed again; deleted afterwards, no entry of it is left.
            cob.AnularRecibo()
            Assert.Equal(saldo, cli.Saldo(Date.MaxValue, True))
            Assert.False(FacturaDe(1002).vTieneReciboAsociado)
            cob.EliminarRecibo()
            Assert.Equal(saldo, cli.Saldo(Date.MaxValue, True))
            Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM libro_diario l JOIN proceso p ON p.id=l.proceso_id WHERE p.comprobante=@p0 AND p.nombre LIKE '%RECIBO%'", cob.Recibo.nro_recibo)))
            Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM recibo WHERE id=@p0", cob.Recibo.id)))
        Finally
            s.getTrn.Rollback()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the real FrmCobranzas outside any transaction, since the screen commits. So Finally
    ''' deletes the receipt in a transaction of its own.
    ''' </summary>
    <Fact>
    Public Sub UnReciboQueSuperaLaCuotaDebitaLaCuentaDeSuTarjetaYAcreditaElExcedenteALaCuentaCorrienteDeClientes()
        Dim s = Sesion.Abrir()
        ' The hub's new receipt: the second customer's first instalment (24100) paid with 30000 by NARANJA card.
        Dim frm As New FrmCobranzas(Cliente(1002), True, s)
        frm.Show()
        Application.DoEvents()
        ' Ticks the selection cell of the row for instalment 1.
        Dim fila = Campo(Of DataGridView)(frm, "dgvCuotas").Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, libro_diario).cuota = 1)
        fila.Cells(Campo(Of DataGridViewColumn)(frm, "colSeleccion").Index).Value = True
        Try
            ' The form itself is passed as already open, so only the FrmPago it opens and any
            ' message box get answered. AceptarPago chooses payment form 61, 30000 and card 3.
            Using d As New Dialogos(frm)
                d.Responder(Of FrmPago)(Sub(p) AceptarPago(p, 61, 30000D, 3))
                Llamar(frm, "btnAgregarPago_Click", Nothing, EventArgs.Empty)
                Llamar(frm, "btnConfirmar_Click", Nothing, EventArgs.Empty)
            End Using
            ' The screen leaves the saved receipt in its Tag. A Tag of Nothing means nothing was
            ' saved, which Finally checks.
            Dim rec = CType(frm.Tag, recibo)
            Assert.Equal(30000D, CDec(Escalar("SELECT SUM(debe) FROM libro_diario WHERE proceso_id=@p0 AND cuenta_id=11210029", rec.proceso_id)))
            ' Excess: 30000 − 24100 = 5900, credited under the receipt's own number rather than
            ' the invoice's.
            Assert.Equal(5900D, CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0 AND cuenta_id=11410004 AND comprobante=@p1", rec.proceso_id, rec.nro_recibo)))
        Finally
            ' The receipt goes, so the seeded instalments stay open for the other tests.
            If frm.Tag IsNot Nothing Then
                ' The cleanup is committed because the form's save was committed. A rollback would
                ' leave the receipt behind.
                s.IniciarTrn()
                Dim cob As New ClsCobranzas(s) With {.Recibo = CType(frm.Tag, recibo)}
                cob.EliminarRecibo()
                s.getTrn.Commit()
            End If
            ' Disposed whether or not the save succeeded.
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Saves a free debit note of one service-4 line at 1500 through the form's own Cls. It must
    ''' add one comunicacion row, reached from the note through comunicacion_linea, for customer
    ''' 1002.
    ''' </summary>
    <Fact>
    Public Sub UnaNotaLibreDelHubGuardaSuComunicacion()
        Dim s = Sesion.Abrir()
        s.IniciarTrn()
        Try
            Dim antes = CLng(Escalar("SELECT COUNT(*) FROM comunicacion"))
            ' As the hub's free debit note opens it, saved as its Guardar does past the confirmation.
            Using f As New FrmNotaCDBelvitix("DEBITO", Cliente(1002).Entidad, True, Nothing)
                f.Show()
                Application.DoEvents()
                Dim cls = Campo(Of modVentas.ClsFacturaVta)(f, "Cls")
                Dim serv As New servicio
                Assert.True(serv.FillBy(4))
                cls.Factura.lst_FacturaLinea.Add(New factura_linea With {.EstadoFila = "N", .Servicio = serv, .servicio_id = 4, .descripcion = serv.descripcion,
                                                                        .cantidad = 1, .moneda_id = 1, .precio = 1500D, .iva = serv.iva, .Factura = cls.Factura})
                ' ActualizarTotales must run after the line is added, so the note's totals include
                ' it before saving.
                Llamar(f, "ActualizarTotales")
                ' The date and letter are set as Guardar would, with the letter taken from the
                ' form's cbxTipo.
                cls.Factura.fecha = ClsMain.FechaHoy : cls.Factura.tipo = Campo(Of ComboBox)(f, "cbxTipo").Text
                cls.PersistirNotaCD()
                Assert.Equal(antes + 1, CLng(Escalar("SELECT COUNT(*) FROM comunicacion")))
                Assert.Equal(1002L, CLng(Escalar("SELECT c.entidad_id FROM factura f JOIN comunicacion_linea l ON l.id=f.comunicacion_linea_id JOIN comunicacion c ON c.id=l.comunicacion_id WHERE f.id=@p0", cls.Factura.id)))
            End Using
        Finally
            s.getTrn.Rollback()
        End Try
    End Sub

    ''' <summary>
    ''' Opens two notes in turn on the same invoice. The second's number is one past the first's
    ''' only because the first was saved in the same open transaction.
    ''' </summary>
    <Fact>
    Public Sub UnaNotaDeCreditoPorConceptoTomaElTipoDelClienteYElNumeroSiguienteDeLasNotas()
        Dim s = Sesion.Abrir()
        s.IniciarTrn()
        Try
            Dim fac = FacturaDe(1001)
            Dim anterior As Integer = 0
            For Each vez In {1, 2}
                ' As the hub's "Nota de Crédito por Concepto" opens it on the seeded invoice (FC B 0001-00000001).
                Using f As New FrmNotaCD("CREDITO", CType(fac.Clone, factura), fac.conciliado, s, False)
                    f.Show()
                    Application.DoEvents()
                    Dim tipo = Campo(Of ComboBox)(f, "cbxTipo").Text
                    Dim nro = Campo(Of TextBox)(f, "txtNroFact").Text
                    Dim pto = CType(Campo(Of ComboBox)(f, "cbxPtoVta").SelectedItem, pto_vta)
                    ' A consumer under a registered company gets B; the notes of the point of sale count apart from its invoices.
                    Assert.Equal("B", tipo)
                    Assert.Equal(8, nro.Length)
                    ' The second note takes the number after the first's.
                    If vez = 1 Then Assert.Equal(CInt(Escalar("SELECT IFNULL(MAX(CAST(SUBSTRING_INDEX(nro_factura,'-',-1) AS UNSIGNED)),0)+1 FROM factura " &
                                                                 "WHERE tipo_factura='NOTA DE CREDITO' AND tipo='B' AND conciliado=1 AND pto_vta_id=@p0", pto.id)), CInt(nro))
                    If vez = 2 Then Assert.Equal(anterior + 1, CInt(nro))
                    anterior = CInt(nro)

                    ' The form's own ClsFacturaVta, saved as its Guardar does past the confirmation.
                    Dim cls = Campo(Of modVentas.ClsFacturaVta)(f, "Cls")
                    Dim serv As New servicio
                    Assert.True(serv.FillBy(4))
                    cls.Factura.lst_FacturaLinea.Add(New factura_linea With {.EstadoFila = "N", .Servicio = serv, .servicio_id = 4, .descripcion = serv.descripcion,
                                                                            .cantidad = 1, .moneda_id = 1, .precio = -1500D, .iva = serv.iva, .Factura = cls.Factura})
                    Llamar(f, "ActualizarTotales")
                    With cls.Factura
                        .fecha = ClsMain.FechaHoy : .vencimiento = .fecha : .tipo = tipo : .pto_vta_id = pto.id
                        ' Point number padded to 4 digits, then the form's 8 digits: 1 and
                        ' "00000008" give 0001-00000008.
                        .nro_factura = pto.nro.ToString.PadLeft(4, "0"c) & "-" & nro
                    End With
                    cls.PersistirNotaCD()

                    Dim id = cls.Factura.id
                    Assert.Equal("NOTA DE CREDITO", Escalar("SELECT tipo_factura FROM factura WHERE id=@p0", id))
                    Assert.Equal("B", Escalar("SELECT tipo FROM factura WHERE id=@p0", id))
                    Assert.Equal("0001-" & nro, Escalar("SELECT nro_factura FROM factura WHERE id=@p0", id))
                    ' It credits the customer's current account with the concept's amount.
                    Assert.Equal(1500D, CDec(Escalar("SELECT SUM(haber-debe) FROM libro_diario l JOIN factura f ON f.proceso_id=l.proceso_id WHERE f.id=@p0 AND l.cuenta_id=11410004", id)))
                End Using
            Next
        Finally
            s.getTrn.Rollback()
        End Try
    End Sub

    ''' <summary>
    ''' Fakes a settlement with two rows: a 24100 credit on instalment 1 of 0001-00000002 and a
    ''' matching debit on 11120001. The reversal must put the instalment back with an entry that
    ''' balances.
    ''' </summary>
    <Fact>
    Public Sub RevertirUnaCuotaDebitadaLaVuelveADeberConUnAsientoQueBalancea()
        Dim s = Sesion.Abrir()
        s.IniciarTrn()
        Try
            ' A bank settlement collected the second customer's first instalment (as FrmRendiciones posts it).
            EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO proceso (nombre, comprobante, fechahora, sucursal_id, usuario_id) VALUES ('LIQUIDACION BANCARIA', '', NOW(), 1, 1)")
            ' This process id is used by both journal rows inserted next.
            Dim liq = CInt(Escalar("SELECT LAST_INSERT_ID()"))
            EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado) VALUES " &
                                    "(@p0, 11410004, 1002, 1, 1, 0, 24100, CURDATE(), '0001-00000002', 1, 2, 1), (@p0, 11120001, 1, 1, 1, 24100, 0, CURDATE(), '', 0, 0, 1)", liq)
            Dim fac = FacturaDe(1002)
            Dim saldo = Cliente(1002).Saldo(Date.MaxValue, True)
            Assert.True(fac.vTieneCuotasDebitadas)

            Dim cls As New ClsFacturaVta With {.Factura = fac}
            ' Passes the invoice's own list of debited instalment rows to be reversed.
            cls.RevertirCuotasDebitadas(fac.vLstLibroDiarioCuotasDebitadas)

            ' 24100 is owed again.
            Assert.Equal(saldo + 24100D, Cliente(1002).Saldo(Date.MaxValue, True))
            Assert.False(fac.vTieneCuotasDebitadas)
            ' The account the settlement charged gives the amount back.
            Dim rev = CInt(Escalar("SELECT MAX(id) FROM proceso WHERE nombre='REVERSION DEBITO'"))
            Assert.Equal(24100D, CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0 AND cuenta_id=11120001", rev)))
            Assert.Equal(0D, CDec(Escalar("SELECT SUM(debe-haber) FROM libro_diario WHERE proceso_id=@p0", rev)))
        Finally
            s.getTrn.Rollback()
        End Try
    End Sub
End Class
