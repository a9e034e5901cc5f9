' Extends the stock remito class with remito workflows: building sector lists, saving a factura's
' remito, moving units between two depositos (reposición) and receiving goods from a proveedor. A
' reposición inserts the remito header first. A background task then groups the selected
' producto_stk units by product, checks that each one is available at the origin deposito, and
' writes one remito line plus an egreso and an ingreso movement per unit. Meanwhile the caller
' pumps UI messages until the task ends. An ingreso inserts the header, then per line inserts the
' stock units, their properties and movements, and refreshes prices, product calculation rows and
' the wholesale promotion line. Every database write passes getConn and gettrn.
Imports modEntities

Public Class ClsRemito
    Inherits modStock.ClsRemito

#Region "Atributos"

    ''' <summary>
    ''' Backing fields for the lazy public properties below; a getter creates an empty entity when
    ''' its field is Nothing, so reading a property never yields Nothing, even after Nothing was
    ''' assigned.
    ''' </summary>
    Private Property _RemitoLinea As remito_linea
    Private Property _Factura As factura
    Private Property _Proveedor As proveedor

    Private Property _CostoMaterial As costo_material

    Private Property _ProductoStk As producto_stk
    Private Property _Producto As producto
    Private Property _Promocion_Linea As promocion_linea

    Private Property _DepositoOrigenSeleccionado As deposito
    Private Property _DepositoDestinoSeleccionado As deposito

    Private _lst_Remitos As List(Of remito)
    Private _lst_RemitosLinea As List(Of remito_linea)
    Private _lst_Materiales As List(Of material)
    Private _lst_ProductoStk As List(Of producto_stk)

#End Region

#Region "Propiedades"

    Public Property Proveedor As proveedor
        Get
            If IsNothing(_Proveedor) Then
                _Proveedor = New proveedor
            End If
            Return _Proveedor
        End Get
        Set(value As proveedor)
            _Proveedor = value
        End Set
    End Property
    Public Property Factura As factura
        Get
            If IsNothing(_Factura) Then
                _Factura = New factura
            End If
            Return _Factura
        End Get
        Set(value As factura)
            _Factura = value
        End Set
    End Property
    Public Property RemitoLinea As remito_linea
        Get
            If IsNothing(_RemitoLinea) Then
                _RemitoLinea = New remito_linea
            End If
            Return _RemitoLinea
        End Get
        Set(value As remito_linea)
            _RemitoLinea = value
        End Set
    End Property
    Public Property CostoMaterial As costo_material
        Get
            If IsNothing(_CostoMaterial) Then
                _CostoMaterial = New costo_material
            End If
            Return _CostoMaterial
        End Get
        Set(value As costo_material)
            _CostoMaterial = value
        End Set
    End Property
    Public Property Promocion_Linea As promocion_linea
        Get
            If IsNothing(_Promocion_Linea) Then
                _Promocion_Linea = New promocion_linea
            End If
            Return _Promocion_Linea
        End Get
        Set(value As promocion_linea)
            _Promocion_Linea = value
        End Set
    End Property
    Public Property ProductoStk As producto_stk
        Get
            If IsNothing(_ProductoStk) Then
                _ProductoStk = New producto_stk
            End If
            Return _ProductoStk
        End Get
        Set(value As producto_stk)
            _ProductoStk = value
        End Set
    End Property
    Public Property Producto As producto
        Get
            If IsNothing(_Producto) Then
                _Producto = New producto
            End If
            Return _Producto
        End Get
        Set(value As producto)
            _Producto = value
        End Set
    End Property

    Public Property DepositoOrigenSeleccionado As deposito
        Get
            If IsNothing(_DepositoOrigenSeleccionado) Then
                _DepositoOrigenSeleccionado = New deposito
            End If
            Return _DepositoOrigenSeleccionado
        End Get
        Set(value As deposito)
            _DepositoOrigenSeleccionado = value
        End Set
    End Property
    Public Property DepositoDestinoSeleccionado As deposito
        Get
            If IsNothing(_DepositoDestinoSeleccionado) Then
                _DepositoDestinoSeleccionado = New deposito
            End If
            Return _DepositoDestinoSeleccionado
        End Get
        Set(value As deposito)
            _DepositoDestinoSeleccionado = value
        End Set
    End Property

    ''' <summary>
    ''' The selected producto_stk units that ProcesarProductosStock groups by producto_id; callers
    ''' fill this list before calling PersistirReposicion.
    ''' </summary>
    Property lst_ProductoStk As List(Of producto_stk)
        Get
            If IsNothing(_lst_ProductoStk) Then
                _lst_ProductoStk = New List(Of producto_stk)
            End If
            Return _lst_ProductoStk
        End Get
        Set(ByVal value As List(Of producto_stk))
            _lst_ProductoStk = value
        End Set
    End Property
    Property lst_Remitos As List(Of remito)
        Get
            If IsNothing(_lst_Remitos) Then
                _lst_Remitos = New List(Of remito)
            End If
            Return _lst_Remitos
        End Get
        Set(ByVal value As List(Of remito))
            _lst_Remitos = value
        End Set
    End Property
    Property lst_RemitosLinea As List(Of remito_linea)
        Get
            If IsNothing(_lst_RemitosLinea) Then
                _lst_RemitosLinea = New List(Of remito_linea)
            End If
            Return _lst_RemitosLinea
        End Get
        Set(ByVal value As List(Of remito_linea))
            _lst_RemitosLinea = value
        End Set
    End Property
    Property lst_Materiales As List(Of material)
        Get
            If IsNothing(_lst_Materiales) Then
                _lst_Materiales = New List(Of material)
            End If
            Return _lst_Materiales
        End Get
        Set(ByVal value As List(Of material))
            _lst_Materiales = value
        End Set
    End Property


#End Region

#Region "Metodos"

    Public Function GetSectores(Optional sucursal As sucursal = Nothing, Optional todos As Boolean = True) As List(Of sector)

        Dim lst_Retorno As New List(Of sector)

        If todos Then
            Dim newSector = New sector With {
                    .nombre = "(TODOS)"
                }

            lst_Retorno.Add(newSector)
        End If

        ' Only sectors whose sucursal_id equals this sucursal's id are kept from its lst_Sector.
        If Not IsNothing(sucursal) AndAlso sucursal.id > 0 Then
            lst_Retorno.AddRange(
                    sucursal.lst_Sector.Where(
                        Function(s) s.sucursal_id = sucursal.id
                    )
                )
        End If

        Return lst_Retorno
    End Function

    Public Function cargarCostoMaterial(prodStk As Integer) As List(Of costo_material)

        Dim lst_ProductoStkCompleto As New List(Of producto_stk)

        ' Returns the cost list of the current ProductoStk property; the lazy getter means a new
        ' empty producto_stk is used if none was set.
        Return ProductoStk.lst_CostoMaterial
    End Function
    ''' <summary>
    ''' Inserts the given remito as is, using the shared connection and transaction.
    ''' </summary>
    Public Sub PersistirRemitoFactura(Remito As remito)
        With Remito
            .Insert(getConn, gettrn)
        End With
    End Sub
    ''' <summary>
    ''' Saves a transfer between two depositos of the session's sucursal. The header is inserted
    ''' before any line exists. The lines and movements are then written by ProcesarProductosStock
    ''' on a Task. Any missing unit raises an exception that reaches the caller from the polling
    ''' loop.
    ''' </summary>
    Public Sub PersistirReposicion(DepositoOrigen As deposito,
                                   DepositoDestino As deposito,
                                   buscarOtrosProductosEnStock As Boolean,
                                   Optional observaciones As String = "")

        With Remito
            ' Resetear la coleccion de items
            .lst_RemitoLinea = Nothing

            ' Origin and destination sucursal are both the session's sucursal, so the transfer is
            ' only between depositos.
            .sucursal_destino_id = ClsVariablesSesion.Instancia.Sucursal.id
            .sucursal_origen_id = ClsVariablesSesion.Instancia.Sucursal.id
            .fechahora = FechaHora
            .entregado = FechaHora
            .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            .observaciones = observaciones

            .Insert(getConn, gettrn)
        End With

        ' The lambda rethrows with only the message, so the caller sees the text of the "No se
        ' encontraron..." error and not its original exception type.
        Dim tarea As New Task(Sub()
                                  Try
                                      ProcesarProductosStock(DepositoOrigen, DepositoDestino, buscarOtrosProductosEnStock)

                                  Catch ex As Exception
                                      Throw New Exception(ex.Message)
                                  End Try
                              End Sub)


        tarea.Start()

        ' Application.DoEvents keeps the UI responsive while the task runs; the loop exits only on
        ' RanToCompletion or by throwing when the task is faulted.
        Do Until tarea.Status = TaskStatus.RanToCompletion
            Application.DoEvents()

            If tarea.IsFaulted Then
                If tarea.Exception.InnerExceptions.Any Then
                    ' A faulted task wraps its errors in an AggregateException; their messages are
                    ' joined one per line into a single exception.
                    Throw New Exception(String.Join(vbCrLf, tarea.Exception.InnerExceptions.Select(Function(x) x.Message)))
                Else
                    Throw tarea.Exception
                End If
            End If
        Loop
    End Sub
    ''' <summary>
    ''' For each product, cantidad is the number of selected units. Example: three entries for
    ''' producto_id 7 give cantidad 3. With buscarOtrosProductosEnStock, 3 units of product 7 are
    ''' requested from the origin deposito. Otherwise the three selected units are kept only if they
    ''' are in stock there. If fewer than cantidad remain, an exception stops processing before that
    ''' product gets any line or movement. Products processed earlier keep theirs.
    ''' </summary>
    Private Sub ProcesarProductosStock(DepositoOrigen As deposito,
                                       DepositoDestino As deposito,
                                       buscarOtrosProductosEnStock As Boolean)

        For Each pstk In (From p In lst_ProductoStk
                         Group By p.producto_id
                         Into Group
                         ).Select(Function(x) New With {.lstPS = x.Group.ToList, .cantidad = x.Group.Count, .id = x.Group.First.producto_id, .descripcion = x.Group.First.Producto.vCodDesc}).ToList

            ' A local list deliberately shadows the lst_ProductoStk property, so filtering here
            ' never alters the caller's selection.
            Dim lst_ProductoStk = New List(Of producto_stk)

            Dim desc = pstk.descripcion
            lst_ProductoStk.AddRange(pstk.lstPS)
            If buscarOtrosProductosEnStock Then
                lst_ProductoStk = producto_stk.BuscarListaProductoEnStockDeposito(pstk.id, DepositoOrigen.id, pstk.cantidad)

            Else
                ' The loop walks a copy (ToList), which is what allows Remove on the list itself
                ' during iteration.
                For Each s In (From p In lst_ProductoStk Select p).ToList
                    If Not s.isStock(DepositoOrigen) Then
                        lst_ProductoStk.Remove(s)
                    End If
                Next
            End If


            If lst_ProductoStk.Count < pstk.cantidad Then
                ' Example: cantidad 3 with 2 units found gives "No se encontraron 1 unidades del
                ' producto ...".
                Dim faltanProductos = pstk.cantidad - lst_ProductoStk.Count

                Dim msj As String = $"No se encontraron {faltanProductos} unidades del producto {desc}"

                If Not buscarOtrosProductosEnStock Then
                    ' Without a search, the message lists the ids of selected units that failed
                    ' the isStock check, so the user can spot them.
                    Dim lstPSVerificar = pstk.lstPS.FindAll(Function(x) Not lst_ProductoStk.Exists(Function(y) y.id = x.id))

                    msj &= $" - IDs: {String.Join(", ", (From x In lstPSVerificar Select x.id).ToList)}."
                Else
                    msj &= " y no hay mas stock en este depósito."
                End If

                Throw New Exception(msj)
            End If

            ' Each unit becomes its own remito line with cantidad 1, followed by an EGRESO
            ' movement at the origin and an INGRESO movement at the destination.
            For Each prodStk In lst_ProductoStk

                Dim movi As New movimiento

                Dim lineaRemito As New remito_linea
                With lineaRemito
                    .producto_stk_id = prodStk.id
                    .producto_id = prodStk.producto_id
                    .Producto_Stk = prodStk
                    .remito_id = Remito.id
                    .Remito = Remito
                    .deposito_origen_id = DepositoOrigen.id
                    .Deposito_Origen = DepositoOrigen
                    .deposito_destino_id = DepositoDestino.id
                    .Deposito_Destino = DepositoDestino
                    .cantidad = 1
                    .descripcion = prodStk.descripcion
                    .Insert(getConn, gettrn)
                End With

                ' Keeps the in-memory remito in step with the inserted lines.
                Remito.lst_RemitoLinea.Add(lineaRemito)

                With movi
                    .producto_stk_id = prodStk.id
                    ' The estado ids are looked up by name, so the "REPOSICION EGRESO" and
                    ' "REPOSICION INGRESO" states must exist.
                    .movimiento_estado_id = movimiento_estado.getIdEstado("REPOSICION EGRESO", "EGRESO")
                    .estado = "EGRESO"
                    .deposito_id = DepositoOrigen.id
                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    .remito_id = Remito.id
                    .factura_id = 0

                    .Insert(getConn, gettrn)

                    movi = New movimiento

                    .producto_stk_id = prodStk.id
                    .movimiento_estado_id = movimiento_estado.getIdEstado("REPOSICION INGRESO", "INGRESO")
                    .estado = "INGRESO"
                    .deposito_id = DepositoDestino.id
                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    .remito_id = Remito.id
                    .factura_id = 0

                    .Insert(getConn, gettrn)
                    ' IncrementarSegundos is called after the ingreso insert, once per unit.
                    .IncrementarSegundos(getConn, gettrn)
                End With
            Next
        Next
    End Sub

    ''' <summary>
    ''' Receives goods from the selected Proveedor. The header id returned by Insert is stored first
    ''' because every line and movement refers to it.
    ''' </summary>
    Public Sub PersistirRemitoIngreso()

        With Remito
            ' Inserto el remito
            ' Dejo el id en el objeto
            .id = .Insert(getConn, gettrn)

            ' Each line's remito_id is set from the new header before its own insert.
            For Each linea In .lst_RemitoLinea
                linea.remito_id = .id

                ' El producto llegaría con el id
                For i = 1 To linea.cantidad

                    ' The line's Producto_Stk is inserted once per unit of cantidad. Its
                    ' properties and an ingreso movement are written after each insert, using the
                    ' id then held by Producto_Stk.
                    linea.Producto_Stk.proveedor_id = Proveedor.id
                    linea.Producto_Stk.Insert(getConn, gettrn)

                    For Each ppstk In linea.Producto_Stk.lst_PropiedadProducto_stk
                        ppstk.producto_stk_id = linea.Producto_Stk.id
                        ppstk.fecha_hora = ClsVariablesSesion.Instancia.FechaHora
                        ppstk.Insert(getConn, gettrn)
                    Next

                    ' Genero el movimento para cada producto ingresado

                    Dim movi As New movimiento
                    movi.deposito_id = linea.deposito_destino_id
                    ' Movement state 1 is used directly here, with no lookup by name.
                    movi.movimiento_estado_id = 1   ' "Ingreso desde proveedor"
                    movi.producto_stk_id = linea.Producto_Stk.id
                    movi.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    movi.estado = "INGRESO"
                    movi.remito_id = .id
                    movi.Insert(getConn, gettrn)
                Next

                ' Inserto el Remito Linea
                linea.producto_stk_id = linea.Producto_Stk.id
                ' The line is inserted after the loop, so it carries the producto_stk id from the
                ' last unit insert. A line with cantidad 0 is inserted without any unit insert
                ' first.
                linea.Insert(getConn, gettrn)

                ' All three values come from the line's Producto_Stk and drive the price update,
                ' the COSTO BRUTO and UTILIDAD rows and the promotion discount.
                Dim precioSinIvaCalculado As Decimal = linea.Producto_Stk.precio
                Dim precioConIvaCalculado As Decimal = linea.Producto_Stk.vPrecioActualizado
                Dim precioCosto As Decimal = linea.Producto_Stk.costo

                ' HASTA AHORA NO ENTIENDO PARA QUE GUARDA EL PORCENTAJE DE UTILIDAD. HAY COSTO BRUTO Y FINAL Y EL PORCENTAJE QUE MODIFICA EL PRECIO
                Dim porcentajeUtilidad As Decimal = If(precioCosto = 0D, 0D, 100 * (precioSinIvaCalculado / precioCosto - 1))


                ' Every stock entry of the same product that FillListToActualizarPrecio returns
                ' gets the new precio, so older units follow the latest purchase price.
                For Each prodStkPrecio As producto_stk In producto_stk.FillListToActualizarPrecio(0, "", ClsVariablesSesion.Instancia.getConn, linea.Producto_Stk.producto_id)
                    prodStkPrecio.precio = precioSinIvaCalculado
                    prodStkPrecio.Update(getConn, gettrn)

                Next

                Dim prod = linea.Producto_Stk.Producto
                ' If no IVA row exists, one is added with importe 0. An existing IVA row is left
                ' unchanged.
                If (prod.lstProductoCalculo.Find(Function(x) x.Tipo_producto_calculo.tipo = "IVA")) Is Nothing Then
                    Dim prodcal = New producto_calculo

                    prodcal.importe = 0
                    prodcal.tipo_producto_calculo_id = ClsEnumerados.Instancia.lstTipoProductoCalculo.Find(Function(x) x.tipo = "IVA").id
                    prodcal.producto_id = prod.id
                    prodcal.empresa_id = ClsVariablesSesion.Instancia.Empresa.id
                    prod.lstProductoCalculo.Add(prodcal.Clone)
                End If

                ' The COSTO BRUTO row always ends up with the purchase cost, either as a new row
                ' or by updating the existing one.
                If (prod.lstProductoCalculo.Find(Function(x) x.Tipo_producto_calculo.tipo = "COSTO BRUTO")) Is Nothing Then
                    Dim prodcal = New producto_calculo

                    prodcal.importe = precioCosto
                    prodcal.tipo_producto_calculo_id = ClsEnumerados.Instancia.lstTipoProductoCalculo.Find(Function(x) x.tipo = "COSTO BRUTO").id
                    prodcal.producto_id = prod.id
                    prodcal.empresa_id = ClsVariablesSesion.Instancia.Empresa.id
                    prod.lstProductoCalculo.Add(prodcal.Clone)
                Else
                    Dim prodcal = prod.lstProductoCalculo.Find(Function(x) x.Tipo_producto_calculo.tipo = "COSTO BRUTO")
                    prodcal.importe = precioCosto
                End If

                ' The UTILIDAD row stores the markup over cost as a percentage. Example: precio
                ' 150 and costo 100 give 100 * (150 / 100 - 1) = 50. A costo of 0 gives 0 instead
                ' of dividing by zero.
                If (prod.lstProductoCalculo.Find(Function(x) x.Tipo_producto_calculo.tipo = "UTILIDAD")) Is Nothing Then
                    Dim prodcal = New producto_calculo

                    prodcal.importe = CType(porcentajeUtilidad, Decimal)
                    prodcal.tipo_producto_calculo_id = ClsEnumerados.Instancia.lstTipoProductoCalculo.Find(Function(x) x.tipo = "UTILIDAD").id
                    prodcal.producto_id = prod.id
                    prodcal.empresa_id = ClsVariablesSesion.Instancia.Empresa.id
                    prod.lstProductoCalculo.Add(prodcal.Clone)
                Else
                    Dim prodcal = prod.lstProductoCalculo.Find(Function(x) x.Tipo_producto_calculo.tipo = "UTILIDAD")
                    prodcal.importe = porcentajeUtilidad
                End If

                ' Writes the three calculation rows only when they differ from the stored ones.
                ActualizarProductosCalculos(linea.Producto_Stk.Producto, FechaHora)

                ' The wholesale promotion is the first entry of lstPromocion whose description
                ' contains "mayorista" in any case. With none, no promotion line is touched.
                If Not ClsEnumerados.Instancia.lstPromocion.Find(Function(x) x.descripcion.ToLower.Contains("mayorista")) Is Nothing Then
                    Dim promo = New promocion
                    promo = ClsEnumerados.Instancia.lstPromocion.Find(Function(x) x.descripcion.ToLower.Contains("mayorista"))
                    Dim promoLin = New promocion_linea
                    If promocion_linea.FillListByProductoEmpresaSesionPromocion(linea.Producto_Stk.producto_id, promo.id, getConn).Count <> 0 Then
                        promoLin = promocion_linea.FillListByProductoEmpresaSesionPromocion(linea.Producto_Stk.producto_id, promo.id, getConn).First
                        ' The discount is precio minus vPrecioActualizado. Example: 100 and 121
                        ' give -21.
                        promoLin.descuento = precioSinIvaCalculado - precioConIvaCalculado
                        promoLin.Update(getConn, gettrn)
                    Else
                        ' With no line yet for this product and promotion, a new IMPORTE-type line
                        ' is inserted.
                        promoLin.promocion_id = promo.id
                        promoLin.producto_id = linea.Producto_Stk.producto_id
                        promoLin.descripcion = linea.Producto_Stk.Producto.descripcion
                        promoLin.descuento = precioSinIvaCalculado - precioConIvaCalculado
                        promoLin.tipo = "IMPORTE"
                        promoLin.Insert(getConn, gettrn)
                    End If
                End If

            Next

        End With

    End Sub

    ''' <summary>
    ''' Compares the product's in-memory calculation rows with the stored ones. On any difference,
    ''' each stored row is copied to producto_calculo_historico and deleted for every empresa. Then
    ''' every in-memory row is inserted for every empresa with the same fechaHora.
    ''' </summary>
    Private Sub ActualizarProductosCalculos(prod As producto, fechaHora As Date)
        Dim lst_CalculoEmpresa = New List(Of producto_calculo)
        ' Reads the stored rows used for the comparison and for the history copy.
        lst_CalculoEmpresa = producto_calculo.FillListByProductoEmpresaSesion(prod.id, getConn, 0)
        Dim costo = prod.lstProductoCalculo.Select(Function(pc) pc.importe).Sum
        ' The rows are replaced when the total, the count or any single entry (type and importe)
        ' differs from the stored rows.
        If costo <> lst_CalculoEmpresa.Select(Function(pc) pc.importe).Sum OrElse
            prod.lstProductoCalculo.Count <> lst_CalculoEmpresa.Count OrElse
            prod.lstProductoCalculo.Any(Function(pc) Not lst_CalculoEmpresa.Exists(Function(x) x.tipo_producto_calculo_id = pc.tipo_producto_calculo_id AndAlso x.importe = pc.importe)) Then
            For Each calc In lst_CalculoEmpresa
                Dim prodHistorico = New producto_calculo_historico
                With prodHistorico
                    .producto_id = calc.producto_id
                    .tipo_producto_calculo_id = calc.tipo_producto_calculo_id
                    .importe = calc.importe
                    .fechahora = fechaHora
                End With

                ' En todas las empresas
                For Each empresa In ClsEnumerados.Instancia.Empresas
                    ' Each stored row gets one history insert per empresa.
                    prodHistorico.empresa_id = empresa.id
                    prodHistorico.Insert(getConn, gettrn)

                    ' calc.empresa_id is changed before each Delete, so the delete addresses that
                    ' empresa's copy of the row.
                    calc.empresa_id = empresa.id
                    calc.Delete(getConn, gettrn)
                Next

            Next

            For Each pc In prod.lstProductoCalculo
                ' En todas las empresas
                For Each empresa In ClsEnumerados.Instancia.Empresas
                    ' The same object is reused for each empresa; only empresa_id and fechahora
                    ' change between inserts.
                    pc.empresa_id = empresa.id
                    pc.fechahora = fechaHora
                    pc.Insert(getConn, gettrn)
                Next

            Next

        End If

    End Sub
#End Region

End Class
