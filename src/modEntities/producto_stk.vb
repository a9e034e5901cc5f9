Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A stock unit of a product: one physical item with its own id (printed on its label), price
    ''' and cost. Where it stands comes from its movements (view stock_actual); cantidad is filled by
    ''' the searches (1 or 0 for a unit in stock or not, the number of units for a grouped row).
    ''' </summary>
    Public Class producto_stk
        Inherits EntidadBase

        ''' <summary>
        ''' The unit's key. The stock_actual, movimiento, costo_material, factura_linea and
        ''' remito_linea rows point to it through producto_stk_id, and Listar uses it to match each
        ''' row of a search with its deposit.
        ''' </summary>
        Public Property id As Integer
        ''' <summary>
        ''' The product the unit belongs to. Producto, the price properties and lst_Promocion_linea
        ''' all go through it, and the grouped stock search groups on it.
        ''' </summary>
        Public Property producto_id As Integer
        ''' <summary>
        ''' The description and codes are the unit's own. v_CodigoBarra uses the product's cod_bar
        ''' only when this cod_bar is empty, and the stock search matches the codes of the unit or
        ''' of its product.
        ''' </summary>
        Public Property descripcion As String = ""
        Public Property marca_id As Integer
        Public Property cod_bar As String = ""
        Public Property cod_bar_proveedor As String = ""
        Public Property detalles As String = ""
        Public Property stockminimo As Integer
        Public Property garantia As Integer
        Public Property rubro_id As Integer
        Public Property proveedor_id As Integer
        ''' <summary>
        ''' The unit's own price. vPrecioVta uses it only when the product's components give no sale
        ''' price, and vPrecioActualizado adds IVA to it. UpdatePrecio rewrites it for unsold units,
        ''' and FillListByParameters keeps only the rows whose precio is at least precioMinimo.
        ''' </summary>
        Public Property precio As Decimal
        Public Property costo As Decimal
        Public Property utilidad As Decimal
        ''' <summary>
        ''' A sold unit keeps its row. BuscarListaProductoEnStockDeposito, the branch search of
        ''' FillListByProducto, FillListToActualizarPrecio and UpdatePrecio all skip units with
        ''' vendido set.
        ''' </summary>
        Public Property vendido As Boolean
        ''' <summary>
        ''' The searches select a column aliased cantidad: 0 or 1 per unit, or COUNT(*) per grouped
        ''' row. A unit built in code starts at 1.
        ''' </summary>
        Public Property cantidad As Integer = 1
        ''' <summary>
        ''' Defaults to ClsMain.FechaHora when the object is built. The desde and hasta bounds of
        ''' FillListByParameters compare against this column.
        ''' </summary>
        Public Property fecha_hora As Date = ClsMain.FechaHora

#Region "Relaciones"
        Private _Producto As producto
        ''' <summary>
        ''' Setting Nothing replaces the cached product but leaves producto_id unchanged. Marca's
        ''' setter, by contrast, resets its id to 0.
        ''' </summary>
        Public Property Producto As producto
            Get
                Return FilaRelacionada(_Producto, producto_id)
            End Get
            Set(value As producto)
                _Producto = value
                If value IsNot Nothing Then producto_id = value.id
            End Set
        End Property

        Private _Marca As marca
        Public Property Marca As marca
            Get
                Return FilaRelacionada(_Marca, marca_id)
            End Get
            Set(value As marca)
                _Marca = value
                marca_id = If(value Is Nothing, 0, value.id)
            End Set
        End Property

        Private _Rubro As rubro
        Public ReadOnly Property Rubro As rubro
            Get
                Return FilaRelacionada(_Rubro, rubro_id)
            End Get
        End Property

        Private _Proveedor As proveedor
        Public Property Proveedor As proveedor
            Get
                Return FilaRelacionada(_Proveedor, proveedor_id)
            End Get
            Set(value As proveedor)
                _Proveedor = value
            End Set
        End Property

        Private _lst_Movimiento As List(Of movimiento)
        ''' <summary>Every movement of the unit, oldest first.</summary>
        Public Property lst_Movimiento As List(Of movimiento)
            Get
                ' FillListByParameters with conMovimientos fills this from one query for all of
                ' its rows, so the getter's per-unit query is not needed there.
                Return FilasRelacionadas(_lst_Movimiento, "SELECT * FROM movimiento WHERE producto_stk_id=@p0 ORDER BY fechahora, id", id)
            End Get
            Set(value As List(Of movimiento))
                _lst_Movimiento = value
            End Set
        End Property

        Private _lst_CostoMaterial As List(Of costo_material)
        Public Property lst_CostoMaterial As List(Of costo_material)
            Get
                ' FillListByParameters with conCosto fills this in one batch for all of its rows.
                Return FilasRelacionadas(_lst_CostoMaterial, "SELECT * FROM costo_material WHERE producto_stk_id=@p0", id)
            End Get
            Set(value As List(Of costo_material))
                _lst_CostoMaterial = value
            End Set
        End Property

        Private _lst_Promocion_linea As List(Of promocion_linea)
        Public Property lst_Promocion_linea As List(Of promocion_linea)
            Get
                ' Keyed by producto_id, not by the unit's id, so all units of one product see the
                ' same promotion lines. conPromociones loads them in one batch.
                Return FilasRelacionadas(_lst_Promocion_linea, "SELECT * FROM promocion_linea WHERE producto_id=@p0", producto_id)
            End Get
            Set(value As List(Of promocion_linea))
                _lst_Promocion_linea = value
            End Set
        End Property

        Private _lst_PropiedadProducto_stk As List(Of propiedad_producto_stk)
        Public Property lst_PropiedadProducto_stk As List(Of propiedad_producto_stk)
            Get
                Return FilasRelacionadas(_lst_PropiedadProducto_stk, "SELECT * FROM propiedad_producto_stk WHERE producto_stk_id=@p0", id)
            End Get
            Set(value As List(Of propiedad_producto_stk))
                _lst_PropiedadProducto_stk = value
            End Set
        End Property

        Private _lstProductoCalculo As List(Of producto_calculo)
        ''' <summary>The price components of the unit's product for the session's company.</summary>
        Public Property lstProductoCalculo As List(Of producto_calculo)
            Get
                ' When nothing has been set, it takes the product's cached list, which loads the
                ' product first. A list set from outside, for example one fetched for many
                ' products at once, avoids that per-unit load.
                If _lstProductoCalculo Is Nothing Then _lstProductoCalculo = Producto.lstProductoCalculo
                Return _lstProductoCalculo
            End Get
            Set(value As List(Of producto_calculo))
                _lstProductoCalculo = value
            End Set
        End Property

        Private _factura_linea As List(Of factura_linea)
        ''' <summary>The invoice lines that sold the unit, the latest first.</summary>
        Public ReadOnly Property factura_linea As List(Of factura_linea)
            Get
                ' The newest line comes first, so FirstOrDefault gives the latest sale.
                Return FilasRelacionadas(_factura_linea, "SELECT * FROM factura_linea WHERE producto_stk_id=@p0 ORDER BY id DESC", id)
            End Get
        End Property
#End Region

#Region "Calculados"
        ''' <summary>
        ''' -1 means not read yet, and 0 means in no deposit. Listar sets the value for every row it
        ''' returns, so this getter only queries for units loaded some other way.
        ''' </summary>
        Private _v_deposito_id As Integer = -1
        ''' <summary>The deposit where the unit is in stock now, 0 when it is in none.</summary>
        Public Property v_deposito_id As Integer
            Get
                If _v_deposito_id < 0 Then
                    ' EscalarSQL gives Nothing when the unit has no stock_actual row, and that
                    ' becomes 0. The result is cached, so after moving the unit, set -1 to force a
                    ' fresh read.
                    Dim d = EscalarSQL(Nothing, Nothing, "SELECT deposito_id FROM stock_actual WHERE producto_stk_id=@p0", id)
                    _v_deposito_id = If(d Is Nothing, 0, CInt(d))
                End If
                Return _v_deposito_id
            End Get
            Set(value As Integer)
                _v_deposito_id = value
            End Set
        End Property

        Private _vDeposito As deposito
        Public ReadOnly Property v_Deposito As String
            Get
                ' Resolves the deposit from v_deposito_id, so it can trigger the stock_actual
                ' lookup when Listar has not set the id.
                Return FilaRelacionada(_vDeposito, v_deposito_id).nombre
            End Get
        End Property

        ''' <summary>The latest movement that put the unit in or out of a deposit.</summary>
        Public ReadOnly Property vUltimoMovimiento As movimiento
            Get
                ' Only movements whose state has the efecto INGRESO or EGRESO count. Ties on
                ' fechahora go to the highest id.
                Dim m = ListaSQL(Of movimiento)(Nothing, "SELECT m.* FROM movimiento m JOIN movimiento_estado e ON e.id=m.movimiento_estado_id " &
                                                "WHERE m.producto_stk_id=@p0 AND e.efecto IN ('INGRESO','EGRESO') ORDER BY m.fechahora DESC, m.id DESC LIMIT 1", id).FirstOrDefault
                ' With no such movement it returns a new movimiento with fechahora Date.MinValue
                ' instead of Nothing. Callers test fechahora against Date.MinValue to detect that
                ' case.
                Return If(m, New movimiento With {.fechahora = Date.MinValue})
            End Get
        End Property

        Public ReadOnly Property vUltimoDeposito As deposito
            Get
                ' Reads the latest in/out movement, not stock_actual as v_deposito_id does. The
                ' two can differ.
                Return vUltimoMovimiento.Deposito
            End Get
        End Property

        ''' <summary>
        ''' True when the unit is in stock: in the deposit given (a deposito or its id), or in any
        ''' deposit when none (or 0) is given.
        ''' </summary>
        Public Function isStock(Optional ByVal deposito As Object = Nothing) As Boolean
            ' The argument may be a deposito, a number or a numeric string. Anything else,
            ' including Nothing, leaves 0, which means any deposit.
            Dim depositoId As Integer = 0
            If TypeOf deposito Is deposito Then
                depositoId = DirectCast(deposito, deposito).id
            ElseIf deposito IsNot Nothing AndAlso IsNumeric(deposito) Then
                depositoId = CInt(deposito)
            End If
            ' Always queries stock_actual and ignores the cached v_deposito_id, so the answer
            ' follows the current stock. Example: for a unit in deposit 3, isStock(), isStock(3)
            ' and isStock("3") are True and isStock(5) is False.
            Dim d = EscalarSQL(Nothing, Nothing, "SELECT deposito_id FROM stock_actual WHERE producto_stk_id=@p0", id)
            If d Is Nothing Then Return False
            Return depositoId = 0 OrElse CInt(d) = depositoId
        End Function

        Public ReadOnly Property vCodDesc As String
            Get
                ' Trim drops spaces and dashes at both ends. An empty code gives " - Mouse", which
                ' becomes "Mouse", but a description ending in "-" also loses that dash.
                Return (v_CodigoBarra & " - " & descripcion).Trim(" "c, "-"c)
            End Get
        End Property

        Public ReadOnly Property v_CodigoBarra As String
            Get
                ' The unit's code wins; the product's code is used only when the unit's is Nothing
                ' or empty.
                If Not String.IsNullOrEmpty(cod_bar) Then Return cod_bar
                Return Producto.cod_bar
            End Get
        End Property

        Public ReadOnly Property v_Marca As String
            Get
                ' Uses the unit's marca_id, which can differ from the product's.
                Return Marca.descripcion
            End Get
        End Property

        Public ReadOnly Property v_EsCombo As Boolean
            Get
                ' Combo status is a property of the product, so every unit of it answers the same.
                Return Producto.v_EsCombo
            End Get
        End Property

        Public ReadOnly Property Combo As List(Of producto)
            Get
                Return Producto.Combo
            End Get
        End Property

        ''' <summary>The sale price of the unit's product, from its price components (the unit's price when it has none).</summary>
        Public ReadOnly Property vPrecioVta As Decimal
            Get
                ' Calls the product's ObtenerPrecioVta with the unit's component list: PRECIO
                ' VENTA, or else COSTO BRUTO with UTILIDAD and IVA. Example: with no components
                ' and precio 250, it gives 250.
                Dim p = Producto.ObtenerPrecioVta(lstProductoCalculo)
                Return If(p > 0, p, precio)
            End Get
        End Property

        Public ReadOnly Property v_PrecioPublico As Decimal
            Get
                Return vPrecioVta
            End Get
        End Property

        ''' <summary>The unit's price with the product's IVA added: precio 100 with IVA 21 gives 121.</summary>
        Public ReadOnly Property vPrecioActualizado As Decimal
            Get
                ' ObtenerIVA is called without porDefecto, so a product without an IVA component
                ' returns precio unchanged: 100 stays 100.
                Return Math.Round(precio * (1 + Producto.ObtenerIVA(lstProductoCalculo) / 100), 2)
            End Get
        End Property

        ''' <summary>The wholesale price stored as a MAYORISTA price component, 0 when there is none.</summary>
        Public ReadOnly Property VPrecioMayoristaPc As Decimal
            Get
                ' Unlike v_PrecioMayorista, this has no fallback to the Mayorista promotion.
                Return producto.ImporteCalculo(lstProductoCalculo, "MAYORISTA")
            End Get
        End Property

        Public ReadOnly Property v_PrecioMayorista As Decimal
            Get
                ' Delegates to the product, which reads its own components and promotion lines,
                ' not the lists cached on this unit.
                Return Producto.v_PrecioMayorista
            End Get
        End Property
#End Region

#Region "Búsquedas"
        ''' <summary>
        ''' The LEFT JOIN keeps the units with no stock_actual row, giving them cantidad 0. The
        ''' string ends in a space so callers can append JOIN or WHERE clauses.
        ''' </summary>
        Private Const SQL_UNIDAD As String = "SELECT ps.*, IF(sa.producto_stk_id IS NULL, 0, 1) AS cantidad FROM producto_stk ps LEFT JOIN stock_actual sa ON sa.producto_stk_id=ps.id "

        ''' <summary>The rows of the query, with the deposit where each stands.</summary>
        Private Shared Function Listar(ByVal conn As MySqlConnection, ByVal sql As String, ByVal ParamArray p() As Object) As List(Of producto_stk)
            ' The p array goes on to ListaSQL as it stands, so each @pN in sql maps to p(N).
            Dim l = ListaSQL(Of producto_stk)(conn, sql, p)
            If l.Count > 0 Then
                Dim deps As New Dictionary(Of Integer, Integer)
                ' A single query fetches the deposits of every row, instead of one query per unit
                ' through v_deposito_id. If a unit had several stock_actual rows, the last one
                ' read wins.
                For Each f In LeerSQL(conn, "SELECT producto_stk_id, deposito_id FROM stock_actual WHERE producto_stk_id IN (@p0)", l.Select(Function(x) x.id).Distinct.ToList)
                    deps(CInt(f("producto_stk_id"))) = CInt(f("deposito_id"))
                Next
                ' Units missing from stock_actual get 0, so their v_deposito_id never queries
                ' again.
                For Each ps In l
                    ps.v_deposito_id = If(deps.ContainsKey(ps.id), deps(ps.id), 0)
                Next
            End If
            Return l
        End Function

        ''' <summary>"4,9" → {4, 9}; blanks and non-numbers are skipped.</summary>
        Friend Shared Function ListaIds(ByVal texto As String) As List(Of Integer)
            ' Nothing and "" give an empty list. Duplicates are kept: " 4, x,,4" gives {4, 4}.
            Dim l As New List(Of Integer)
            If texto Is Nothing Then Return l
            For Each s In texto.Split(","c)
                Dim n As Integer
                If Integer.TryParse(s.Trim, n) Then l.Add(n)
            Next
            Return l
        End Function

        Public Shared Function FillListByIds(ByVal ids As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of producto_stk)
            ' The units come back in id order, each with its stock cantidad and deposit.
            Return Listar(conn, SQL_UNIDAD & "WHERE ps.id IN (@p0) ORDER BY ps.id", ids)
        End Function

        ''' <summary>The units on the lines of the remitos (of one product when producto_id is above 0).</summary>
        Public Shared Function FillListByRemitoIds(ByVal remitoIds As List(Of Integer), Optional ByVal producto_id As Integer = 0) As List(Of producto_stk)
            ' Units are matched through remito_linea.producto_stk_id. A producto_id of 0 leaves
            ' every product of the remitos.
            Return Listar(Nothing, SQL_UNIDAD & "WHERE ps.id IN (SELECT producto_stk_id FROM remito_linea WHERE remito_id IN (@p0)) AND (@p1=0 OR ps.producto_id=@p1) ORDER BY ps.id",
                          remitoIds, producto_id)
        End Function

        ''' <summary>Up to cantidad units of the product in stock in the deposit, the oldest first.</summary>
        Public Shared Function BuscarListaProductoEnStockDeposito(ByVal producto_id As Integer, ByVal deposito_id As Integer, ByVal cantidad As Integer) As List(Of producto_stk)
            ' Filtering on sa.deposito_id keeps only the units in stock, so every row has cantidad
            ' 1. Lowest ids come first, and cantidad caps the count through LIMIT.
            Return Listar(Nothing, SQL_UNIDAD & "WHERE ps.producto_id=@p0 AND sa.deposito_id=@p1 AND ps.vendido=0 ORDER BY ps.id LIMIT @p2",
                          producto_id, deposito_id, cantidad)
        End Function

        ''' <summary>The latest unit of each of the products.</summary>
        Public Shared Function BuscarUltimosProductoStockByIds(ByVal productoIds As List(Of Integer)) As List(Of producto_stk)
            ' MAX(id) per product picks the unit with the highest id. Products without units give
            ' no row. producto.v_UltimoProductoStock uses this for a single id.
            Return Listar(Nothing, SQL_UNIDAD & "WHERE ps.id IN (SELECT MAX(id) FROM producto_stk WHERE producto_id IN (@p0) GROUP BY producto_id)", productoIds)
        End Function

        ''' <summary>The unsold units of the product (of a supplier and within the rubros when given) whose price follows the product's.</summary>
        Public Shared Function FillListToActualizarPrecio(ByVal proveedor_id As Integer, ByVal rubros As String, ByVal conn As MySqlConnection, ByVal producto_id As Integer) As List(Of producto_stk)
            ' An empty rubros text gives a count of 0, which switches the rubro filter off. A
            ' producto_id or proveedor_id of 0 does the same for its own filter.
            Dim lstRubros = ListaIds(rubros)
            ' Uses ListaSQL rather than Listar, so v_deposito_id stays at -1 and reading it
            ' queries once per unit.
            Return ListaSQL(Of producto_stk)(conn, "SELECT * FROM producto_stk WHERE vendido=0 AND (@p0=0 OR producto_id=@p0) AND (@p1=0 OR proveedor_id=@p1) " &
                                             "AND (@p2=0 OR rubro_id IN (@p3))", producto_id, proveedor_id, lstRubros.Count, lstRubros)
        End Function

        ''' <summary>Sets the price of every unsold unit of the product.</summary>
        Public Shared Sub UpdatePrecio(ByVal precio As Decimal, ByVal producto_id As Integer, ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            ' Runs inside the caller's transaction. Sold units keep the price they had.
            EjecutarSQL(conn, trn, "UPDATE producto_stk SET precio=@p0 WHERE producto_id=@p1 AND vendido=0", precio, producto_id)
        End Sub

        ''' <summary>
        ''' The units of a product: all of them when sucursal_id is 0; otherwise the unsold ones in
        ''' stock in the branch whose description contains descripcion, leaving out the blacklist
        ''' ids ("4,9"), at most cantidad of them when it is above 0.
        ''' </summary>
        Public Function FillListByProducto(ByVal producto_id As Integer, Optional ByVal sucursal_id As Integer = 0, Optional ByVal descripcion As String = "",
                                           Optional ByVal cantidad As Integer = 0, Optional ByVal blacklist As String = "") As List(Of producto_stk)
            ' With no branch, the description, cantidad and blacklist arguments are ignored and
            ' every unit, sold or not, comes back.
            If sucursal_id = 0 Then Return Listar(Nothing, SQL_UNIDAD & "WHERE ps.producto_id=@p0 ORDER BY ps.id", producto_id)
            Dim black = ListaIds(blacklist)
            ' The inner JOIN on sa.deposito_id, following SQL_UNIDAD's LEFT JOIN, drops units that
            ' are in no deposit, so only stock in the branch remains.
            Dim sql = SQL_UNIDAD & "JOIN deposito d ON d.id=sa.deposito_id JOIN sector s ON s.id=d.sector_id " &
                      "WHERE ps.producto_id=@p0 AND s.sucursal_id=@p1 AND ps.vendido=0 AND IFNULL(ps.descripcion,'') LIKE @p2 AND ps.id NOT IN (@p3) ORDER BY ps.id"
            If cantidad > 0 Then sql &= " LIMIT " & CInt(cantidad)
            ' An empty blacklist is sent as {0} so that the NOT IN list is never empty. A Nothing
            ' descripcion concatenates as empty and gives "%%", which matches all.
            Return Listar(Nothing, sql, producto_id, sucursal_id, "%" & descripcion & "%", If(black.Count = 0, New List(Of Integer) From {0}, black))
        End Function

        ''' <summary>
        ''' The stock search. agrupado gives one row per product and deposit, cantidad being its
        ''' units; otherwise one row per unit (cantidad 1 in stock, 0 out of it). propio keeps the
        ''' units that are in stock in one of the company's deposits. Text filters match any part;
        ''' ids at 0 and empty texts don't filter. blacklist and rubros are lists of ids ("4,9");
        ''' producto_ids narrows to those products; vendido, when given, to sold or unsold units;
        ''' desde/hasta to the units created in that range.
        ''' </summary>
        Public Shared Function FillListByParameters(Optional ByVal agrupado As Boolean = False, Optional ByVal blacklist As String = "",
                                                    Optional ByVal marca As String = "", Optional ByVal codigo As String = "",
                                                    Optional ByVal rubros As String = "", Optional ByVal descripcion As String = "",
                                                    Optional ByVal sucursal_id As Integer = 0, Optional ByVal sector_id As Integer = 0,
                                                    Optional ByVal deposito_id As Integer = 0, Optional ByVal propio As Boolean = True,
                                                    Optional ByVal proveedor_id As Integer = 0, Optional ByVal detalle As String = "",
                                                    Optional ByVal conCosto As Boolean = False, Optional ByVal conPromociones As Boolean = False,
                                                    Optional ByVal rubro As rubro = Nothing, Optional ByVal codigoProveedor As String = "",
                                                    Optional ByVal producto_id As Integer = 0, Optional ByVal marca_id As Integer = 0,
                                                    Optional ByVal producto_ids As List(Of Integer) = Nothing, Optional ByVal vendido As Nullable(Of Boolean) = Nothing,
                                                    Optional ByVal proveedor As proveedor = Nothing, Optional ByVal conMovimientos As Boolean = False,
                                                    Optional ByVal deposito As deposito = Nothing, Optional ByVal desde As Date = Nothing,
                                                    Optional ByVal hasta As Date = Nothing, Optional ByVal soloSinStock As Boolean = False,
                                                    Optional ByVal producto_stk_id As Integer = 0, Optional ByVal soloCombos As Boolean = False,
                                                    Optional ByVal precioMinimo As Decimal = 0, Optional ByVal lstProductoStkIds As List(Of Integer) = Nothing,
                                                    Optional ByVal conn As MySqlConnection = Nothing) As List(Of producto_stk)
            ' An explicit rubros text wins. Otherwise the rubro's v_lstIdRubroHijos is used, which
            ' takes in its child rubros.
            If rubro IsNot Nothing AndAlso rubro.id > 0 AndAlso rubros = "" Then rubros = rubro.v_lstIdRubroHijos
            ' The object fills in an id only when the matching id argument is 0.
            If proveedor IsNot Nothing AndAlso proveedor_id = 0 Then proveedor_id = proveedor.id
            If deposito IsNot Nothing AndAlso deposito_id = 0 Then deposito_id = deposito.id
            Dim black = ListaIds(blacklist)
            Dim lstRubros = ListaIds(rubros)
            ' With agrupado, there is one row per product and deposit. Example: three units of
            ' product 7 in deposit 2 and one in deposit 5 give two rows, with cantidad 3 and 1.
            ' Units in no deposit group together under a NULL deposit. propio keeps only units in
            ' stock and soloSinStock only units out of it, so setting both returns nothing. codigo
            ' matches the unit's or the product's code, and detalle matches the description or
            ' detalles.
            Dim sql = "SELECT ps.*, " & If(agrupado, "COUNT(*)", "IF(sa.producto_stk_id IS NULL, 0, 1)") & " AS cantidad " &
                      "FROM producto_stk ps JOIN producto p ON p.id=ps.producto_id LEFT JOIN marca ma ON ma.id=p.marca_id " &
                      "LEFT JOIN stock_actual sa ON sa.producto_stk_id=ps.id LEFT JOIN deposito d ON d.id=sa.deposito_id LEFT JOIN sector s ON s.id=d.sector_id " &
                      "WHERE (@p0=0 OR sa.producto_stk_id IS NOT NULL) AND (@p1=0 OR sa.producto_stk_id IS NULL) AND ps.id NOT IN (@p2) " &
                      "AND (@p3='' OR ma.descripcion LIKE @p4) AND (@p5='' OR ps.cod_bar LIKE @p6 OR p.cod_bar LIKE @p6) " &
                      "AND (@p7=0 OR ps.rubro_id IN (@p8)) AND IFNULL(ps.descripcion,'') LIKE @p9 AND (@p10=0 OR s.sucursal_id=@p10) " &
                      "AND (@p11=0 OR d.sector_id=@p11) AND (@p12=0 OR sa.deposito_id=@p12) AND (@p13=0 OR ps.proveedor_id=@p13) " &
                      "AND (IFNULL(ps.descripcion,'') LIKE @p14 OR IFNULL(ps.detalles,'') LIKE @p14) AND (@p15='' OR ps.cod_bar_proveedor LIKE @p16 OR p.cod_bar_proveedor LIKE @p16) " &
                      "AND (@p17=0 OR ps.producto_id=@p17) AND (@p18=0 OR p.marca_id=@p18) AND (@p19=0 OR ps.producto_id IN (@p20)) " &
                      "AND (@p21 IS NULL OR ps.vendido=@p21) AND (@p22 IS NULL OR ps.fecha_hora>=@p22) AND (@p23 IS NULL OR ps.fecha_hora<=@p23) " &
                      "AND (@p24=0 OR ps.id=@p24) AND (@p25=0 OR p.es_combo=1) AND ps.precio>=@p26 AND (@p27=0 OR ps.id IN (@p28)) " &
                      If(agrupado, "GROUP BY ps.producto_id, sa.deposito_id ", "") & "ORDER BY ps.descripcion, ps.id"
            ' The arguments follow the @p numbers one by one, so a new filter must add its value
            ' at the same position. In a grouped row, Listar reads the deposit of the row's unit,
            ' which is the group's deposit.
            Dim lista = Listar(conn, sql, If(propio, 1, 0), If(soloSinStock, 1, 0), If(black.Count = 0, New List(Of Integer) From {0}, black),
                               If(marca, ""), "%" & marca & "%", If(codigo, ""), "%" & codigo & "%", lstRubros.Count, lstRubros, "%" & descripcion & "%",
                               sucursal_id, sector_id, deposito_id, proveedor_id, "%" & detalle & "%", If(codigoProveedor, ""), "%" & codigoProveedor & "%",
                               producto_id, marca_id, If(producto_ids Is Nothing, 0, 1), If(producto_ids, New List(Of Integer)),
                               If(vendido.HasValue, CObj(If(vendido.Value, 1, 0)), Nothing), If(desde = Date.MinValue, Nothing, CObj(desde)),
                               If(hasta = Date.MinValue, Nothing, CObj(hasta)), producto_stk_id, If(soloCombos, 1, 0), precioMinimo,
                               If(lstProductoStkIds Is Nothing, 0, 1), If(lstProductoStkIds, New List(Of Integer)))
            ' Each extra load is one query for all rows, split with FindAll. Every unit gets its
            ' own list, which is empty when it has none.
            If conMovimientos AndAlso lista.Count > 0 Then
                Dim movs = movimiento.FillListByProductoStkIds(lista.Select(Function(x) x.id).ToList, conn)
                For Each ps In lista
                    ps.lst_Movimiento = movs.FindAll(Function(m) m.producto_stk_id = ps.id)
                Next
            End If
            If conCosto AndAlso lista.Count > 0 Then
                Dim costos = costo_material.FillListByIds(lista.Select(Function(x) x.id).ToList, conn)
                For Each ps In lista
                    ps.lst_CostoMaterial = costos.FindAll(Function(c) c.producto_stk_id = ps.id)
                Next
            End If
            If conPromociones AndAlso lista.Count > 0 Then
                ' Promotions are fetched for the distinct product ids, so units of the same
                ' product receive the same lines.
                Dim promos = promocion_linea.FillListByProductoIds(lista.Select(Function(x) x.producto_id).Distinct.ToList, conn)
                For Each ps In lista
                    ps.lst_Promocion_linea = promos.FindAll(Function(c) c.producto_id = ps.producto_id)
                Next
            End If
            ' Units come ordered by description, then id, in both modes.
            Return lista
        End Function
#End Region
    End Class
End Namespace
