Imports System.Reflection
Imports base
Imports ClosedXML.Excel
Imports modStock

''' <summary>What the stock and branch tests share: the form members they reach and the modal windows they answer.</summary>
Friend Module PruebasStock
    ''' <summary>
    ''' Covers public and non-public instance members, so that reflection can reach fields a form
    ''' keeps private, such as the message text read in Pulsar.
    ''' </summary>
    Private Const Todo As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Runs accion answering, in order, the modal windows it opens (message boxes and dialogs):
    ''' each paso gets the window once it shows. Fails when a window never showed or a paso could
    ''' not answer it (that window is then closed, so the run goes on).
    ''' </summary>
    Friend Sub Respondiendo(ByVal accion As Action, ParamArray pasos As Action(Of Form)())
        ' Pasos are taken in the order given, and each window that shows receives the next one. A
        ' window that opens after the queue is empty gets no answer from this run.
        Dim pendientes As New Queue(Of Action(Of Form))(pasos)
        ' Windows already handed a paso. While a paso runs, its window is still open and modal, so
        ' without this set the next tick would give that same window the following paso.
        Dim vistos As New HashSet(Of Form)
        ' A Windows Forms timer ticks on the UI thread through the message loop. A modal window's
        ' ShowDialog runs its own loop, so the timer keeps ticking while accion is blocked waiting
        ' on that window.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               If pendientes.Count = 0 Then Exit Sub
                               ' The last modal, visible, unanswered form in OpenForms is the most
                               ' recently opened one. A dialog opened from another dialog is
                               ' therefore answered before the dialog that opened it.
                               Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso Not vistos.Contains(x))
                               If f Is Nothing Then Exit Sub
                               vistos.Add(f)
                               Dim paso = pendientes.Dequeue
                               ' BeginInvoke posts the paso instead of running it inside the Tick
                               ' handler. The paso's click can close the window and let accion
                               ' return, and that happens after this handler has finished.
                               f.BeginInvoke(Sub() paso(f))
                           End Sub
        ' fallos belongs to the module and outlives each run, so it is emptied to make the
        ' assertion below count only this run's failures.
        fallos.Clear()
        t.Start()
        Try
            accion()
        Finally
            ' The timer is stopped in Finally, so an exception from accion cannot leave it
            ' answering windows opened later by other code.
            t.Stop()
            t.Dispose()
        End Try
        ' A missing button is reported here rather than thrown inside the window. This lets the
        ' window be closed first, so accion can finish and the run can reach these checks.
        Assert.Empty(fallos)
        ' Anything left in the queue means fewer windows showed than pasos were given. For
        ' example, three pasos and two windows leave one paso here, and the test fails.
        Assert.Empty(pendientes)
    End Sub

    ''' <summary>
    ''' This list is shared by every run and filled by Pulsar's pasos. It relies on runs not
    ''' overlapping, which holds because the test assembly disables parallel test runs.
    ''' </summary>
    Private ReadOnly fallos As New List(Of String)

    ''' <summary>A paso that presses the window's button with that text (a message box's "Yes", "OK"…).</summary>
    Friend Function Pulsar(ByVal texto As String) As Action(Of Form)
        Return Sub(f)
                   ' "&" is removed before comparing because it marks the mnemonic letter. A
                   ' button captioned "&Yes" therefore matches "Yes". The first match in Botones'
                   ' depth-first order wins.
                   Dim b = Botones(f).FirstOrDefault(Function(x) x.Text.Replace("&", "") = texto)
                   If b Is Nothing Then
                       ' If the window's type has a msgbox_text field, that field's value is added
                       ' to the failure text so the unexpected message can be read. Otherwise that
                       ' part is left empty.
                       Dim mensaje = f.GetType.GetField("msgbox_text", Todo)
                       fallos.Add("Sin botón " & texto & " en """ & f.Text & """: " & If(mensaje Is Nothing, "", CStr(mensaje.GetValue(f))))
                       ' The window is closed so that accion can return and Respondiendo can
                       ' report the failure. Otherwise the test would stay blocked on a window
                       ' nobody answers.
                       f.Close()
                   Else
                       b.PerformClick()
                   End If
               End Sub
    End Function

    Private Function Botones(ByVal c As Control) As IEnumerable(Of Button)
        ' Returns the buttons placed directly on c, then recurses into each child, so buttons
        ' nested in panels or groups at any depth are found.
        Return c.Controls.OfType(Of Button).Concat(c.Controls.Cast(Of Control).SelectMany(Function(h) Botones(h)))
    End Function

    ''' <summary>A paso that picks the file in an open/save dialog.</summary>
    Friend Function ElegirArchivo(ByVal archivo As String, ByVal boton As String) As Action(Of Form)
        Return Sub(f)
                   Dim nombre = Todos(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                   nombre.Text = archivo
                   ' After the name is written, the paso reuses Pulsar to press the named button,
                   ' for example "Open". A missing button is reported the same way Pulsar reports
                   ' it.
                   Pulsar(boton)(f)
               End Sub
    End Function

    ''' <summary>A product of the test's own (so the seeded ones stay as other tests expect them), with its retail price.</summary>
    Friend Function NuevoProducto(ByVal descripcion As String, ByVal cod_bar As String, ByVal cod_proveedor As String, ByVal precio As Decimal,
                                  Optional ByVal padre_producto_id As Integer = 0) As Integer
        ' Every test product gets rubro 4 and marca 3. baja is set to 1/1/1900, the value that the
        ' undelete in the product test restores, marking a product that is not deleted.
        Dim p As New producto With {.descripcion = descripcion, .cod_bar = cod_bar, .cod_bar_proveedor = cod_proveedor, .rubro_id = 4, .marca_id = 3,
                                    .padre_producto_id = padre_producto_id, .baja = New Date(1900, 1, 1)}
        ' Insert gives p its id, and the price row inserted next needs that id.
        p.Insert(Nothing, Nothing)
        ' A single price row of tipo 1 is stored for company 1 and currency 1, dated one day
        ' before the session's current time.
        Dim pc As New producto_calculo With {.producto_id = p.id, .tipo_producto_calculo_id = 1, .importe = precio, .empresa_id = 1, .moneda_id = 1, .fechahora = ClsMain.FechaHora.AddDays(-1)}
        pc.Insert(Nothing, Nothing)
        Return p.id
    End Function

    ''' <summary>Units of the product that came into the deposit from a supplier.</summary>
    Friend Function NuevasUnidades(ByVal producto_id As Integer, ByVal deposito_id As Integer, ByVal cuantas As Integer) As List(Of producto_stk)
        Dim prod As New producto
        ' The product is read once, so that each unit can copy its description, barcode, brand and
        ' rubro. Price 1000 and cost 800 are the same for every unit.
        prod.FillBy(producto_id)
        Dim ids As New List(Of Integer)
        For i = 1 To cuantas
            Dim u As New producto_stk With {.producto_id = producto_id, .descripcion = prod.descripcion, .cod_bar = prod.cod_bar, .marca_id = prod.marca_id, .rubro_id = prod.rubro_id, .precio = 1000, .costo = 800}
            u.Insert(Nothing, Nothing)
            ' Each unit's entry movement, state 1, INGRESO, is dated five minutes back. Queries
            ' that order by fechahora then list it before movements the code under test makes now.
            Dim m As New movimiento With {.producto_stk_id = u.id, .movimiento_estado_id = 1, .estado = "INGRESO", .deposito_id = deposito_id, .usuario_id = 1, .fechahora = ClsMain.FechaHora.AddMinutes(-5)}
            m.Insert(Nothing, Nothing)
            ids.Add(u.id)
        Next
        ' The units are read back by their ids through the session connection, so callers get them
        ' as stored rather than as built here. A cuantas of zero gives an empty id list.
        Return producto_stk.FillListByIds(ids, ClsVariablesSesion.Instancia.getConn)
    End Function

    Private Function Todos(ByVal c As Control) As IEnumerable(Of Control)
        ' Returns every descendant control, each one before its own children, so the first match
        ' of a search is the shallowest one on the earliest branch.
        Return c.Controls.Cast(Of Control).SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function
End Module

''' <summary>Stock: inventory counts, transfers, price import and labels.</summary>
Public Class StockTests

    ''' <summary>Units of each product in the deposit now (view stock_actual).</summary>
    Private Shared Function StockDeposito(ByVal deposito_id As Integer) As Dictionary(Of Integer, Integer)
        ' Counts units per product in the stock_actual view for one deposit. Because of the GROUP
        ' BY, each product appears once as a key, and products with no units in the deposit are
        ' absent.
        Return EntidadBase.LeerSQL(Nothing, "SELECT ps.producto_id, COUNT(*) AS n FROM stock_actual sa JOIN producto_stk ps ON ps.id=sa.producto_stk_id WHERE sa.deposito_id=@p0 GROUP BY ps.producto_id", deposito_id) _
            .ToDictionary(Function(f) CInt(f("producto_id")), Function(f) CInt(f("n")))
    End Function

    ''' <summary>Starts a count of the deposit as the Nuevo Inventario button does.</summary>
    Private Shared Function NuevoInventario(ByVal deposito_id As Integer) As ClsInventario
        Dim cls As New ClsInventario
        With cls.Inventario
            ' The count is stamped with the session's current time and branch, which is what the
            ' list in CuentaListada filters on.
            .fechahora = ClsMain.FechaHora
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
        End With
        ' The deposit is persisted inside a transaction opened on the same object and committed
        ' through gettrn. First throws if the deposit id is not among the branch's deposits.
        cls.IniciarTrn()
        cls.PersistirInventario(ClsEnumerados.Instancia.lst_DepositoSucursal.First(Function(d) d.id = deposito_id))
        cls.gettrn.Commit()
        Return cls
    End Function

    ''' <summary>The deposit's count as the counts list loads it.</summary>
    Private Shared Function CuentaListada(ByVal inventario_id As Integer) As inventario_deposito
        Dim cls As New ClsInventario
        ' Loading from yesterday to today includes a count made just now. Single then fails if the
        ' new count is missing or listed twice.
        cls.CargarInventarios(ClsMain.FechaHoy.AddDays(-1), ClsMain.FechaHoy)
        Return cls.lstInventarioDeposito.Single(Function(x) x.inventario_id = inventario_id)
    End Function

    <Fact>
    Public Sub UnInventarioNuevoTomaElStockDelDepositoYSeListaComoAbiertoDelUsuario()
        Sesion.Abrir()
        ' Stock is read before the count is made, so the lines can be checked against that
        ' snapshot.
        Dim stock = StockDeposito(2)
        Dim cls = NuevoInventario(2)

        Dim dep = CuentaListada(cls.Inventario.id)
        Assert.Equal(2, dep.deposito_id)
        Assert.Equal(1, dep.usuario_id)
        ' A controlado of 1/1/1900 means the count has not been checked yet. Confirming it, as in
        ' the next test, stamps a later date.
        Assert.Equal(New Date(1900, 1, 1), dep.controlado)
        Assert.Equal("INVENTARIO", Escalar("SELECT tipo FROM inventario WHERE id=@p0", cls.Inventario.id))
        ' One row per product with units in the deposit, its units as the system figure; the
        ' product kept by quantity (VASO) has no units and is not counted.
        Dim lineas = dep.lst_InventarioDepositoProducto
        ' Both sides are sorted because the lines are not guaranteed to come in product order.
        Assert.Equal(stock.Keys.OrderBy(Function(k) k), lineas.Select(Function(l) l.producto_id).OrderBy(Function(k) k))
        For Each l In lineas
            Assert.Equal(stock(l.producto_id), l.sistema)
            Assert.Equal(0, l.fisico)
        Next

        ' The counts screen lists it; its menu offers the check only for an open count of the session's user.
        Using f As New FrmDiferenciasInventarios
            ' The form is shown and its messages processed, so that its load code runs and the
            ' grid is bound before rows are searched.
            f.Show()
            Application.DoEvents()
            Dim grilla = Campo(Of DataGridView)(f, "dgvInventarioDepositos")
            Dim fila = grilla.Rows.Cast(Of DataGridViewRow).Single(Function(r) DirectCast(r.DataBoundItem, inventario_deposito).id = dep.id)
            Assert.Equal("DEPOSITO CENTRAL", fila.Cells("colDepDeposito").Value)
            grilla.CurrentCell = fila.Cells(0)
            Dim menu = Campo(Of ContextMenuStrip)(f, "cmsDepositos")
            ' The menu's Opening handler is called directly, as a right click would raise it. The
            ' handler's decision is then read from menu.Enabled.
            Llamar(f, "cmsDepositos_Opening", menu, New ComponentModel.CancelEventArgs)
            Assert.True(menu.Enabled)
            ' Both the stored row and the bound object are moved to user 1101. The handler reads
            ' the bound object, and the database row is kept consistent with it.
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE inventario_deposito SET usuario_id=1101 WHERE id=@p0", dep.id)
            DirectCast(fila.DataBoundItem, inventario_deposito).usuario_id = 1101
            Llamar(f, "cmsDepositos_Opening", menu, New ComponentModel.CancelEventArgs)
            Assert.False(menu.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ElControlCuentaLosCodigosEscaneadosYAlConfirmarGuardaLoContadoYLaDiferencia()
        Sesion.Abrir()
        Dim cls = NuevoInventario(2)
        Dim dep = CuentaListada(cls.Inventario.id)
        Dim a, b As Integer
        Using f As New FrmInventarioDeposito(dep)
            f.Show()
            Application.DoEvents()
            Dim codigo = Campo(Of TextBox)(f, "txtCodigo")
            Dim panel = Campo(Of Panel)(f, "pnlProductos")
            ' A scan is simulated by writing the code into the box and calling its key-press
            ' handler with Enter, the key that ends a reader's input.
            Dim escanear = Sub(cod As String)
                               codigo.Text = cod
                               Llamar(f, "txtCodigo_KeyPress", codigo, New KeyPressEventArgs(ChrW(Keys.Enter)))
                           End Sub
            ' Sorting by product id makes a and b repeatable. The test needs deposit 2 to hold
            ' units of at least two products.
            Dim lineas = dep.lst_InventarioDepositoProducto.OrderBy(Function(l) l.producto_id).ToList
            a = lineas(0).producto_id : b = lineas(1).producto_id
            ' Two scans of one product and one of another count; an unknown code shows the warning and stays in the box.
            escanear(lineas(0).Producto.cod_bar)
            escanear(lineas(0).Producto.cod_bar)
            ' Each product has its own NumericUpDown named "nudFisico" followed by the product id.
            ' Two scans of a's barcode leave it at 2.
            Assert.Equal(2D, DirectCast(panel.Controls("nudFisico" & a), NumericUpDown).Value)
            ' A code no product has: the warning picture shows, and the code stays in the box for
            ' correction.
            escanear("0000000000000")
            Assert.True(Campo(Of PictureBox)(f, "picEntontroProducto").Visible)
            Assert.Equal("0000000000000", codigo.Text)
            escanear(lineas(1).Producto.cod_bar)
            Assert.False(Campo(Of PictureBox)(f, "picEntontroProducto").Visible)
            Assert.Equal(1D, DirectCast(panel.Controls("nudFisico" & b), NumericUpDown).Value)
            ' The counted total is the sum over the product boxes: 2 for a plus 1 for b gives 3.
            Assert.Equal("3", Campo(Of Label)(f, "lblTotFisico").Text)
            Campo(Of NumericUpDown)(f, "nudRegistrado").Value = 3

            ' The second product's difference is recorded in its dialog.
            Respondiendo(Sub() DirectCast(panel.Controls("btnDiferencias" & b), Button).PerformClick(),
                         Sub(dlg)
                             ' This paso fills the difference dialog: an error type of 1 and a
                             ' situation text, then Add and Accept. The difference is stored by
                             ' the confirmation below.
                             Campo(Of ComboBox)(dlg, "cbxError").SelectedValue = 1
                             Campo(Of TextBox)(dlg, "txtSituacion").Text = "Falta una unidad en la estantería"
                             Campo(Of Button)(dlg, "btnAgregar").PerformClick()
                             Campo(Of Button)(dlg, "btnAceptar").PerformClick()
                         End Sub)

            ' Confirming asks a Yes/No question and then reports with an OK box. Both are answered
            ' in order, and the form closes with OK.
            Respondiendo(Sub() Campo(Of Button)(f, "btnConfirmar").PerformClick(), Pulsar("Yes"), Pulsar("OK"))
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using

        Assert.True(CDate(Escalar("SELECT controlado FROM inventario_deposito WHERE id=@p0", dep.id)) > New Date(1900, 1, 1))
        ' The registrado figure typed into nudRegistrado is saved with the count. The fisico of
        ' each product line is saved as counted.
        Assert.Equal(3, CInt(Escalar("SELECT registrado FROM inventario_deposito WHERE id=@p0", dep.id)))
        Dim fisico = Function(p As Integer) CInt(Escalar("SELECT fisico FROM inventario_deposito_producto WHERE inventario_id=@p0 AND producto_id=@p1", dep.inventario_id, p))
        Assert.Equal(2, fisico(a))
        Assert.Equal(1, fisico(b))
        ' Single checks that exactly one difference was stored, the one recorded for b. Nothing
        ' was recorded for a, even though its count may differ from the system.
        Dim dif = EntidadBase.LeerSQL(Nothing, "SELECT * FROM inventario_diferencia WHERE inventario_id=@p0", dep.inventario_id).Single
        Assert.Equal(b, CInt(dif("producto_id")))
        Assert.Equal(1, CInt(dif("error_stock_id")))
        Assert.Equal(1, CInt(dif("usuario_correccion_id")))
        Assert.Equal("Falta una unidad en la estantería", dif("situacion"))
    End Sub

    <Fact>
    Public Sub UnaCifraTecleadaAlEntrarEnLaCajaSeSumaYSeGuarda()
        Sesion.Abrir()
        Dim dep = CuentaListada(NuevoInventario(2).Inventario.id)
        Dim a = dep.lst_InventarioDepositoProducto.First.producto_id
        Using f As New FrmInventarioDeposito(dep)
            f.Show()
            Application.DoEvents()
            ' One key typed into a box just entered: the box's own text box takes it.
            Dim teclear = Sub(nud As NumericUpDown, cifra As String)
                              nud.Select()
                              nud.Controls.OfType(Of TextBox).Single.Text = cifra
                          End Sub
            teclear(DirectCast(Campo(Of Panel)(f, "pnlProductos").Controls("nudFisico" & a), NumericUpDown), "2")
            teclear(Campo(Of NumericUpDown)(f, "nudRegistrado"), "4")
            ' Only a's box holds a figure, so the total is just 2.
            Assert.Equal("2", Campo(Of Label)(f, "lblTotFisico").Text)
            Respondiendo(Sub() Campo(Of Button)(f, "btnConfirmar").PerformClick(), Pulsar("Yes"), Pulsar("OK"))
        End Using
        Assert.Equal(4, CInt(Escalar("SELECT registrado FROM inventario_deposito WHERE id=@p0", dep.id)))
        Assert.Equal(2, CInt(Escalar("SELECT fisico FROM inventario_deposito_producto WHERE inventario_id=@p0 AND producto_id=@p1", dep.inventario_id, a)))
    End Sub

    <Fact>
    Public Sub LasDiferenciasDeUnaCuentaConfirmadaSonLasRegistradasYLasDeLoContadoDistintoDelSistema()
        Sesion.Abrir()
        Dim cls = NuevoInventario(2)
        ' An open count lists none.
        Dim abierta As New ClsInventario With {.InventarioDeposito = CuentaListada(cls.Inventario.id)}
        ' A count still open yields no differences, whatever its lines hold.
        Assert.Empty(DirectCast(abierta.getDiferencias(), IEnumerable(Of inventario_diferencia)))

        ' Confirmed: each product counted as the system says but one short (two differences
        ' recorded for it) and one over (nothing recorded).
        Dim conf As New ClsInventario With {.InventarioDeposito = CuentaListada(cls.Inventario.id)}
        Dim lineas = conf.InventarioDeposito.lst_InventarioDepositoProducto
        For Each l In lineas
            ' All lines start equal to the system, so only the two lines changed next can differ
            ' from it.
            l.fisico = l.sistema
        Next
        Dim corta = lineas(0), sobra = lineas(1)
        corta.fisico -= 1
        sobra.fisico += 1
        corta.lst_InventarioDiferencia.Add(New inventario_diferencia With {.InventarioDepositoProducto = corta, .error_stock_id = 1, .situacion = "faltante"})
        corta.lst_InventarioDiferencia.Add(New inventario_diferencia With {.InventarioDepositoProducto = corta, .error_stock_id = 3, .situacion = "mal cargado"})
        conf.IniciarTrn()
        ' Persisting the control stores the counted figures and the two differences recorded for
        ' corta.
        conf.PersistirControlInventario()
        conf.gettrn.Commit()

        Dim leida As New ClsInventario With {.InventarioDeposito = CuentaListada(cls.Inventario.id)}
        Dim difs = DirectCast(leida.getDiferencias(), IEnumerable(Of inventario_diferencia)).ToList
        ' 3 = the two stored differences of corta + one generated line for sobra. sobra differs
        ' from the system but has nothing recorded. Lines equal to the system produce none.
        Assert.Equal(3, difs.Count)
        Assert.Equal({"faltante", "mal cargado"}, difs.Where(Function(d) d.producto_id = corta.producto_id).Select(Function(d) d.situacion).OrderBy(Function(s) s))
        ' Each of corta's differences carries corta's counted figure, sistema − 1.
        Assert.All(difs.Where(Function(d) d.producto_id = corta.producto_id), Sub(d) Assert.Equal(corta.sistema - 1, d.fisico))
        Dim blanca = difs.Single(Function(d) d.producto_id = sobra.producto_id)
        ' An id of 0 shows that sobra's entry is not a stored row. It is made up from the gap
        ' between counted and system, here sistema + 1 against sistema.
        Assert.Equal(0, blanca.id)
        Assert.Equal(sobra.sistema + 1, blanca.fisico)
        Assert.Equal(sobra.sistema, blanca.sistema)
        Assert.DoesNotContain(difs, Function(d) lineas.Skip(2).Any(Function(l) l.producto_id = d.producto_id))
    End Sub

    Private Shared Function Deposito(ByVal id As Integer) As deposito
        ' Takes the deposit from the enumerations held in memory. First throws if the id is not
        ' listed there.
        Return ClsEnumerados.Instancia.lst_Deposito.First(Function(d) d.id = id)
    End Function

    <Fact>
    Public Sub UnaReposicionConfirmadaPasaLasUnidadesAlDestinoYMuestraSuRemito()
        Sesion.Abrir()
        ' Three units of one new product, all in deposit 2, the origin set below.
        Dim lista = NuevasUnidades(NuevoProducto("HORNO ELECTRICO 40 L", "7790001000501", "HE-40", 150000), 2, 3)
        Dim remitoId As Integer
        Using f As New FrmReposicion
            f.Show()
            Application.DoEvents()
            ' The form's working object gets the origin, the destination and the units directly,
            ' instead of through its pickers.
            f.Cls.DepositoOrigenSeleccionado = Deposito(2)
            f.Cls.DepositoDestinoSeleccionado = Deposito(1)
            f.Cls.lst_ProductoStk.AddRange(lista)
            Campo(Of TextBox)(f, "txtObservaciones").Text = "Reposición de prueba"
            ' Confirmed, shown grouped by product, no labels.
            Respondiendo(Sub() Campo(Of Button)(f, "btnConfirmar").PerformClick(), Pulsar("Yes"), Pulsar("Yes"), Pulsar("No"))
            Dim informe = Application.OpenForms.OfType(Of modReportes.FrmConsultaReports).Last
            Dim datos = DirectCast(informe.ReportViewer1.Report, modReportes.rptRemitoReposicion).Datos
            ' The note's report groups units by product, so three units of one product give a
            ' single row.
            Assert.Equal(1, datos.Rows.Count)
            informe.Close()
            ' The highest remito id is taken as the note just made. This holds because tests do
            ' not run in parallel.
            remitoId = CInt(Escalar("SELECT MAX(id) FROM remito"))
        End Using

        Dim r As New remito
        Assert.True(r.FillBy(remitoId))
        Assert.Equal("Reposición de prueba", r.observaciones)
        ' Deposits 2 and 1 both belong to branch 1, so the note's origin and destination are the
        ' same branch.
        Assert.Equal(1, r.sucursal_origen_id)
        Assert.Equal(1, r.sucursal_destino_id)
        Assert.True(r.entregado.Year > 1900)
        Assert.Equal(3, r.lst_RemitoLinea.Count)
        For Each u In lista
            ' Movements are ordered by time and then id, so each unit must show its egress from
            ' deposit 2 before its ingress into deposit 1.
            Dim estados = EntidadBase.LeerSQL(Nothing, "SELECT e.nombre, m.deposito_id FROM movimiento m JOIN movimiento_estado e ON e.id=m.movimiento_estado_id WHERE m.remito_id=@p0 AND m.producto_stk_id=@p1 ORDER BY m.fechahora, m.id", remitoId, u.id) _
                .Select(Function(x) x("nombre") & "@" & x("deposito_id")).ToList
            Assert.Equal({"REPOSICION EGRESO@2", "REPOSICION INGRESO@1"}, estados)
            Assert.Equal(1, CInt(Escalar("SELECT deposito_id FROM stock_actual WHERE producto_stk_id=@p0", u.id)))
        Next
    End Sub

    <Fact>
    Public Sub UnaReposicionConUnaUnidadQueNoEstaEnElOrigenNoGuardaNada()
        Sesion.Abrir()
        Dim remitos = CLng(Escalar("SELECT COUNT(*) FROM remito"))
        Dim prod = NuevoProducto("TOSTADORA", "7790001000507", "TS-1", 20000)
        ' This unit is in deposit 1, while the transfer's origin is deposit 2. That mismatch is
        ' the error case.
        Dim ajena = NuevasUnidades(prod, 1, 1).Single
        Dim cls As New ClsRemito
        cls.lst_ProductoStk.AddRange(NuevasUnidades(prod, 2, 1))
        cls.lst_ProductoStk.Add(ajena)
        cls.IniciarTrn()
        ' The transfer must throw, and the transaction is rolled back afterwards. The message
        ' names how many units were not found (1 here) and their ids.
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() cls.PersistirReposicion(Deposito(2), Deposito(3), False))
        cls.gettrn.Rollback()
        Assert.Contains("No se encontraron 1 unidades", ex.Message)
        Assert.Contains("IDs: " & ajena.id, ex.Message)
        ' Nothing was saved: the remito count is unchanged, and the stray unit is still in deposit
        ' 1.
        Assert.Equal(remitos, CLng(Escalar("SELECT COUNT(*) FROM remito")))
        Assert.Equal(1, CInt(Escalar("SELECT deposito_id FROM stock_actual WHERE producto_stk_id=@p0", ajena.id)))
    End Sub

    <Fact>
    Public Sub UnaPlanillaDePreciosActualizaLosProductosQueEncuentraYListaLosCodigosDesconocidos()
        Sesion.Abrir()
        Dim batidora = NuevoProducto("BATIDORA 500 W", "7790001000502", "BT-500", 40000)
        Dim licuadora = NuevoProducto("LICUADORA 1,5 L", "7790001000503", "LC-15", 35000)
        ' A product with no stored price at all.
        Dim tostadora = NuevoProducto("TOSTADORA", "7790001000504", "TS-1", 0)
        ' Removing the price row leaves the product with no stored price, so the import must
        ' create its prices rather than replace them.
        Escalar("DELETE FROM producto_calculo WHERE producto_id=@p0", tostadora)
        Dim archivo = IO.Path.Combine(IO.Path.GetTempPath(), "precios_stock_" & Guid.NewGuid.ToString("N") & ".xlsx")
        Using libro As New XLWorkbook
            Dim hoja = libro.Worksheets.Add("Precios")
            ' After the header come four rows: one matched by barcode and supplier code, one by
            ' supplier code only, one with no prior prices, and one unknown barcode.
            Dim filas = {({"Codigo_Barra", "Codigo_Proveedor", "Precio_Venta", "Mayorista"}),
                         ({"7790001000502", "BT-500", "42000", "39000"}),
                         ({"", "LC-15", "36000", "0"}),
                         ({"7790001000504", "TS-1", "15000", "14000"}),
                         ({"7799999999999", "", "1000", "0"})}
            For i = 0 To filas.Length - 1
                For c = 0 To 3
                    ' The header and the code columns are written as text, so barcodes stay
                    ' strings. The price columns of data rows are written as decimals, so the
                    ' sheet holds numbers.
                    If i > 0 AndAlso c >= 2 Then hoja.Cell(i + 1, c + 1).Value = CDec(filas(i)(c)) Else hoja.Cell(i + 1, c + 1).SetValue(filas(i)(c))
                Next
            Next
            libro.SaveAs(archivo)
        End Using
        ' Reads the price of the named type. A product with no row of that type gives 0.
        Dim precio = Function(p As Integer, tipo As String) CDec(If(Escalar("SELECT pc.importe FROM producto_calculo pc JOIN tipo_producto_calculo t ON t.id=pc.tipo_producto_calculo_id WHERE pc.producto_id=@p0 AND t.tipo=@p1", p, tipo), 0D))
        Dim logs = CLng(Escalar("SELECT COUNT(*) FROM log"))

        Using f As New FrmImportarPreciosExcel(ClsVariablesSesion.Instancia)
            f.Show()
            Application.DoEvents()
            Respondiendo(Sub() Campo(Of Button)(f, "btnImportar").PerformClick(), ElegirArchivo(archivo, "Open"))
            ' Only the three products found appear in the processed grid. The unknown barcode is
            ' listed apart in the not-found grid below.
            Assert.Equal(3, Campo(Of DataGridView)(f, "dgvExcelProcesado").Rows.Count)
            Dim noEncontrados = Campo(Of DataGridView)(f, "dgvCodigosNoEncontrados")
            Assert.Equal("7799999999999", DirectCast(noEncontrados.Rows.Cast(Of DataGridViewRow).Single.DataBoundItem, producto).cod_bar)
            Respondiendo(Sub() Campo(Of Button)(f, "btnActualizarPrecios").PerformClick(), Pulsar("Yes"), Pulsar("OK"))
            ' After updating, the update button is disabled, so the same sheet cannot be applied
            ' twice from this screen.
            Assert.False(Campo(Of Button)(f, "btnActualizarPrecios").Enabled)
        End Using
        IO.File.Delete(archivo)

        ' The mixer (by barcode and supplier code) and the blender (by supplier code) get the new
        ' prices; the old ones go to the history; a zero wholesale price is left alone.
        Assert.Equal(42000D, precio(batidora, "PRECIO VENTA"))
        Assert.Equal(39000D, precio(batidora, "MAYORISTA"))
        Assert.Equal(36000D, precio(licuadora, "PRECIO VENTA"))
        Assert.Equal(0D, precio(licuadora, "MAYORISTA"))
        Assert.Equal(15000D, precio(tostadora, "PRECIO VENTA"))
        Assert.Equal(14000D, precio(tostadora, "MAYORISTA"))
        ' The old price of each updated product, 40000 here and 35000 below, is kept once in the
        ' history.
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM producto_calculo_historico WHERE producto_id=@p0 AND importe=40000", batidora)))
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM producto_calculo_historico WHERE producto_id=@p0 AND importe=35000", licuadora)))
        ' The update writes three log rows in all, one of them keyed on the blender's price row.
        Assert.Equal(logs + 3, CLng(Escalar("SELECT COUNT(*) FROM log")))
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM log WHERE tabla='producto_calculo' AND clave=@p0", CStr(licuadora))))
    End Sub

    <Fact>
    Public Sub SinCambiosEnSusPreciosActualizarProductosCalculosNoEscribeNada()
        Sesion.Abrir()
        Dim prod As New producto
        Assert.True(prod.FillBy(2))
        ' The product's price rows are loaded for the session's company, so the call compares
        ' those rows against themselves unchanged.
        prod.lstProductoCalculo = producto_calculo.FillListByProductoIds(New List(Of Integer) From {2}, ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.Empresa.id)
        Dim historicos = CLng(Escalar("SELECT COUNT(*) FROM producto_calculo_historico"))
        Dim cp As New ClsProducto
        ClsVariablesSesion.Instancia.IniciarTrn()
        ' With no changes, the call returns False and writes nothing to the history.
        Assert.False(cp.ActualizarProductosCalculos(prod, ClsMain.FechaHora))
        ClsVariablesSesion.Instancia.getTrn.Commit()
        Assert.Equal(historicos, CLng(Escalar("SELECT COUNT(*) FROM producto_calculo_historico")))
    End Sub

    <Fact>
    Public Sub LaEtiquetaDeCadaUnidadLlevaSuDescripcionPartidaSuCodigoYSuIdComoBarras()
        ' This test needs no session: it only builds label text. The quotes in the description
        ' come out as single quotes in the label.
        Dim larga As New producto_stk With {.id = 57, .descripcion = "HELADERA ""NO FROST"" CON FREEZER DE 300 LITROS INOX", .cod_bar = "7790001000011"}
        Dim corta As New producto_stk With {.id = 8, .descripcion = "ANAFE", .cod_bar = "7790001000035"}
        Dim texto = ClsZebraPrinter.TextoEtiquetasIds(New List(Of producto_stk) From {larga, corta})
        ' Each unit is its own block, from N to P1. The description is cut at 40 characters:
        ' "HELADERA 'NO FROST' CON FREEZER DE 300 L" is 40, and "ITROS INOX" goes to the line at y
        ' 50. A short description skips that line. The barcode is at y 70, and the unit id is
        ' printed as bars.
        Dim esperado = "N" & vbCrLf &
                       "A95,30,0,1,1,1,N,""HELADERA 'NO FROST' CON FREEZER DE 300 L""" & vbCrLf &
                       "A95,50,0,1,1,1,N,""ITROS INOX""" & vbCrLf &
                       "A95,70,0,1,1,1,N,""7790001000011""" & vbCrLf &
                       "B150,100,0,1,3,7,120,B,""57""" & vbCrLf &
                       "P1" & vbCrLf &
                       "N" & vbCrLf &
                       "A95,30,0,1,1,1,N,""ANAFE""" & vbCrLf &
                       "A95,70,0,1,1,1,N,""7790001000035""" & vbCrLf &
                       "B150,100,0,1,3,7,120,B,""8""" & vbCrLf &
                       "P1" & vbCrLf
        Assert.Equal(esperado, texto)
    End Sub

    <Fact>
    Public Sub UnProductoNuevoSeGuardaYSusCambiosYSuBajaQuedanEnElLog()
        Sesion.Abrir()
        Dim cls As New ClsProducto
        cls.Producto = New producto With {.descripcion = "JARRA DE VIDRIO 1 L", .cod_bar = "7790001000990", .rubro_id = 4, .marca_id = 3, .baja = New Date(1900, 1, 1)}
        ' A new product is saved without any log row. Logging starts with the first change.
        Assert.True(cls.SaveProducto())
        Dim id = cls.Producto.id
        Assert.Equal("JARRA DE VIDRIO 1 L", Escalar("SELECT descripcion FROM producto WHERE id=@p0", id))
        Dim logs = Function() CLng(Escalar("SELECT COUNT(*) FROM log WHERE tabla='producto' AND clave=@p0", CStr(id)))
        Assert.Equal(0L, logs())

        ' A change is saved with the old and new values in the log; saving it unchanged logs nothing.
        cls.Producto.descripcion = "JARRA DE VIDRIO 1,5 L"
        ' The change is written, and one log row holds both the old and new descriptions.
        Assert.True(cls.SaveProducto())
        Assert.Equal("JARRA DE VIDRIO 1,5 L", Escalar("SELECT descripcion FROM producto WHERE id=@p0", id))
        Assert.Equal(1L, logs())
        Dim texto = CStr(Escalar("SELECT log FROM log WHERE tabla='producto' AND clave=@p0", CStr(id)))
        Assert.Contains("JARRA DE VIDRIO 1 L", texto)
        Assert.Contains("JARRA DE VIDRIO 1,5 L", texto)
        ' Saving again with nothing changed still returns True but adds no log row.
        Assert.True(cls.SaveProducto())
        Assert.Equal(1L, logs())

        ' The soft delete stamps baja (and logs it); undoing it clears it.
        cls.IniciarTrn()
        ' The default call stamps baja with a real date and logs it. Passing False resets baja to
        ' 1/1/1900.
        cls.EliminarProductos(cls.Producto)
        cls.gettrn.Commit()
        Assert.True(CDate(Escalar("SELECT baja FROM producto WHERE id=@p0", id)) > New Date(1900, 1, 1))
        Assert.Equal(2L, logs())
        cls.IniciarTrn()
        cls.EliminarProductos(cls.Producto, False)
        cls.gettrn.Commit()
        Assert.Equal(New Date(1900, 1, 1), CDate(Escalar("SELECT baja FROM producto WHERE id=@p0", id)))
    End Sub

    <Fact>
    Public Sub FraccionarUnProductoPasaCantidadDelPadreAlDepositoDeSusHijos()
        Sesion.Abrir()
        ' A box of six mugs in the central deposit, and the loose mug it is split into.
        Dim caja = NuevoProducto("CAJA DE 6 TAZAS", "7790001000504", "TZ-6", 6000)
        Dim taza = NuevoProducto("TAZA SUELTA", "7790001000505", "TZ-1", 1200, caja)
        ' Ten boxes are stored in deposit 2, the deposit the split takes boxes from.
        Dim cantidad As New producto_cantidad With {.producto_id = caja, .deposito_id = 2, .cantidad = 10}
        cantidad.Insert(Nothing, Nothing)
        Dim padre As New producto
        Assert.True(padre.FillBy(caja))
        ' The quantity to bring in is set on the child as loaded under the parent. Single fails if
        ' the mug is not among the box's children.
        padre.lst_HijoProducto.Single(Function(h) h.id = taza).v_Ingresar = 12

        Dim cls As New ClsProducto
        cls.IniciarTrn()
        ' Splitting from deposit 2 into deposit 1: the box stock goes from 10 to 8, and 12 loose
        ' mugs appear in deposit 1.
        cls.FraccionarProductos(padre, cantidad, 2, 1)
        cls.gettrn.Commit()

        Assert.Equal(8D, CDec(Escalar("SELECT cantidad FROM producto_cantidad WHERE producto_id=@p0 AND deposito_id=2", caja)))
        Assert.Equal(12D, CDec(Escalar("SELECT cantidad FROM producto_cantidad WHERE producto_id=@p0 AND deposito_id=1", taza)))
        ' Both products are passed as a list for the IN filter. Ordering by state name puts EGRESO
        ' before INGRESO.
        Dim movs = EntidadBase.LeerSQL(Nothing, "SELECT e.nombre, m.producto_id, m.deposito_id, m.cantidad FROM movimiento_cantidad m JOIN movimiento_estado e ON e.id=m.movimiento_estado_id WHERE m.producto_id IN (@p0) ORDER BY e.nombre", New List(Of Integer) From {caja, taza}) _
            .Select(Function(x) x("nombre") & ":" & CInt(x("producto_id")) & "@" & x("deposito_id") & "=" & CInt(x("cantidad"))).ToList
        Assert.Equal({"FRACCIONADO EGRESO:" & caja & "@2=2", "FRACCIONADO INGRESO:" & taza & "@1=12"}, movs)
    End Sub

    <Fact>
    Public Sub LasPromocionesDeUnProductoSonLasSuyasYLasDeLosRubrosDeLosQueDesciende()
        Sesion.Abrir()
        Dim tazon = NuevoProducto("TAZON DE CERAMICA", "7790001000506", "TZN", 900)
        Dim cls As New ClsPromocion
        ' A new promotion with a line for the bowl, saved in the caller's transaction.
        cls.Promocion = New promocion With {.descripcion = "Semana del tazón", .empresa_id = 1, .desde = ClsMain.FechaHoy.AddDays(-1), .hasta = ClsMain.FechaHoy.AddDays(7)}
        cls.Promocion.lstPromocionLinea.Add(New promocion_linea With {.producto_id = tazon, .descripcion = "Tazón 5 %", .tipo = "PORCENTAJE", .descuento = 5})
        cls.IniciarTrn()
        cls.PersistirPromocion()
        cls.gettrn.Commit()

        Dim lineas = Function(p As Integer)
                         Dim prod As New producto
                         prod.FillBy(p)
                         ' Loads the product fresh and returns the descriptions of the promotion
                         ' lines that FindPromociones finds for it.
                         Return cls.FindPromociones(True, prod).Select(Function(l) l.descripcion).ToList
                     End Function
        ' The washing machine (rubro LAVARROPAS under ELECTRODOMESTICOS): its own wholesale line and its parent rubro's.
        Assert.Equal({"Electrodomésticos 10 %", "LAVARROPAS AUTOMATICO 8 KG"}, lineas(2))
        ' The bowl (rubro BAZAR): only its new line.
        Assert.Equal({"Tazón 5 %"}, lineas(tazon))
    End Sub

    <Fact>
    Public Sub AlElegirUnidadesNoSePuedenMarcarMasDeLasPedidas()
        Sesion.Abrir()
        ' Two units of one new product, both in deposit 2.
        Dim lista = NuevasUnidades(NuevoProducto("PAVA ELECTRICA", "7790001000508", "PV-1", 30000), 2, 2)
        ' The dialog lists the two units and allows only 1 to be ticked, as the 1 passed here.
        Using d As New DlgProductoStkDetalle(lista, 1, False)
            d.Show()
            Application.DoEvents()
            Dim grilla = Campo(Of DataGridView)(d, "dgvUnidades")
            Dim marcar = Sub(fila As Integer)
                             ' As a click on the tick: the cell becomes the current one, then its content is clicked.
                             grilla.CurrentCell = grilla.Rows(fila).Cells(0)
                             ' The content-click handler is called directly, after the current
                             ' cell is moved to the tick, in the order a real click produces.
                             Llamar(d, "dgvUnidades_CellContentClick", grilla, New DataGridViewCellEventArgs(0, fila))
                         End Sub
            marcar(0)
            ' A second unit is refused (with a message); unticking the first lets it in.
            Respondiendo(Sub() marcar(1), Pulsar("OK"))
            Assert.False(CBool(grilla.Rows(1).Cells(0).Value))
            marcar(0)
            marcar(1)
            Campo(Of Button)(d, "btnAceptar").PerformClick()
            Assert.Equal(DialogResult.OK, d.DialogResult)
            ' The chosen units are left in the dialog's Tag. After the swap, only the second unit
            ' is there.
            Assert.Equal({lista(1).id}, DirectCast(d.Tag, List(Of producto_stk)).Select(Function(u) u.id))
        End Using
    End Sub
End Class
