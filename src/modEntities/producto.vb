Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A product of the catalogue. Its prices are the producto_calculo rows of the company (PRECIO
    ''' VENTA, MAYORISTA, IVA, COSTO BRUTO, UTILIDAD); es_producto_stk products are sold by unit
    ''' (producto_stk), the others by quantity (producto_cantidad). A deleted product keeps its row
    ''' with baja set (1900-01-01 means active).
    ''' </summary>
    Public Class producto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""
        Public Property marca_id As Integer
        Public Property cod_bar As String = ""
        Public Property cod_bar_proveedor As String = ""
        Public Property detalles As String = ""
        Public Property stockminimo As Integer
        Public Property garantia As Integer
        Public Property rubro_id As Integer
        Public Property padre_producto_id As Integer
        Public Property proveedor_id As Integer
        Public Property es_producto_stk As Boolean = True
        Public Property es_combo As Boolean
        Public Property baja As Date = New Date(1900, 1, 1)

        ''' <summary>The latest units of the products of a search, set by the search so v_UltimoProductoStock needn't query.</summary>
        Public Shared Property lstUltimosProdStock As List(Of producto_stk)

#Region "Relaciones"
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

        ''' <summary>The brand (the name the product screens use for Marca).</summary>
        Public ReadOnly Property MarKa As marca
            Get
                Return Marca
            End Get
        End Property

        Private _Rubro As rubro
        Public Property Rubro As rubro
            Get
                Return FilaRelacionada(_Rubro, rubro_id)
            End Get
            Set(value As rubro)
                _Rubro = value
                rubro_id = If(value Is Nothing, 0, value.id)
            End Set
        End Property

        Private _PadreProducto As producto
        Public ReadOnly Property PadreProducto As producto
            Get
                Return FilaRelacionada(_PadreProducto, padre_producto_id)
            End Get
        End Property

        Private _lst_HijoProducto As List(Of producto)
        ''' <summary>The products made from this one (its fractions, or the parts of a combo).</summary>
        Public Property lst_HijoProducto As List(Of producto)
            Get
                Return FilasRelacionadas(_lst_HijoProducto, "SELECT * FROM producto WHERE padre_producto_id=@p0 AND id<>@p0 ORDER BY descripcion", id)
            End Get
            Set(value As List(Of producto))
                _lst_HijoProducto = value
            End Set
        End Property

        ''' <summary>The products that make up a combo.</summary>
        Public ReadOnly Property Combo As List(Of producto)
            Get
                Return lst_HijoProducto
            End Get
        End Property

        Private _lst_Foto As List(Of foto)
        Public Property lst_Foto As List(Of foto)
            Get
                Return FilasRelacionadas(_lst_Foto, "SELECT * FROM foto WHERE producto_id=@p0", id)
            End Get
            Set(value As List(Of foto))
                _lst_Foto = value
            End Set
        End Property

        Private _lst_Producto_stk As List(Of producto_stk)
        Public Property lst_Producto_stk As List(Of producto_stk)
            Get
                Return FilasRelacionadas(_lst_Producto_stk, "SELECT * FROM producto_stk WHERE producto_id=@p0 ORDER BY id", id)
            End Get
            Set(value As List(Of producto_stk))
                _lst_Producto_stk = value
            End Set
        End Property

        Private _lst_Promocion_linea As List(Of promocion_linea)
        Public Property lst_Promocion_linea As List(Of promocion_linea)
            Get
                Return FilasRelacionadas(_lst_Promocion_linea, "SELECT * FROM promocion_linea WHERE producto_id=@p0", id)
            End Get
            Set(value As List(Of promocion_linea))
                _lst_Promocion_linea = value
            End Set
        End Property

        Private _lst_PropiedadProducto As List(Of propiedad_producto)
        Public Property lst_PropiedadProducto As List(Of propiedad_producto)
            Get
                Return FilasRelacionadas(_lst_PropiedadProducto, "SELECT * FROM propiedad_producto WHERE producto_id=@p0", id)
            End Get
            Set(value As List(Of propiedad_producto))
                _lst_PropiedadProducto = value
            End Set
        End Property

        Private _lstProductoCalculo As List(Of producto_calculo)
        ''' <summary>The price components of the product for the session's company.</summary>
        Public Property lstProductoCalculo As List(Of producto_calculo)
            Get
                If _lstProductoCalculo Is Nothing Then _lstProductoCalculo = producto_calculo.FillListByProductoEmpresaSesion(id, Nothing, 0)
                Return _lstProductoCalculo
            End Get
            Set(value As List(Of producto_calculo))
                _lstProductoCalculo = value
            End Set
        End Property
#End Region

#Region "Calculados"
        ''' <summary>"descripcion (marca)".</summary>
        Public ReadOnly Property DescMarc As String
            Get
                If marca_id = 0 Then Return descripcion
                Return descripcion & " (" & Marca.descripcion & ")"
            End Get
        End Property

        Public ReadOnly Property vCodDesc As String
            Get
                Return (cod_bar & " - " & descripcion).Trim(" "c, "-"c)
            End Get
        End Property

        Public ReadOnly Property v_EsCombo As Boolean
            Get
                Return es_combo
            End Get
        End Property

        ''' <summary>The quantity to put into the destination deposit when the parent is split (FraccionarProductos).</summary>
        Public Property v_Ingresar As Decimal

        ''' <summary>The new sale and wholesale prices read from a price sheet, 0 when unchanged.</summary>
        Public Property v_PrecioModificado As Decimal
        Public Property v_PrecioMayoristaModificado As Decimal

        Public ReadOnly Property v_Precio As Decimal
            Get
                Return ObtenerPrecioVta(lstProductoCalculo)
            End Get
        End Property

        ''' <summary>The MAYORISTA price component, or else the sale price less the discount of the Mayorista promotion; 0 when neither.</summary>
        Public ReadOnly Property v_PrecioMayorista As Decimal
            Get
                Dim pc = ImporteCalculo(lstProductoCalculo, "MAYORISTA")
                If pc > 0 Then Return pc
                Dim linea = lst_Promocion_linea.Find(Function(l) l.Promocion.descripcion.ToLower.Contains("mayorista"))
                If linea Is Nothing Then Return 0
                Return ObtenerPrecioVta(lstProductoCalculo) - linea.descuento
            End Get
        End Property

        ''' <summary>The latest stock unit of the product, Nothing when it has none.</summary>
        Public ReadOnly Property v_UltimoProductoStock As producto_stk
            Get
                If lstUltimosProdStock IsNot Nothing Then
                    Dim ps = lstUltimosProdStock.Find(Function(x) x.producto_id = id)
                    If ps IsNot Nothing Then Return ps
                End If
                If id = 0 Then Return Nothing
                Return producto_stk.BuscarUltimosProductoStockByIds(New List(Of Integer) From {id}).FirstOrDefault
            End Get
        End Property

        ''' <summary>The quantities of the product in the deposits of the session's branch.</summary>
        Public ReadOnly Property v_lstProductoCantidadSucursal As List(Of producto_cantidad)
            Get
                Return ListaSQL(Of producto_cantidad)(Nothing, "SELECT pc.* FROM producto_cantidad pc JOIN deposito d ON d.id=pc.deposito_id JOIN sector s ON s.id=d.sector_id " &
                                                      "WHERE pc.producto_id=@p0 AND s.sucursal_id=@p1", id, ClsVariablesSesion.Instancia.Sucursal.id)
            End Get
        End Property

        ''' <summary>The kind of the additional IVA of the product (adicional TIPO IVA ADIC), "" when none.</summary>
        Public ReadOnly Property vTipoIvaAdic As String
            Get
                Return getAdicional("TIPO IVA ADIC")
            End Get
        End Property
#End Region

#Region "Precios"
        ''' <summary>The importe of the component of that tipo in the list, 0 when missing.</summary>
        Friend Shared Function ImporteCalculo(ByVal lst As List(Of producto_calculo), ByVal tipo As String) As Decimal
            If lst Is Nothing Then Return 0
            Dim c = lst.Find(Function(x) x.Tipo_producto_calculo.tipo = tipo)
            Return If(c Is Nothing, 0D, c.importe)
        End Function

        ''' <summary>
        ''' The sale price: the PRECIO VENTA component, or else COSTO BRUTO plus UTILIDAD % plus IVA %
        ''' (100 with 50 % and 21 % gives 181.50); 0 when there is neither.
        ''' </summary>
        Public Function ObtenerPrecioVta(ByVal lst As List(Of producto_calculo)) As Decimal
            Dim precio = ImporteCalculo(lst, "PRECIO VENTA")
            If precio > 0 Then Return precio
            Dim costo = ImporteCalculo(lst, "COSTO BRUTO")
            If costo <= 0 Then Return 0
            Return Math.Round(costo * (1 + ImporteCalculo(lst, "UTILIDAD") / 100) * (1 + ImporteCalculo(lst, "IVA") / 100), 2)
        End Function

        ''' <summary>The sale price of the product for a customer.</summary>
        Public Function ObtenerPrecioVtaCliente(ByVal lst As List(Of producto_calculo), ByVal cliente As Object) As Decimal
            Return ObtenerPrecioVta(lst)
        End Function

        ''' <summary>The current sale price of the product given (of this one when Nothing).</summary>
        Public Function ObtenerPrecioActual(ByVal prod As producto, Optional ByVal empresa_id As Integer = 0) As Decimal
            If prod Is Nothing Then prod = Me
            If empresa_id = 0 Then Return prod.ObtenerPrecioVta(prod.lstProductoCalculo)
            Return prod.ObtenerPrecioVta(producto_calculo.FillListByProductoIds(New List(Of Integer) From {prod.id}, Nothing, empresa_id))
        End Function

        ''' <summary>The IVA rate (%) of the product: its IVA component, or the default rate when it has none and porDefecto is set.</summary>
        Public Function ObtenerIVA(ByVal lst As List(Of producto_calculo), Optional ByVal porDefecto As Boolean = False, Optional ByVal moneda_id As Integer = 0,
                                   Optional ByVal fecha As Date = Nothing, Optional ByVal empresa_id As Integer = 0, Optional ByVal tipo_iva_id As Integer = 0) As Decimal
            Dim iva = ImporteCalculo(lst, "IVA")
            If iva = 0 AndAlso porDefecto Then iva = CDec(Val(parametro.GetValor("IVA POR DEFECTO", "21", "Alícuota de IVA de los productos que no la indican")))
            Return iva
        End Function

        ''' <summary>The names of the brands, ordered.</summary>
        Public Function getMarcas() As List(Of String)
            Return ListaSQL(Of marca)(Nothing, "SELECT * FROM marca ORDER BY descripcion").Select(Function(m) m.descripcion).ToList
        End Function
#End Region

#Region "Búsquedas"
        Public Function FillByproducto(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return FillBy(id, conn)
        End Function

        Public Function FillproductoByCodBar(ByVal cod_bar As String, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return CargarSQL(conn, "SELECT * FROM producto WHERE cod_bar=@p0 ORDER BY id LIMIT 1", cod_bar)
        End Function

        Public Function FillproductoByCodProveedor(ByVal cod_bar_proveedor As String, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return CargarSQL(conn, "SELECT * FROM producto WHERE cod_bar_proveedor=@p0 ORDER BY id LIMIT 1", cod_bar_proveedor)
        End Function

        ''' <summary>
        ''' The product search. Texts match any part (cod exactly or as a part); ids at 0 and empty
        ''' texts don't filter. blacklist and rubros are lists of ids ("4,9"); baja 0 keeps the active
        ''' products only, any other value takes the deleted ones too. conPadre keeps the products
        ''' that have a parent; esProductoStk the ones sold by unit; limite caps the rows.
        ''' </summary>
        Public Shared Function FillListByFilter(ByVal conn As MySqlConnection, Optional ByVal desc As String = "", Optional ByVal cod As String = "",
                                                Optional ByVal codProv As String = "", Optional ByVal rubro_id As Integer = 0, Optional ByVal blacklist As String = "",
                                                Optional ByVal rubro As rubro = Nothing, Optional ByVal rubros As String = "", Optional ByVal baja As Integer = 0,
                                                Optional ByVal marca_id As Integer = 0, Optional ByVal conPadre As Boolean = False, Optional ByVal proveedor_id As Integer = 0,
                                                Optional ByVal soloCombos As Boolean = False, Optional ByVal esProductoStk As Boolean = False, Optional ByVal marca As marca = Nothing,
                                                Optional ByVal bajaDesde As Date = Nothing, Optional ByVal soloBajas As Boolean = False, Optional ByVal proveedor As proveedor = Nothing,
                                                Optional ByVal bajaHasta As Date = Nothing, Optional ByVal detalles As String = "", Optional ByVal padre_producto_id As Integer = 0,
                                                Optional ByVal marcaDescripcion As String = "", Optional ByVal soloConStock As Boolean = False, Optional ByVal ids As List(Of Integer) = Nothing,
                                                Optional ByVal lstRubros As List(Of rubro) = Nothing, Optional ByVal limite As Integer = 0) As List(Of producto)
            If rubro IsNot Nothing AndAlso rubro.id > 0 AndAlso rubro_id = 0 Then rubro_id = rubro.id
            If marca IsNot Nothing AndAlso marca_id = 0 Then marca_id = marca.id
            If proveedor IsNot Nothing AndAlso proveedor_id = 0 Then proveedor_id = proveedor.id
            Dim black = producto_stk.ListaIds(blacklist)
            Dim idsRubros = producto_stk.ListaIds(rubros)
            If lstRubros IsNot Nothing Then idsRubros.AddRange(lstRubros.Select(Function(r) r.id))
            Dim sql = "SELECT p.* FROM producto p LEFT JOIN marca ma ON ma.id=p.marca_id " &
                      "WHERE IFNULL(p.descripcion,'') LIKE @p0 AND (@p1='' OR p.cod_bar=@p1 OR p.cod_bar LIKE @p2) AND (@p3='' OR p.cod_bar_proveedor=@p3 OR p.cod_bar_proveedor LIKE @p4) " &
                      "AND (@p5=0 OR p.rubro_id=@p5) AND p.id NOT IN (@p6) AND (@p7=0 OR p.rubro_id IN (@p8)) " &
                      "AND (@p9<>0 OR p.baja IS NULL OR p.baja<='1900-01-01') AND (@p10=0 OR p.baja>'1900-01-01') " &
                      "AND (@p11 IS NULL OR p.baja>=@p11) AND (@p12 IS NULL OR p.baja<=@p12) " &
                      "AND (@p13=0 OR p.marca_id=@p13) AND (@p14=0 OR p.padre_producto_id>0) AND (@p15=0 OR p.proveedor_id=@p15) " &
                      "AND (@p16=0 OR p.es_combo=1) AND (@p17=0 OR p.es_producto_stk=1) AND IFNULL(p.detalles,'') LIKE @p18 " &
                      "AND (@p19=0 OR p.padre_producto_id=@p19) AND IFNULL(ma.descripcion,'') LIKE @p20 " &
                      "AND (@p21=0 OR p.id IN (SELECT ps.producto_id FROM producto_stk ps JOIN stock_actual sa ON sa.producto_stk_id=ps.id)) " &
                      "AND (@p22=0 OR p.id IN (@p23)) ORDER BY p.descripcion, p.id"
            If limite > 0 Then sql &= " LIMIT " & CInt(limite)
            Return ListaSQL(Of producto)(conn, sql, "%" & If(desc, "") & "%", If(cod, ""), "%" & If(cod, "") & "%", If(codProv, ""), "%" & If(codProv, "") & "%",
                                         rubro_id, If(black.Count = 0, New List(Of Integer) From {0}, black), idsRubros.Count, idsRubros,
                                         baja, If(soloBajas, 1, 0), If(bajaDesde = Date.MinValue, Nothing, CObj(bajaDesde)), If(bajaHasta = Date.MinValue, Nothing, CObj(bajaHasta)),
                                         marca_id, If(conPadre, 1, 0), proveedor_id, If(soloCombos, 1, 0), If(esProductoStk, 1, 0), "%" & If(detalles, "") & "%",
                                         padre_producto_id, "%" & If(marcaDescripcion, "") & "%", If(soloConStock, 1, 0), If(ids Is Nothing, 0, 1), If(ids, New List(Of Integer)))
        End Function

        ''' <summary>The same search keyed by rubro, brand and supplier objects (ids at 0 and Nothing don't filter).</summary>
        Public Shared Function FillListByFilter(ByVal conn As MySqlConnection, ByVal rubro As rubro, ByVal marca As marca, ByVal desc As String, ByVal cod As String,
                                                ByVal codProv As String, ByVal proveedor As proveedor, ByVal rubro_id As Integer, ByVal marca_id As Integer,
                                                ByVal incluirBajas As Boolean, ByVal blacklist As String, ByVal conPadre As Boolean, ByVal ids As List(Of Integer),
                                                ByVal limite As Integer) As List(Of producto)
            Return FillListByFilter(conn, desc, cod, codProv, rubro_id, blacklist, rubro, "", If(incluirBajas, 1, 0), marca_id, conPadre, 0, False, False, marca,
                                    Date.MinValue, False, proveedor, Date.MinValue, "", 0, "", False, ids, Nothing, limite)
        End Function
#End Region

        Public Overrides Function ToString() As String
            Return descripcion
        End Function
    End Class
End Namespace
