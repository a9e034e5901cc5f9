' Gathers the data behind a branch-management screen: lazily created lists of invoices, delivery
' notes, route sheets, orders and related records, which loader methods fill from entity queries
' and callers read back through the properties. Combo-box helpers build lists headed by a
' placeholder "all" entry. Several loaders scope results to the session branch held by
' ClsVariablesSesion. Update methods stamp a date or state and persist through getConn, some also
' with gettrn. A loader must run before its list is read, and a list that was never loaded reads
' as empty.
Imports modEntities
Imports MySql.Data.MySqlClient

Public Class ClsGestionSucursal
    Inherits ClsMain

    ''' <summary>
    ''' The getter creates an empty entidad on first read, so callers never receive Nothing from the
    ''' property.
    ''' </summary>
    Private _Entidad As entidad
    Public Property Entidad As entidad
        Get
            If _Entidad Is Nothing Then _Entidad = New entidad
            Return _Entidad
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property

    ''' <summary>
    ''' Each list property below keeps the same rule: reading a Nothing backing field replaces it
    ''' with a new empty list. Assigning Nothing, as CargarFacturas does, therefore makes the next
    ''' read return an empty list rather than Nothing.
    ''' </summary>
    Private _lstFactura As List(Of factura)
    Public Property lstFactura As List(Of factura)
        Get
            If _lstFactura Is Nothing Then _lstFactura = New List(Of factura)
            Return _lstFactura
        End Get
        Set(value As List(Of factura))
            _lstFactura = value
        End Set
    End Property

    Private _lstRemito As List(Of remito)
    Public Property lstRemito As List(Of remito)
        Get
            If _lstRemito Is Nothing Then _lstRemito = New List(Of remito)
            Return _lstRemito
        End Get
        Set(value As List(Of remito))
            _lstRemito = value
        End Set
    End Property

    Private _lstGasto As List(Of gasto)
    Public Property lstGasto As List(Of gasto)
        Get
            If _lstGasto Is Nothing Then _lstGasto = New List(Of gasto)
            Return _lstGasto
        End Get
        Set(value As List(Of gasto))
            _lstGasto = value
        End Set
    End Property

    Private _lstOrdenProduccion As List(Of orden_produccion)
    Public Property lstOrdenProduccion As List(Of orden_produccion)
        Get
            If _lstOrdenProduccion Is Nothing Then _lstOrdenProduccion = New List(Of orden_produccion)
            Return _lstOrdenProduccion
        End Get
        Set(value As List(Of orden_produccion))
            _lstOrdenProduccion = value
        End Set
    End Property

    Private _lstHojaRuta As List(Of hoja_ruta)
    Public Property lstHojaRuta As List(Of hoja_ruta)
        Get
            If _lstHojaRuta Is Nothing Then _lstHojaRuta = New List(Of hoja_ruta)
            Return _lstHojaRuta
        End Get
        Set(value As List(Of hoja_ruta))
            _lstHojaRuta = value
        End Set
    End Property

    Private _lstPedido As List(Of pedido)
    Public Property lstPedido As List(Of pedido)
        Get
            If _lstPedido Is Nothing Then _lstPedido = New List(Of pedido)
            Return _lstPedido
        End Get
        Set(value As List(Of pedido))
            _lstPedido = value
        End Set
    End Property

    ''' <summary>
    ''' The backing store here is a private auto-property instead of a field, but the lazy creation
    ''' works the same way.
    ''' </summary>
    Private Property _OrdenEntrega As orden_entrega
    Public Property OrdenEntrega As orden_entrega
        Get
            If _OrdenEntrega Is Nothing Then _OrdenEntrega = New orden_entrega
            Return _OrdenEntrega
        End Get
        Set(value As orden_entrega)
            _OrdenEntrega = value
        End Set
    End Property

    Private _lstOrdenEntrega As List(Of orden_entrega)
    Public Property lstOrdenEntrega As List(Of orden_entrega)
        Get
            If _lstOrdenEntrega Is Nothing Then _lstOrdenEntrega = New List(Of orden_entrega)
            Return _lstOrdenEntrega
        End Get
        Set(value As List(Of orden_entrega))
            _lstOrdenEntrega = value
        End Set
    End Property

    Public Function GetSectores(Optional sucursal As sucursal = Nothing, Optional todos As Boolean = True) As List(Of sector)

        GetSectores = New List(Of sector)

        If todos Then
            Dim s As New sector
            s.nombre = "(TODOS)"
            GetSectores.Add(s)
        End If

        If sucursal IsNot Nothing AndAlso sucursal.id > 0 Then
            GetSectores.AddRange(sucursal.lst_Sector.OrderBy(Function(x) x.nombre))
        End If

    End Function

    ''' <summary>
    ''' Same shape as GetSectores, but the branch only acts as a gate. For any branch with a
    ''' positive id, the deposits come unsorted from the cached ClsEnumerados list.
    ''' </summary>
    Public Function GetDepositos(Optional sucursal As sucursal = Nothing, Optional todos As Boolean = True) As List(Of deposito)

        GetDepositos = New List(Of deposito)

        If todos Then
            Dim d As New deposito
            d.nombre = "(TODOS)"
            GetDepositos.Add(d)
        End If

        If sucursal IsNot Nothing AndAlso sucursal.id > 0 Then
            GetDepositos.AddRange(ClsEnumerados.Instancia.lst_DepositoSucursal)
        End If

    End Function

    ''' <summary>
    ''' "--TODAS--" contains "TODAS", which CargarFacturas treats as no state filter. The other
    ''' values are compared exactly against each invoice's v_Estado.
    ''' </summary>
    Public Function GetFacturaEstados() As List(Of String)
        GetFacturaEstados = New List(Of String)
        GetFacturaEstados.Add("--TODAS--")
        GetFacturaEstados.Add("VIGENTE")
        GetFacturaEstados.Add("MOROSO")
        GetFacturaEstados.Add("FINALIZADA")
        GetFacturaEstados.Add("ANULADA")
    End Function

    ''' <summary>
    ''' The placeholder is a new sucursal with default fields, listed ahead of the cached branches.
    ''' </summary>
    Public Function CargarSucursales() As List(Of sucursal)

        CargarSucursales = New List(Of sucursal)

        Dim Todos As sucursal = New sucursal
        Todos.nombre = "-- Todas las Sucursales --"
        CargarSucursales.Add(Todos)

        CargarSucursales.AddRange(ClsEnumerados.Instancia.lst_Sucursal)

    End Function

    Public Sub CargarFacturas(tipo As String, desde As Date, hasta As Date, Optional Estado As String = "")

        ' The type is upper-cased before the query. Entity 0 and the date range are passed
        ' straight through, and every later filter works on this in-memory result.
        lstFactura = factura.FillListByTipoEntidadFecha(getConn, 0, tipo.ToUpper, True, desde, hasta)

        ' If none of the loaded invoices belongs to the session branch, the else branch sets the
        ' list to Nothing, which the property then reads back as an empty list.
        If lstFactura.Where(Function(f) f.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id).Count > 0 Then
            ' Only "compra", in any letter case, takes this branch; any other tipo keeps sales, and
            ' the estado filter applies to sales only.
            If tipo.ToUpper = "COMPRA" Then
                lstFactura = lstFactura.Where(Function(f) f.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id And f.tipo_factura = "COMPRA").ToList
            Else
                lstFactura = lstFactura.Where(Function(f) f.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id And f.tipo_factura = "VENTA").ToList

                ' An empty Estado, or one containing "TODAS", keeps every sale. Otherwise, ledger
                ' entries for all invoice numbers are fetched in one query and attached per
                ' invoice before v_Estado is compared at the filter below.
                If Estado.Length > 0 AndAlso Not Estado.Contains("TODAS") Then
                    Dim returnD = (From x In lstFactura Select x.nro_factura).ToList()
                    Dim lstLd As New List(Of libro_diario)
                    lstLd = modEntities.libro_diario.FillListByComprobantes(returnD, ClsVariablesSesion.Instancia.getConn)

                    ' FormularioProgreso receives the bar and label and returns the form that is
                    ' shown. Application.DoEvents inside the loop lets that form repaint while the
                    ' UI thread is busy.
                    Dim f As Form = New Form
                    Dim p As System.Windows.Forms.ProgressBar = New System.Windows.Forms.ProgressBar
                    Dim l As Label = New Label
                    f = modFunciones.FuncUtiles.FormularioProgreso(p, l)
                    p.Maximum = Me.lstFactura.Count
                    f.Show()
                    For Each fac In Me.lstFactura
                        ' An entry is matched only when both its comprobante equals the invoice
                        ' number and its entidad_id equals the invoice's entity.
                        fac.v_LstLibroDiarioComprobanteEntidad = lstLd.Where(Function(ld) ld.comprobante = fac.nro_factura And ld.entidad_id = fac.entidad_id).ToList()
                        p.Value += 1
                        ' Math.Round uses banker's rounding by default. For example, invoice 1 of
                        ' 8 gives 12.5, which shows as 12%, and invoice 3 of 8 gives 37.5, which
                        ' shows as 38%.
                        l.Text = "Cargando Facturas y verificando estados: " & Math.Round(((p.Value * 100) / p.Maximum), 0) & "%"
                        Application.DoEvents()
                    Next
                    ' The comparison is an exact, case-sensitive string match. The progress form
                    ' is closed only after this filter runs.
                    lstFactura = lstFactura.Where(Function(fact) fact.v_Estado = Estado).ToList
                    f.Close()
                End If
            End If
        Else
            lstFactura = Nothing
        End If

    End Sub

    ''' <summary>
    ''' cargar hojas de ruta para la semana y sucursal de la sesion
    ''' </summary>
    ''' <param name="desde"></param>
    ''' <param name="hasta"></param>
    ''' <param name="fechaDe">{planificacion-entrega}
    ''' </param>
    ''' <remarks></remarks>
    Public Sub CargarHojas(desde As Date, hasta As Date, fechaDe As String)
        ' fechaDe chooses which date field the range applies to, and results are limited to the
        ' session branch.
        lstHojaRuta = hoja_ruta.FillListByRangoDeFecha(desde, hasta, fechaDe, ClsVariablesSesion.Instancia.Sucursal.id,
                                                       getConn)
    End Sub

    ''' <summary>
    ''' The dispatch time comes from the session clock, and the update runs on the shared connection
    ''' and transaction from ClsMain.
    ''' </summary>
    Public Sub ActualizarHojaRuta(HojaRuta As hoja_ruta)
        HojaRuta.despachada = ClsVariablesSesion.Instancia.FechaHora
        HojaRuta.Update(getConn, gettrn)
    End Sub

    Public Sub CargarListaRemitos(Recibidos As Boolean, DeoAEntidad As Boolean, desde As Date, hasta As Date, SucursalId As Integer, agruparRemitoLineas As Boolean)
        ' The received query takes only the given branch. The sent query also receives the session
        ' branch id.
        If Recibidos Then
            lstRemito = remito.FillListByRemitosRecibidos(desde, hasta, DeoAEntidad, SucursalId)
        Else
            lstRemito = remito.FillListByRemitosEnviados(desde, hasta, DeoAEntidad, SucursalId,
                                                         ClsVariablesSesion.Instancia.Sucursal.id)
        End If

        ' An empty result leaves lstRemito empty and skips the line loading.
        If lstRemito.Count = 0 Then
            Exit Sub
        End If

        Dim lstRemitoLineas As New List(Of remito_linea)
        Dim lstMovimientos As New List(Of movimiento)

        ' When grouping is off, CargarRelaciones receives an empty line list.
        If agruparRemitoLineas Then
            ' Remito ids are de-duplicated so each one is requested once.
            lstRemitoLineas = remito_linea.FillListByRemitoIdsAgrupado(lstRemito.Select(Function(r) r.id).Distinct.ToList)
        End If

        lstRemito = remito.CargarRelaciones(lstRemito, lstRemitoLineas)
    End Sub

    Public Sub CargarListaReposicion(desde As Date, hasta As Date, depositoOrigen As Integer, depositoDestino As Integer, agruparRemitoLineas As Boolean)
        ' The session branch is passed as both origin and destination with "ambos". The deposit
        ' filters that follow then narrow the result in memory.
        lstRemito = remito.FillListByParameters(False,
                                                ClsVariablesSesion.Instancia.Sucursal.id,
                                                ClsVariablesSesion.Instancia.Sucursal.id,
                                                0, "ambos", desde, hasta)
        ' A deposit id of 0 or less means no filter. For example, destination 5 with origin 0
        ' keeps only remitos whose v_ReposicionDestinoId is 5.
        If depositoDestino > 0 Then
            lstRemito = lstRemito.FindAll(Function(x) x.v_ReposicionDestinoId = depositoDestino)
        End If
        If depositoOrigen > 0 Then
            lstRemito = lstRemito.FindAll(Function(x) x.v_ReposicionOrigenId = depositoOrigen)
        End If

        If lstRemito.Count = 0 Then
            Exit Sub
        End If

        Dim lstRemitoLineas As New List(Of remito_linea)
        Dim lstMovimientos As New List(Of movimiento)

        If agruparRemitoLineas Then
            lstRemitoLineas = remito_linea.FillListByRemitoIdsAgrupado(lstRemito.Select(Function(r) r.id).Distinct.ToList)
        End If

        lstRemito = remito.CargarRelaciones(lstRemito, lstRemitoLineas)
    End Sub

    ''' <summary>
    ''' Carga las relaciones de los remitos en memoria
    ''' </summary>
    Private Sub CargarRemitosRelaciones()
        'Los Detalles
        Dim LstRemitosDetalles As New List(Of remito_linea)
        ' The method works on the current lstRemito, so a loader must run first. Each related kind
        ' is fetched in one batched query over distinct ids, then matched in memory below.
        LstRemitosDetalles = modEntities.remito_linea.FillListByRemitoIds(lstRemito.Select(Function(r) r.id).Distinct.ToList,
                                                                          ClsVariablesSesion.Instancia.getConn)

        'Las entidades origen de los remitos
        Dim LstEntidadesOrigen As New List(Of entidad)
        LstEntidadesOrigen = modEntities.entidad.FillListByEntidadIds(lstRemito.Select(Function(r) r.entidad_origen_id).Distinct.ToList,
                                                          ClsVariablesSesion.Instancia.getConn)

        'Las entidades destino de los remitos
        Dim LstEntidadesDestino As New List(Of entidad)
        LstEntidadesDestino = modEntities.entidad.FillListByEntidadIds(lstRemito.Select(Function(r) r.entidad_destino_id).Distinct.ToList,
                                                           ClsVariablesSesion.Instancia.getConn)

        'Las sucursales-entidades destino de los remitos
        Dim LstSuc As New List(Of cliente_sucursal)
        LstSuc = cliente_sucursal.FillListByIds(lstRemito.Select(Function(r) r.cliente_sucursal_id).Distinct.ToList,
                                                ClsVariablesSesion.Instancia.getConn)

        'Los Productos
        Dim LstProductosDetalles As New List(Of producto_stk)
        LstProductosDetalles = producto_stk.FillListByRemitoIds(lstRemito.Select(Function(r) r.id).Distinct.ToList)

        ' Find returns Nothing when no match exists, so any of these references can stay Nothing.
        For Each [Rem] As remito In lstRemito
            'Entidad Origen
            [Rem].EntidadOrigen = LstEntidadesOrigen.Find(Function(x) x.id = [Rem].entidad_origen_id)

            'Entidad Destino
            [Rem].EntidadDestino = LstEntidadesDestino.Find(Function(x) x.id = [Rem].entidad_destino_id)

            'Sucursal-Entidad Destino
            [Rem].ClienteSucursal = LstSuc.Find(Function(x) x.id = [Rem].cliente_sucursal_id)

            'Usuario
            [Rem].Usuario = ClsEnumerados.Instancia.lst_Usuario.Find(Function(x) x.entidad_id = [Rem].usuario_id)

            'Los Detalles
            [Rem].lst_RemitoLinea = LstRemitosDetalles.FindAll(Function(x) x.remito_id = [Rem].id)

            'Los Productos
            For Each det As remito_linea In [Rem].lst_RemitoLinea
                ' Each line gets its product by producto_stk_id from the batch loaded above, or
                ' Nothing if the product is absent.
                det.Producto_Stk = LstProductosDetalles.Find(Function(x) x.id = det.producto_stk_id)
            Next
        Next
    End Sub

    Public Sub EntregarRemito(R As remito)
        Try
            ' The delivery stamp uses ClsMain.FechaHora, not the session clock used for route
            ' sheets. The update joins the shared transaction.
            R.entregado = ClsMain.FechaHora
            R.Update(getConn, gettrn)
        Catch ex As Exception
            ' The rethrown exception carries only the original message, without the original
            ' exception attached.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Public Sub CargarListaPedidos(Recibidos As Boolean, desde As Date, hasta As Date, SucursalId As Integer)
        ' Received orders are those whose destination is the branch; sent ones, its origin.
        lstPedido = modEntities.pedido.FillListByFiltrer(desde, hasta, IIf(Recibidos, 0, SucursalId), IIf(Recibidos, SucursalId, 0))
    End Sub

    ''' <summary>
    ''' Unlike the remito and route-sheet updates, this update is passed only the connection, with
    ''' no transaction.
    ''' </summary>
    Public Sub CambiarEstado(P As pedido, estado As String)
        P.estado = estado
        P.Update(getConn)
    End Sub

    Friend Function BuscarProductosStockRemito(Remito As remito) As List(Of producto_stk)

        Dim lstRemitoIds As New List(Of Integer)
        ' The single id is wrapped in a list so the batched query by remito ids can be reused.
        lstRemitoIds.Add(Remito.id)

        Dim Lista As New List(Of producto_stk)
        Lista = producto_stk.FillListByRemitoIds(lstRemitoIds)

        Return Lista

    End Function

    Friend Function BuscarProductosStockRemitoLineaAgrupado(remitoId As Integer, productoId As Integer) As List(Of producto_stk)

        Dim lstRemitoIds As New List(Of Integer)
        lstRemitoIds.Add(remitoId)

        Dim Lista As New List(Of producto_stk)
        ' The extra productoId argument narrows the same batched query to a single product.
        Lista = producto_stk.FillListByRemitoIds(lstRemitoIds, productoId)

        Return Lista

    End Function

    Friend Function BuscarProductosStk(lstProductoStkIds As List(Of Integer)) As List(Of producto_stk)

        ' The empty list assigned here is discarded, because the Return below hands back the query
        ' result.
        BuscarProductosStk = New List(Of producto_stk)
        Dim lstProductosStk = modEntities.producto_stk.FillListByIds(lstProductoStkIds, ClsVariablesSesion.Instancia.getConn)

        Return lstProductosStk

    End Function

End Class
