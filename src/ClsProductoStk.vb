' Keeps the stock-product state for stock screens. That state is one current stock record,
' material, rubro and supplier, plus several lazily created lists that the search and load methods
' fill. FindProductos_Stk is the main search. It builds a comma-separated id blacklist, resolves
' products by description or codes, loads their stock records, then attaches movements, material
' costs and promotion lines in bulk while a progress form is shown. BuscarConLectora runs that
' search and picks a single current record. GrillaSource and CargarProdStockCant read its results
' afterwards, and CargarProdStockCant also reuses the blacklist string the last search left in the
' field. The two bulk updates write over lst_ProductosStk inside one transaction opened by
' IniciarTrn.
Imports modFunciones.FuncUtiles
Imports modEntities
Imports modPermisos

''' <summary>Instancia del obj base manejando el stk del producto, movimientos, precios, etc. </summary>
Public Class ClsProductoStk
    Inherits ClsMain

    ''' <summary>
    ''' Comma-separated stock ids built by FindProductos_Stk and handed on by CargarProdStockCant;
    ''' an empty string means nothing is excluded.
    ''' </summary>
    Private blacklist As String = ""
    Private Property _Producto_Stk As producto_stk
    Private Property _Material As material
    Public Property _Rubro As rubro
    Private _proveedor As proveedor
    Private _UsuarioAutorizadoVerCostos As usuario_autorizado

    ''' <summary>
    ''' Like the other entity and list properties below, the getter creates an empty object on first
    ''' read, so reads never return Nothing; assigning Nothing only makes the next read create a
    ''' fresh empty object.
    ''' </summary>
    Public Property Proveedor As proveedor
        Get
            If _proveedor Is Nothing Then _proveedor = New proveedor
            Return _proveedor
        End Get
        Set(ByVal value As proveedor)
            _proveedor = value
        End Set
    End Property
    Public Property Material As material
        Get
            If _Material Is Nothing Then _Material = New material
            Return _Material
        End Get
        Set(ByVal value As material)
            _Material = value
        End Set
    End Property
    Public Property Producto_Stk As producto_stk
        Get
            If _Producto_Stk Is Nothing Then _Producto_Stk = New producto_stk
            Return _Producto_Stk
        End Get
        Set(ByVal value As producto_stk)
            _Producto_Stk = value
        End Set
    End Property
    Public Property Rubro As rubro
        Get
            If _Rubro Is Nothing Then _Rubro = New rubro
            Return _Rubro
        End Get
        Set(ByVal value As rubro)
            _Rubro = value
        End Set
    End Property
    ''' <summary>
    ''' The permission check runs on the first read only and its outcome is cached in
    ''' _UsuarioAutorizadoVerCostos; autorizado_id gets the session user id only when authorized, so
    ''' later permission or user changes are not seen by this instance.
    ''' </summary>
    Public ReadOnly Property AutorizadoVerCostos As Boolean
        Get
            If _UsuarioAutorizadoVerCostos Is Nothing Then
                _UsuarioAutorizadoVerCostos = New usuario_autorizado
                If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "VER_COSTOS_PRODUCTO_STK", True, "", "Creado dinamicamente, agregar descripcion") Then _UsuarioAutorizadoVerCostos.autorizado_id = ClsVariablesSesion.Instancia.Usuario.id
            End If
            Return _UsuarioAutorizadoVerCostos.autorizado_id > 0
        End Get
    End Property

    Private Property _lstMateriales As List(Of material)
    Private Property _lst_ProductosStk As List(Of producto_stk)
    Private Property _Rubros As List(Of rubro)
    Private Property _Productos_MiStk As List(Of producto_stk)
    Private Property _ProductosStk_Remito As List(Of producto_stk)
    Private Property _ProductosStk_Buscados As List(Of producto_stk)
    Private Property _lst_Movimiento As List(Of movimiento)
    Private _lst_sector As List(Of sector)
    Private _lst_deposito As List(Of deposito)
    Public Property lst_sector() As List(Of sector)
        Get
            If _lst_sector Is Nothing Then _lst_sector = New List(Of sector)
            Return _lst_sector
        End Get
        Set(ByVal value As List(Of sector))
            _lst_sector = value
        End Set
    End Property
    Public Property lst_deposito() As List(Of deposito)
        Get
            If _lst_deposito Is Nothing Then _lst_deposito = New List(Of deposito)
            Return _lst_deposito
        End Get
        Set(ByVal value As List(Of deposito))
            _lst_deposito = value
        End Set
    End Property
    Public Property lst_Movimiento() As List(Of movimiento)
        Get
            If _lst_Movimiento Is Nothing Then _lst_Movimiento = New List(Of movimiento)
            Return _lst_Movimiento
        End Get
        Set(ByVal value As List(Of movimiento))
            _lst_Movimiento = value
        End Set
    End Property
    Public Property ProductosStk_Buscados() As List(Of producto_stk)
        Get
            If _ProductosStk_Buscados Is Nothing Then _ProductosStk_Buscados = New List(Of producto_stk)
            Return _ProductosStk_Buscados
        End Get
        Set(ByVal value As List(Of producto_stk))
            _ProductosStk_Buscados = value
        End Set
    End Property
    Public Property ProductosStk_Remito() As List(Of producto_stk)
        Get
            If _ProductosStk_Remito Is Nothing Then _ProductosStk_Remito = New List(Of producto_stk)
            Return _ProductosStk_Remito
        End Get
        Set(ByVal value As List(Of producto_stk))
            _ProductosStk_Remito = value
        End Set
    End Property
    Public Property lst_ProductosStk() As List(Of producto_stk)
        Get
            If _lst_ProductosStk Is Nothing Then _lst_ProductosStk = New List(Of producto_stk)
            Return _lst_ProductosStk
        End Get
        Set(ByVal value As List(Of producto_stk))
            _lst_ProductosStk = value
        End Set
    End Property
    ''' <summary>
    ''' Reads always return the shared ClsEnumerados material list; Rubros below behaves the same
    ''' way with the shared rubro list.
    ''' </summary>
    Public Property lstMateriales As List(Of material)
        Get
            Return modEntities.ClsEnumerados.Instancia.lstMaterial
        End Get
        Set(ByVal value As List(Of material))
            _lstMateriales = value
        End Set
    End Property
    Public Property Rubros As List(Of rubro)
        Get
            Return ClsEnumerados.Instancia.lst_Rubro
        End Get
        Set(ByVal value As List(Of rubro))
            _Rubros = value
        End Set
    End Property

    ''' <summary>Devuelve la 'lista_stk_prods' según los parametros 'ListaPrecio' y 'mistk'</summary>
    Public Sub FindProductos_Stk(ListaPrecio As Boolean, mistk As Boolean, fornituras As Boolean, _
                                 Optional desc As String = "", Optional cod As String = "", _
                                 Optional codProv As String = "", _
                                 Optional blacklist_Prod_Stk As List(Of producto_stk) = Nothing, _
                                 Optional propio As Boolean = True, Optional sector As sector = Nothing, _
                                 Optional deposito As deposito = Nothing)
        ' Reset on every call so exclusions from an earlier search do not carry over into this
        ' one.
        blacklist = ""
        ' On a Nothing list, ?.Count yields Nothing and the comparison is treated as False, so no
        ' blacklist is built.
        If blacklist_Prod_Stk?.Count > 0 Then
            For Each Producto As producto_stk In blacklist_Prod_Stk
                ' Rows marked "D" are left out; with ids 4, 7 and 9 where 7 is "D", the loop gives
                ' "4,9," and the Remove below trims it to "4,9".
                If Producto.EstadoFila <> "D" Then blacklist &= Producto.id & ","
            Next
            If blacklist.Length > 0 Then blacklist = blacklist.Remove(blacklist.Length - 1, 1)
        End If
        ' Only changes the Rubro property from the "Rubro Repuestos" parameter; the queries below
        ' do not read it.
        If fornituras Then Me.Rubro.FillByrubro(modEntities.parametro.GetValor("Rubro Repuestos"), getConn)
        ' deposito_id and sector_id stay 0 when no deposito or sector is passed.
        Dim deposito_id As Integer = 0
        If deposito IsNot Nothing Then deposito_id = deposito.id
        Dim sector_id As Integer = 0
        If sector IsNot Nothing Then sector_id = sector.id
        ' The price-list branch ignores the text filters, blacklist, sector, deposito and propio,
        ' and filters by the session branch id only.
        If ListaPrecio Then
            ProductosStk_Buscados = producto_stk.FillListByParameters(True, , , , , , ClsVariablesSesion.Instancia.Sucursal.id)
        Else
            Dim Productos = New List(Of producto)
            ' Products are resolved first from desc, cod and codProv; their distinct ids then
            ' restrict the stock query below.
            Productos = producto.FillListByFilter(ClsVariablesSesion.Instancia.getConn, Nothing, Nothing, desc, cod, codProv, Nothing, 0, 0, False, "", False, Nothing, 0)
            ' A nonzero count converts to True. When nothing matches, ProductosStk_Buscados is
            ' left empty.
            If Productos.Count Then
                Dim bls As Boolean = False 'blacklisted
                ' mistk picks between the session branch id and 0 for the branch argument; the
                ' blacklist string built above is passed here.
                ProductosStk_Buscados = producto_stk.FillListByParameters(bls, blacklist, , , , ,
                                                                         IIf(mistk, ClsVariablesSesion.Instancia.Sucursal.id, 0),
                                                                         sector_id, deposito_id, propio, , , , , , , , , _
                                                                         (From p In Productos Select p.id).Distinct.ToList)
            Else
                ProductosStk_Buscados = New List(Of producto_stk)
            End If
        End If
        ' An empty result skips the progress form and all child loading.
        If ProductosStk_Buscados.Count > 0 Then
            Dim FPrg As New Form
            Dim PrgBar As New ProgressBar
            Dim PrgLbl As New Label
            FPrg = FormularioProgreso(PrgBar, PrgLbl)
            PrgBar.Maximum = ProductosStk_Buscados.Count
            FPrg.Show()

            Dim lst_movimientos As New List(Of movimiento)
            ' One bulk query per child type, keyed by the full id list, instead of one query per
            ' record; the results are split per record in the loop below.
            lst_movimientos = movimiento.FillListByProductoStkIds((From psk In ProductosStk_Buscados Select psk.id).ToList, ClsVariablesSesion.Instancia.getConn)
            Dim lst_costoMat As New List(Of costo_material)
            lst_costoMat = costo_material.FillListByIds((From psk In ProductosStk_Buscados Select psk.id).Distinct.ToList, getConn)
            Dim lst_promos As New List(Of promocion_linea)
            ' Promotions are fetched by producto_id, so stock records of the same product each
            ' receive their own filtered list of the same promotion lines.
            lst_promos = promocion_linea.FillListByProductoIds((From psk In ProductosStk_Buscados Select psk.producto_id).Distinct.ToList, getConn)

            For Each psk In ProductosStk_Buscados
                psk.lst_Movimiento = lst_movimientos.FindAll(Function(x) x.producto_stk_id = psk.id)
                psk.lst_CostoMaterial = lst_costoMat.FindAll(Function(x) x.producto_stk_id = psk.id)
                psk.lst_Promocion_linea = lst_promos.FindAll(Function(x) x.producto_id = psk.producto_id)
                PrgBar.Value += 1
                ' Math.Round rounds halves to even: record 1 of 8 gives 12.5 and shows 12%, record
                ' 3 of 8 gives 37.5 and shows 38%.
                PrgLbl.Text = "Cargando Productos: " & Math.Round((PrgBar.Value * 100) / PrgBar.Maximum, 0) & "%"

                ' Lets the progress form repaint between records; other pending UI events also run
                ' at this point.
                Application.DoEvents()
            Next

            FPrg.Close()
        End If
    End Sub

    ''' <summary>
    ''' A rubro is expanded to the id string of its child rubros; with no rubro the empty string is
    ''' passed.
    ''' </summary>
    Public Sub CargarGrilla(detalle As String, Rubro As rubro, sucursal__id As Integer, sector_id As Integer, deposito_id As Integer)
        Dim lst_rubrID As String = If(Rubro IsNot Nothing, Rubro.v_lstIdRubroHijos, "")
        lst_ProductosStk = producto_stk.FillListByParameters(True, "", "", "", lst_rubrID, "", sucursal__id, sector_id, deposito_id, True, 0, detalle)
    End Sub

    Public Sub CargarGrilla(desde As Date, hasta As Date, UsuarioId As Integer, DepositoId As Integer, motivo As String, estado As String)
        ' Only the start date is cut to midnight; hasta is passed with whatever time it carries.
        lst_Movimiento = movimiento.FillListByParameters(desde.Date, hasta, UsuarioId, DepositoId, motivo, estado, "", 0, 0)
    End Sub

    Public Sub CargarProdStockCant(cant As Integer)
        ' Appends instead of replacing. It uses the current Producto_Stk's producto_id, the
        ' session branch and the blacklist left by the last FindProductos_Stk.
        lst_ProductosStk.AddRange(Producto_Stk.FillListByProducto(Producto_Stk.producto_id, ClsVariablesSesion.Instancia.Sucursal.id, "", cant, blacklist))
    End Sub

    Public Function CargarComboProveedor() As List(Of String)
        Dim lst = New List(Of String)
        lst.Add("TODOS")
        lst.AddRange((From p In lst_ProductosStk Select p.Proveedor.razon_social).Distinct.ToList)
        Return lst
    End Function

    Public Function GetSucursales() As List(Of sucursal)
        Dim lst = New List(Of sucursal)
        Dim sucursal = New sucursal
        ' Placeholder entry at index 0; only its name is set.
        sucursal.nombre = "(TODAS)"
        lst.Add(sucursal)
        lst.AddRange(ClsEnumerados.Instancia.lst_Sucursal)
        Return lst
    End Function
    Public Function GetSectores(Optional sucursal As sucursal = Nothing) As List(Of sector)
        Dim lst = New List(Of sector)
        Dim sector = New sector
        sector.nombre = "(TODOS)"
        lst.Add(sector)

        ' Sectors are added only for a branch with a positive id, sorted by name; otherwise the
        ' list holds just the placeholder.
        If sucursal IsNot Nothing AndAlso sucursal.id > 0 Then
            lst.AddRange(From x In sucursal.lst_Sector
                         Order By x.nombre)
        End If
        Return lst
    End Function
    Public Function GetDepositos(Optional sector As sector = Nothing, Optional sucursal As sucursal = Nothing) As List(Of deposito)
        Dim lst = New List(Of deposito)
        Dim deposito = New deposito
        deposito.nombre = "(TODOS)"
        lst.Add(deposito)
        ' A selected sector takes precedence over the branch. Branch filtering matches deposits
        ' through dep.Sector.sucursal_id. With neither selected, only the placeholder is returned.
        If sector IsNot Nothing AndAlso sector.id > 0 Then
            lst.AddRange(From x In sector.lst_Deposito
                         Order By x.nombre)
        ElseIf sucursal IsNot Nothing AndAlso sucursal.id > 0 Then
            lst.AddRange(From dep In ClsEnumerados.Instancia.lst_Deposito Where dep.Sector.sucursal_id = sucursal.id _
                         Order By dep.nombre)
        End If

        Return lst
    End Function

    Public Sub BuscarConLectora(buscar As String, blacklist As List(Of producto_stk), depositoOrigen As deposito)
        ' A numeric input is searched as a code, anything else as a description. The test is made
        ' on the untrimmed text, but trimmed text is passed. Both calls restrict to the session
        ' branch.
        If IsNumeric(buscar) Then
            FindProductos_Stk(False, True, False, blacklist_Prod_Stk:=blacklist, cod:=buscar.Trim, deposito:=depositoOrigen)
        Else
            FindProductos_Stk(False, True, False, blacklist_Prod_Stk:=blacklist, desc:=buscar.Trim, deposito:=depositoOrigen)
        End If
        If ProductosStk_Buscados.Count > 0 Then
            ' A current record is set only when all hits share one producto_id. Three rows for
            ' product 12 give one group and the first row is chosen. Rows for products 12 and 15
            ' give Nothing.
            If (From p In ProductosStk_Buscados Group By p.producto_id
                Into Group Select Group.First).ToList.Count = 1 Then
                Producto_Stk = (From p In ProductosStk_Buscados Group By p.producto_id
                                Into Group Select Group.First).ToList.First
            Else
                Producto_Stk = Nothing
            End If
        Else
            Producto_Stk = Nothing
        End If
    End Sub

    Public Sub CargarProductos(rubro As rubro, marca As String)
        Dim lst_rubrID As String = If(rubro IsNot Nothing, rubro.v_lstIdRubroHijos, "")
        Dim proveedor__id As Integer
        If Proveedor IsNot Nothing Then proveedor__id = Proveedor.id
        ' Loads without the session-branch filter: branch, sector and deposito are 0, and the
        ' marca and rubro filters are applied.
        lst_ProductosStk = producto_stk.FillListByParameters(False, "", marca, "", lst_rubrID, "", 0, 0, 0, True, proveedor__id)
    End Sub

    Public Function ActualizarUtilidad(anteriorUtilidad As Decimal, nuevaUtilidad As Decimal) As Boolean
        IniciarTrn()
        Try
            ' Only records whose utilidad equals the old value exactly are changed. ToList
            ' snapshots them before any value is reassigned.
            For Each psStk As producto_stk In lst_ProductosStk.Where(Function(p) p.utilidad = anteriorUtilidad).ToList
                psStk.utilidad = nuevaUtilidad
                psStk.Update(getConn, gettrn)
            Next
            gettrn.Commit()
            MessageBox.Show("Se ha actualizado la utilidad de los productos.")
            Return True
        Catch ex As Exception
            ' Rollback undoes every database write of the batch, but utilidad values already
            ' assigned in memory keep the new value.
            gettrn.Rollback()
            MessageBox.Show("Ha ocurrido un error al intentar actualizar la utilidad." & vbCrLf & ex.Message)
        End Try
        Return False
    End Function

    Public Function ActualizarMaterial(anteriorMaterialId As Integer, nuevoMaterialId As Integer) As Boolean
        IniciarTrn()
        Try
            For Each psStk As producto_stk In lst_ProductosStk
                ' Each record's material cost lines pointing at the old material id are repointed
                ' and saved in the shared transaction; records without matching lines are
                ' untouched.
                For Each costoMat In psStk.lst_CostoMaterial.Where(Function(m) m.material_id = anteriorMaterialId).ToList
                    costoMat.material_id = nuevoMaterialId
                    costoMat.Update(getConn, gettrn)
                Next
            Next
            gettrn.Commit()
            MessageBox.Show("Se ha actualizado la moneda de los productos.")
            Return True
        Catch ex As Exception
            gettrn.Rollback()
            MessageBox.Show("Ha ocurrido un error al intentar actualizar la moneda." & vbCrLf & ex.Message)
        End Try
        Return False
    End Function

    Public Function GrillaSource()
        ' One row per producto_id: fields come from the group's first record, and cantidad counts
        ' its stock records. Rows are ordered by cod_bar.
        Return (From p In ProductosStk_Buscados Group By p.producto_id
                Into Group Select Group.First.id,
                      cantidad = Group.Count,
                      rubro = Group.First.Rubro.descripcion,
                      Group.First.descripcion,
                      marca = Group.First.v_Marca,
                      Group.First.cod_bar,
                      Group.First.cod_bar_proveedor,
                      Group.First.vPrecioVta,
                      Group.First.stockminimo,
                      Group.First.producto_id,
                      Producto_Stk = Group.First,
                      Group.First.Producto,
                      precioMayorista = If(Group.First.VPrecioMayoristaPc > 0, Group.First.VPrecioMayoristaPc, Group.First.v_PrecioMayorista)).OrderBy(Function(x) x.cod_bar).ToList
    End Function


#Region "Listas de Precios"
    ''' <summary>
    ''' One entry per promotion line of the product, pairing its description with the price computed
    ''' below.
    ''' </summary>
    Public Function listaPrecios(producto As producto)
        Return (From pl In producto.lst_Promocion_linea
                Select New With {.listaNombre = pl.descPromo,
                                 .listaPrecio = obtenerPrecioLista(pl, producto)}).ToList
    End Function

    Private Function obtenerPrecioLista(promoLn As promocion_linea, prod As producto) As Decimal
        ' The price is taken fresh for every promotion line, so a product with three lines asks
        ' for its current price three times.
        Dim preVenta As Decimal = prod.ObtenerPrecioActual(prod, 0)
        Dim promocion As Decimal = promoLn.descuento
        ' tipo is matched case-insensitively. Price 200 with "importe" 15 gives 185 and no
        ' rounding. With "porcentaje" 15 it gives 200 × 0.85 = 170.00, rounded to 2 decimals. Any
        ' other tipo returns 0.
        If promoLn.tipo.ToLower = "importe" Then
            Return preVenta - promocion
        ElseIf promoLn.tipo.ToLower = "porcentaje" Then
            Return Math.Round(((preVenta) * (1 - (promocion / 100))), 2)
        End If
        Return 0
    End Function
#End Region
End Class
