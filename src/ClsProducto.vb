' Keeps the working state of a product-editing session and writes it to MySQL through the entity
' classes in modEntities: the product being edited, search results, the rubro tree, properties and
' their values, brands, materials, photos and price lists. Rows carry an EstadoFila of "N", "U" or
' "D", and the persist methods read it to choose between insert, update and delete. Some methods
' open their own transaction with IniciarTrn and commit or roll it back themselves
' (PersistirMaterial, SaveProducto, the PersistirUtilidad methods). Others only write through
' gettrn and leave the commit to the caller (PersistirPropiedades, PersistirRubro,
' EliminarProductos, FraccionarProductos and the price-list writers). Product search runs
' FindProductos, then FindPropiedadesProductos, then FiltrarProductosPorPropiedades; the price
' list runs ImportarExcel, then PersistirPreciosActualizados. Brand, material, branch and
' promotion lists come from the shared ClsEnumerados.Instancia.
Imports modEntities
Imports modFunciones
Imports MySql.Data.MySqlClient

''' <summary>
''' getConn, gettrn, IniciarTrn and FechaHora are used throughout without being declared here;
''' FechaHora is also read as ClsMain.FechaHora further down.
''' </summary>
Public Class ClsProducto
    Inherits ClsMain
    ''' <summary>
    ''' Like most object and list properties below, the getter creates an empty instance on first
    ''' read, so callers never get Nothing; assigning Nothing makes the next read start a fresh one,
    ''' which CargarListasParaFiltro relies on.
    ''' </summary>
    Public Property Proveedor() As proveedor
        Get
            If _Proveedor Is Nothing Then _Proveedor = New proveedor
            Return _Proveedor
        End Get
        Set(ByVal value As proveedor)
            _Proveedor = value
        End Set
    End Property
    Private Property _Proveedor() As proveedor

    Public Property PropiedadCpy() As propiedad
        Get
            If _PropiedadCpy Is Nothing Then _PropiedadCpy = New propiedad
            Return _PropiedadCpy
        End Get
        Set(ByVal value As propiedad)
            _PropiedadCpy = value
        End Set
    End Property
    Private Property _PropiedadCpy() As propiedad
    Public Property Propiedad() As propiedad
        Get
            If _Propiedad Is Nothing Then _Propiedad = New propiedad
            Return _Propiedad
        End Get
        Set(ByVal value As propiedad)
            _Propiedad = value
        End Set
    End Property
    Private Property _Propiedad() As propiedad
    Public Property Material() As material
        Get
            If _Material Is Nothing Then _Material = New material
            Return _Material
        End Get
        Set(ByVal value As material)
            _Material = value
        End Set
    End Property
    Private Property _Material() As material
    Public Property ProductoStk As producto_stk
        Get
            If _ProductoStk Is Nothing Then _ProductoStk = New producto_stk
            Return _ProductoStk
        End Get
        Set(ByVal value As producto_stk)
            _ProductoStk = value
        End Set
    End Property
    Private Property _ProductoStk() As producto_stk
    Public Property Producto() As producto
        Get
            If _Producto Is Nothing Then _Producto = New producto
            Return _Producto
        End Get
        Set(ByVal value As producto)
            _Producto = value
        End Set
    End Property
    Private Property _Producto() As producto
    Private Property _Producto_cantidad() As producto_cantidad
    Public Property Deposito() As deposito
        Get
            If _Deposito Is Nothing Then _Deposito = New deposito
            Return _Deposito
        End Get
        Set(ByVal value As deposito)
            _Deposito = value
        End Set
    End Property
    Private Property _Deposito() As deposito

    Public Property Foto_Producto() As foto
        Get
            If _Foto_producto Is Nothing Then _Foto_producto = New foto
            Return _Foto_producto
        End Get
        Set(ByVal value As foto)
            _Foto_producto = value
        End Set
    End Property
    Private Property _Foto_producto() As foto

    Public Property Rubro() As rubro
        Get
            If _Rubro Is Nothing Then _Rubro = New rubro
            Return _Rubro
        End Get
        Set(ByVal value As rubro)
            _Rubro = value
        End Set
    End Property
    Private Property _Rubro() As rubro
    Public Property CostoMaterial() As costo_material
        Get
            If _CostoMaterial Is Nothing Then _CostoMaterial = New costo_material
            Return _CostoMaterial
        End Get
        Set(ByVal value As costo_material)
            _CostoMaterial = value
        End Set
    End Property
    Private Property _CostoMaterial() As costo_material
    Public Property Cliente As cliente
        Get
            If _Cliente Is Nothing Then _Cliente = New cliente
            Return _Cliente
        End Get
        Set(ByVal value As cliente)
            _Cliente = value
        End Set
    End Property
    Private Property _Cliente() As cliente
    Public Property Marca As marca
        Get
            If _marca Is Nothing Then _marca = New marca
            Return _marca
        End Get
        Set(ByVal value As marca)
            _marca = value
        End Set
    End Property
    Private _marca As marca
    ''' <summary>
    ''' Returns a list for a brand selector: a first entry "-- TODAS --" with id 0, then every
    ''' shared brand sorted by descripcion, so an id of 0 means no brand filter.
    ''' </summary>
    Public Function getMarcas() As List(Of marca)
        Dim mOb As New marca
        mOb.descripcion = "-- TODAS --"
        mOb.id = 0
        Dim l As New List(Of marca)
        l.Add(mOb)
        l.AddRange(ClsEnumerados.Instancia.lstMarca.OrderBy(Function(ma) ma.descripcion).ToList)
        Return l
    End Function
    ''' <summary>
    ''' Adds a photo to the current product in memory only; nothing is written until
    ''' SaveFotosProducto runs inside SaveProducto.
    ''' </summary>
    Public Function AddFoto() As Boolean
        Dim F_prod As New foto
        With F_prod
            .foto = modFunciones.FuncUtiles.Image2Bytes(modFunciones.FuncUtiles.NewImage(300, 300))
            ' When the image helper yields no bytes, nothing is added and the method returns False
            ' without asking for a description.
            If .foto IsNot Nothing Then
                .observacion = InputBox("Ingrese la descripcion de la foto", "Descripcion", .observacion)
                ' For a product not yet saved this id is 0; SaveFotosProducto assigns the real id
                ' again before inserting.
                .producto_id = Producto.id
                Me.Producto.lst_Foto.Add(F_prod)
                Return True
            End If
        End With
        Return False
    End Function
    ''' <summary>
    ''' Photos listed here are deleted by SaveFotosProducto whatever their EstadoFila, in addition
    ''' to the ones marked "D" inside Producto.lst_Foto.
    ''' </summary>
    Public Property lstFotosEliminadas As List(Of foto)
        Get
            If _lstFotosEliminadas Is Nothing Then _lstFotosEliminadas = New List(Of foto)
            Return _lstFotosEliminadas
        End Get
        Set(ByVal value As List(Of foto))
            _lstFotosEliminadas = value
        End Set
    End Property
    Private _lstFotosEliminadas As List(Of foto)
    Public Property lst_Producto() As List(Of producto)
        Get
            If _lst_Producto Is Nothing Then _lst_Producto = New List(Of producto)
            Return _lst_Producto
        End Get
        Set(ByVal value As List(Of producto))
            _lst_Producto = value
        End Set
    End Property
    Private _lst_Producto As List(Of producto)
    Public Property lst_Producto_stk() As List(Of producto_stk)
        Get
            If _lst_Producto_stk Is Nothing Then _lst_Producto_stk = New List(Of producto_stk)
            Return _lst_Producto_stk
        End Get
        Set(ByVal value As List(Of producto_stk))
            _lst_Producto_stk = value
        End Set
    End Property
    Private _lst_Producto_stk As List(Of producto_stk)
    Public Property lst_Material() As List(Of material)
        Get
            ' Reads always go to the shared material list, so FindMaterial searches the same data
            ' PersistirMaterial clears after a save.
            Return ClsEnumerados.Instancia.lstMaterial
        End Get
        Set(ByVal value As List(Of material))
            _lst_Material = value
        End Set
    End Property
    Private _lst_Material As List(Of material)

    ''' <summary>
    ''' Flat list of rubros from which the tree methods, CargarListaPadres, VerificarRubros and
    ''' listarRubrosHijos build their results through rubro_padre_id links, where 0 marks a root.
    ''' </summary>
    Public Property lst_Rubro() As List(Of rubro)
        Get
            If _lst_Rubro Is Nothing Then _lst_Rubro = New List(Of rubro)
            Return _lst_Rubro
        End Get
        Set(ByVal value As List(Of rubro))
            _lst_Rubro = value
        End Set
    End Property
    Private _lst_Rubro As List(Of rubro)
    ''' <summary>
    ''' Filled by listarRubrosHijos, which only appends, so it keeps growing across calls unless it
    ''' is replaced.
    ''' </summary>
    Public Property lst_RubrosHijos() As List(Of rubro)
        Get
            If _lst_RubrosHijos Is Nothing Then _lst_RubrosHijos = New List(Of rubro)
            Return _lst_RubrosHijos
        End Get
        Set(ByVal value As List(Of rubro))
            _lst_RubrosHijos = value
        End Set
    End Property
    Private _lst_RubrosHijos As List(Of rubro)
    Public Property lst_PropiedadProducto() As List(Of propiedad_producto)
        Get
            If _lst_PropiedadProducto Is Nothing Then _lst_PropiedadProducto = New List(Of propiedad_producto)
            Return _lst_PropiedadProducto
        End Get
        Set(ByVal value As List(Of propiedad_producto))
            _lst_PropiedadProducto = value
        End Set
    End Property
    Private _lst_PropiedadProducto As List(Of propiedad_producto)
    Public Property lst_PropiedadProducto_stk() As List(Of propiedad_producto_stk)
        Get
            If _lst_PropiedadProducto_stk Is Nothing Then _lst_PropiedadProducto_stk = New List(Of propiedad_producto_stk)
            Return _lst_PropiedadProducto_stk
        End Get
        Set(ByVal value As List(Of propiedad_producto_stk))
            _lst_PropiedadProducto_stk = value
        End Set
    End Property
    Private _lst_PropiedadProducto_stk As List(Of propiedad_producto_stk)
    ''' <summary>
    ''' Rubros that EncontrarRubro has already returned; it skips them so repeated searches move on
    ''' to the next match.
    ''' </summary>
    Public Property lst_BlkRubros() As List(Of rubro)
        Get
            If _lst_BlkRubros Is Nothing Then _lst_BlkRubros = New List(Of rubro)
            Return _lst_BlkRubros
        End Get
        Set(ByVal value As List(Of rubro))
            _lst_BlkRubros = value
        End Set
    End Property
    Private _lst_BlkRubros As List(Of rubro)
    ''' <summary>
    ''' Name/value pairs built by AgregarFiltroProp and applied by FiltrarProductosPorPropiedades;
    ''' an empty list leaves the search results untouched.
    ''' </summary>
    Public Property lst_FiltroPropiedadValor() As List(Of propiedad_valor)
        Get
            If _lst_FiltroPropiedadValor Is Nothing Then _lst_FiltroPropiedadValor = New List(Of propiedad_valor)
            Return _lst_FiltroPropiedadValor
        End Get
        Set(ByVal value As List(Of propiedad_valor))
            _lst_FiltroPropiedadValor = value
        End Set
    End Property
    Private _lst_FiltroPropiedadValor As List(Of propiedad_valor)
    Public Property lst_Marca() As List(Of marca)
        Get
            If _lst_Marca Is Nothing Then _lst_Marca = New List(Of marca)
            Return _lst_Marca
        End Get
        Set(ByVal value As List(Of marca))
            _lst_Marca = value
        End Set
    End Property
    Private _lst_Marca As List(Of marca)
    Public Property lst_Movimiento() As List(Of movimiento)
        Get
            If _lst_Movimiento Is Nothing Then _lst_Movimiento = New List(Of movimiento)
            Return _lst_Movimiento
        End Get
        Set(ByVal value As List(Of movimiento))
            _lst_Movimiento = value
        End Set
    End Property
    Private _lst_Movimiento As List(Of movimiento)
    ''' <summary>
    ''' Builds an example barcode for a rubro and a text naming the parts it is made of, returned as
    ''' a two-item list (code first, then the text). The parents' properties are gathered before the
    ''' rubro's own, and only those with codifica set are used, ordered by orden.
    ''' </summary>
    Public Function ArmarCodBarEjemplo(R As rubro) As List(Of String)
        Dim lp As New List(Of propiedad)
        For Each rubro_p In R.RubrosPadres
            lp.AddRange(rubro_p.lst_Propiedad)
        Next
        lp.AddRange(R.lst_Propiedad)
        Dim cb As String = "123"
        Dim vAviso As String = "PROVEEDOR"
        ' Example: a coding SELECCION property "Color" of pertenece PRODUCTO whose first coded
        ' value is "05", then a coding PRODUCTO_STK property "Talle", gives "12305999" and
        ' "PROVEEDOR, Color, Talle".
        For Each pp As propiedad In (From p In lp Where p.codifica).OrderBy(Function(p) p.orden).ToList
            If pp.pertenece = "PRODUCTO" Then
                ' Only values with a non-empty codigo count; a PRODUCTO property with none adds
                ' nothing to the code, while its name is still added to the text.
                Dim LstPP = (From pp_p In pp.lst_PropiedadProducto Where pp_p.Propiedad_valor.codigo.Length > 0)
                If LstPP.Count > 0 Then
                    If pp.tipo = "SELECCION" Then
                        cb &= LstPP.First.Propiedad_valor.codigo
                    Else
                        cb &= "999"
                    End If
                End If
            Else
                ' A pertenece other than PRODUCTO or PRODUCTO_STK adds nothing to the code, but
                ' its name still goes into the text below.
                If pp.pertenece = "PRODUCTO_STK" Then cb &= "999"
            End If
            vAviso &= ", " & pp.nombre
        Next
        Dim lst As New List(Of String)
        lst.Clear()
        lst.Add(cb)
        lst.Add(vAviso)
        Return lst
    End Function
    ''' <summary>
    ''' Builds the real barcode: the supplier code sent through FuncUtiles.CerosAIzq with width 3
    ''' and fill "0", followed by each value's codigo in property orden order. Empty codigos are
    ''' skipped.
    ''' </summary>
    Public Function ArmarCodBar(ByVal lstPropiedadProducto As List(Of propiedad_producto)) As String
        Dim ar As String = ""
        ar = FuncUtiles.CerosAIzq(Proveedor.codigo, 3, "0", True)
        ' Example: values with codigo "05" (orden 1), "" (orden 2) and "12" (orden 3) append
        ' "0512" after the supplier part.
        For Each pp As propiedad_producto In (From p As propiedad_producto In lstPropiedadProducto Order By p.Propiedad_valor.Propiedad.orden).ToList
            If pp.Propiedad_valor.codigo.Length > 0 Then ar &= pp.Propiedad_valor.codigo
        Next
        Return ar
    End Function
    ''' <summary>
    ''' The product is filled into ProductoStk.Producto and that same object is returned, so
    ''' cargarProdInStk can copy from it afterwards.
    ''' </summary>
    Public Function FillProductoByCod(Codigo As String) As producto
        ProductoStk.Producto.FillproductoByCodBar(Codigo, getConn)
        Return ProductoStk.Producto
    End Function
    ''' <summary>
    ''' Collects a rubro's own properties followed by those of each ancestor, recursing through
    ''' Rubro_padre until a rubro with rubro_padre_id 0 ends the chain.
    ''' </summary>
    Public Function getPropRubPropPadres(Rub As rubro) As List(Of propiedad)
        Dim lp As New List(Of propiedad)
        If Rub.rubro_padre_id = 0 Then
            lp.AddRange(Rub.lst_Propiedad)
            Return lp
        Else
            lp.AddRange(Rub.lst_Propiedad)
            lp.AddRange(getPropRubPropPadres(Rub.Rubro_padre))
            Return lp

        End If
    End Function

    ''' <summary>
    ''' Case-insensitive substring match on the material name, e.g. "alu" finds "Aluminio"; an empty
    ''' text matches every material.
    ''' </summary>
    Public Function FindMaterial(mat As String) As List(Of material)
        Return lst_Material.Where(Function(m) m.material.ToLower.Contains(mat.ToLower)).ToList
    End Function

    ''' <summary>
    ''' Saves Material and its utility rows in one transaction of its own. Any exception rolls
    ''' everything back, shows the message and returns False.
    ''' </summary>
    Public Function PersistirMaterial() As Boolean
        IniciarTrn()
        Try
            If Material.id = 0 Then 'INSERT
                Material.Insert(getConn, gettrn)

            Else 'UPDATE
                Material.Update(getConn, gettrn)
            End If

            ' Utility rows marked "D" are deleted; every other row is tied to the material id and
            ' written with InsertUpdate, so new and changed rows take the same path.
            For Each mU In Material.lst_MaterialUtilidad
                If mU.EstadoFila = "D" Then
                    mU.Delete(getConn, gettrn)
                Else
                    mU.material_id = Material.id
                    mU.InsertUpdate(getConn, gettrn)
                End If
            Next

            gettrn.Commit()
            MessageBox.Show("El material se ha guardado con éxito", "Confirmación", MessageBoxButtons.OK)
            ' The shared material list is cleared only after a successful commit, so it does not
            ' keep the state from before the save.
            ClsEnumerados.Instancia.lstMaterial = Nothing
            Return True
        Catch ex As Exception
            gettrn.Rollback()
            MessageBox.Show("Ocurrio un Error" & ex.Message, "Aviso", MessageBoxButtons.OK)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Saves Producto with its photos and properties in a single transaction of its own. An id of 0
    ''' inserts, a positive id updates and logs the changes, and a negative id returns False with
    ''' nothing written.
    ''' </summary>
    Public Function SaveProducto() As Boolean
        Me.IniciarTrn()
        If Producto.id = 0 Then
            Try
                ' The new id must be in place before the photos and properties are written,
                ' because both of them copy Producto.id into their rows.
                Producto.id = Producto.Insert(getConn, gettrn)
                SaveFotosProducto()
                SavePropiedadProducto()
                gettrn.Commit()
                Me.lst_Producto.Add(Producto)
                Return True
            Catch ex As Exception
                gettrn.Rollback()
                MessageBox.Show(ex.Message)
                Return False
            End Try
        Else
            ' When stored and in-memory products differ, a log row with the differences on one
            ' line is written first; the stored copy is read before Update, so the log compares
            ' the old state with the new one.
            If Producto.id > 0 Then
                Try
                    Dim p_actual As New producto
                    p_actual.FillByproducto(Producto.id, getConn)
                    Dim oDiferencias As New modFunciones.ClsDiffObject(p_actual, Producto)
                    If oDiferencias.vDiferenciasEnLinea.Length > 0 Then
                        Dim vLog As New modEntities.log("ACTUALIZACION PRODUCTO", "producto", Producto.id, oDiferencias.vDiferenciasEnLinea)
                        vLog.Insert(getConn, gettrn)
                    End If

                    Producto.Update(getConn, gettrn)
                    SaveFotosProducto()
                    SavePropiedadProducto()
                    gettrn.Commit()
                    Return True
                Catch ex As Exception
                    gettrn.Rollback()
                    MessageBox.Show(ex.Message)
                    Return False
                End Try
            Else
                Return False
            End If
        End If
    End Function
    Private Sub GuardarModificacionProducto(ByVal PActual As producto)
        Dim tProd As New producto
        tProd.FillByproducto(PActual.id, getConn)

    End Sub
    ''' <summary>
    ''' Passes a propiedad_producto that carries only the product id to Delete, then writes every
    ''' row of Producto.lst_PropiedadProducto again with InsertUpdate, each stamped with the current
    ''' product id.
    ''' </summary>
    Private Sub SavePropiedadProducto()
        Dim pp As New propiedad_producto
        pp.producto_id = Producto.id
        pp.Delete(getConn, gettrn)
        For Each pp In Producto.lst_PropiedadProducto
            With pp
                .producto_id = Producto.id
                .InsertUpdate(getConn, gettrn)
            End With
        Next
    End Sub
    ''' <summary>
    ''' Inserts new photos and deletes the ones marked "D". Stored photos in any other state are
    ''' left as they are, since no update is issued for them.
    ''' </summary>
    Private Sub SaveFotosProducto()
        For Each F_P As foto In Producto.lst_Foto
            ' The id check comes first, so a photo with id 0 is inserted whatever its EstadoFila.
            If F_P.id = 0 Then
                F_P.producto_id = Producto.id
                F_P.Insert(getConn, gettrn)
            Else
                If F_P.EstadoFila = "D" Then
                    F_P.Delete(getConn, gettrn)
                End If
            End If
        Next
        For Each F_P As foto In Me.lstFotosEliminadas
            F_P.Delete(getConn, gettrn)
        Next
    End Sub
    ''' <summary>
    ''' Loads products with a fixed filter and keeps one parent per distinct padre_producto_id,
    ''' taking PadreProducto from the first product of each group.
    ''' </summary>
    Public Sub CargarProductosPadres()
        Dim tLst = producto.FillListByFilter(getConn, "", "", "", 0, "", Nothing, "", 0, 0, True, 0, False, False, Nothing, Date.MinValue, False, Nothing, Date.MinValue, "", 0, "", False, Nothing, Nothing, 0)
        Me.lst_Producto = (From p As producto In tLst
                           Group p By padre_producto_id = p.padre_producto_id Into Group
                           Select Group.First.PadreProducto).ToList
    End Sub
    ''' <summary>
    ''' Replaces lst_Producto with the products matching the given filters that also have a latest
    ''' stock record.
    ''' </summary>
    Public Sub FindProductos(
                               Optional desc As String = "",
                               Optional cod As String = "",
                               Optional CodProv As String = "",
                               Optional Rubro As rubro = Nothing,
                               Optional IncluirRubrosHijos As Boolean = True,
                               Optional black As List(Of producto) = Nothing,
                               Optional baja As Integer = 0,
                               Optional MarcaID As Integer = 0)
        Dim RubroId As Integer = 0
        Dim IdRubrosHijos As String = ""


        ' A Nothing rubro, or one with id 0, applies no rubro filter.
        If Rubro IsNot Nothing AndAlso Rubro.id > 0 Then
            RubroId = Rubro.id
            If IncluirRubrosHijos Then IdRubrosHijos = Rubro.v_lstIdRubroHijos
        End If
        ' With IncluirRubrosHijos the rubro id is sent as 0 and the list of descendant ids is sent
        ' instead; without it the single rubro id is sent and the descendant list stays empty.
        Me.lst_Producto = producto.FillListByFilter(getConn, desc, cod, CodProv, CInt(IIf(IncluirRubrosHijos, 0, RubroId)), "", Nothing, IdRubrosHijos, baja, MarcaID, False, 0, False, False, Nothing, Date.MinValue, False, Nothing, Date.MinValue, "", 0, "", False, Nothing, Nothing, 0)

        ' The latest stock records for all found ids are loaded in one call into the shared
        ' producto.lstUltimosProdStock before the next line reads v_UltimoProductoStock; products
        ' without such a record are dropped.
        producto.lstUltimosProdStock = producto_stk.BuscarUltimosProductoStockByIds((From p In Me.lst_Producto Select p.id).Distinct.ToList)
        Me.lst_Producto = Me.lst_Producto.FindAll(Function(x) x.v_UltimoProductoStock IsNot Nothing)
    End Sub
    ''' <summary>
    ''' Same search as FindProductos but with the products in black sent as ids to leave out. No
    ''' stock-based filtering is done, and a rubro is used whenever it is not Nothing, even with id
    ''' 0.
    ''' </summary>
    Public Sub FindProductosConBlack(
                               black As List(Of producto),
                               Optional desc As String = "",
                               Optional cod As String = "",
                               Optional CodProv As String = "",
                               Optional Rubro As rubro = Nothing,
                               Optional IncluirRubrosHijos As Boolean = True,
                               Optional baja As Boolean = False,
                               Optional MarcaID As Integer = 0)
        Dim RubroId As Integer = 0
        Dim IdRubrosHijos As String = ""
        Dim blackLst As String = ""


        If Rubro IsNot Nothing Then
            RubroId = Rubro.id
            If IncluirRubrosHijos Then IdRubrosHijos = Rubro.v_lstIdRubroHijos
        End If

        ' Example: products with ids 4 and 9 give "4,9" once the trailing comma is cut off; an
        ' empty list leaves "".
        For Each p In black
            blackLst &= CStr(p.id) & ","
        Next
        If blackLst.Length > 0 Then blackLst = blackLst.Substring(0, blackLst.Length - 1)
        ' CInt(True) is -1 in Visual Basic, so baja is sent as -1 or 0.
        Me.lst_Producto = producto.FillListByFilter(getConn, desc, cod, CodProv, CInt(IIf(IncluirRubrosHijos, 0, RubroId)), blackLst, Nothing, IdRubrosHijos, CInt(baja), MarcaID, False, 0, False, False, Nothing, Date.MinValue, False, Nothing, Date.MinValue, "", 0, "", False, Nothing, Nothing, 0)
    End Sub

    ''' <summary>
    ''' Loads the property rows of every product in lst_Producto with a single query;
    ''' FiltrarProductosPorPropiedades expects this list to be filled first.
    ''' </summary>
    Public Sub FindPropiedadesProductos()

        Dim lp_ids = (From x As producto In Me.lst_Producto Select x.id).ToList

        Me.lst_PropiedadProducto = propiedad_producto.FillListByProductoIds(lp_ids, getConn)

    End Sub
    ''' <summary>
    ''' Keeps only products that satisfy every filter in lst_FiltroPropiedadValor. Each filter must
    ''' match at least one of the product's property rows, and a product failing any filter is
    ''' removed.
    ''' </summary>
    Public Sub FiltrarProductosPorPropiedades()

        If Me.lst_FiltroPropiedadValor.Count > 0 Then
            Dim lpBlack As New List(Of producto)
            For Each prod In Me.lst_Producto
                With prod
                    ' Each product receives its own rows out of the bulk list loaded by
                    ' FindPropiedadesProductos.
                    prod.lst_PropiedadProducto = lst_PropiedadProducto.FindAll(Function(x) x.producto_id = prod.id).ToList
                    For Each pv As propiedad_valor In Me.lst_FiltroPropiedadValor
                        ' A blank filter name or value matches anything. Otherwise the row's name
                        ' and value, upper-cased, must contain the filter text with accents
                        ' removed. Example: filter "COLOR"/"ROJO" matches a row "Color" with value
                        ' "Rojo oscuro".
                        If prod.lst_PropiedadProducto.Exists(Function(x) (pv.v_PropiedadNombre.Trim = "" OrElse x.vNombreProp.ToUpper.Contains(FuncUtiles.Sin_Acentos(pv.v_PropiedadNombre.ToUpper))) And (pv.nombre.Trim = "" OrElse x.valor.ToUpper.Contains(FuncUtiles.Sin_Acentos(pv.nombre.ToUpper)))) = False Then
                            lpBlack.Add(prod)
                            Exit For
                        End If
                    Next

                End With
            Next
            ' Except also drops repeated entries from the result.
            Me.lst_Producto = Me.lst_Producto.Except(lpBlack).ToList
        End If
    End Sub
    ''' <summary>
    ''' Cached leaf rubros. The cache is rebuilt only when it is empty or when incluirItemTodos
    ''' differs from the last build, so changes to lst_Rubro afterwards are not reflected.
    ''' </summary>
    Public ReadOnly Property TreeRubrosHojas(Optional incluirItemTodos As Boolean = False) As List(Of rubro)
        Get
            If _treeRubrosHojas Is Nothing OrElse _treeRubrosHojasTodos <> incluirItemTodos Then
                _treeRubrosHojas = New List(Of rubro)
                Me._treeRubrosHojas = GetArbolRubros(0, "", incluirItemTodos).Where(Function(r) r.v_lst_Hijos.Count = 0).ToList
                _treeRubrosHojasTodos = incluirItemTodos
            End If
            Return _treeRubrosHojas
        End Get
    End Property
    ''' <summary>
    ''' Cached full tree, refreshed under the same rule as TreeRubrosHojas.
    ''' </summary>
    Public ReadOnly Property TreeRubros(Optional incluirItemTodos As Boolean = False) As List(Of rubro)
        Get
            If _treeRubros Is Nothing OrElse _treeRubrosTodos <> incluirItemTodos Then
                _treeRubros = New List(Of rubro)
                _treeRubros = GetArbolRubros(0, "", incluirItemTodos)
                _treeRubrosTodos = incluirItemTodos
            End If
            Return _treeRubros
        End Get
    End Property
    Private _treeRubros As List(Of rubro)
    Private _treeRubrosTodos As Boolean
    Private _treeRubrosHojas As List(Of rubro)
    Private _treeRubrosHojasTodos As Boolean
    ''' <summary>
    ''' Walks lst_Rubro depth-first from the children of Id (0 gives the roots), listing each rubro
    ''' right before its descendants and setting DescripcionModif to its full path. Example: "Ropa"
    ''' then "Ropa -&gt; Camisas".
    ''' </summary>
    Public Overloads Function GetArbolRubros(Id As Integer, Separador As String, Optional incluirItemTodos As Boolean = False) As List(Of rubro)
        Dim l As New List(Of rubro)
        Dim item As rubro
        If incluirItemTodos Then
            item = New rubro()
            item.DescripcionModif = "(TODOS)"
            l.Add(item)
        End If
        For Each r In lst_Rubro.Where(Function(x) x.rubro_padre_id = Id).Select(Function(x) x).ToList
            ' DescripcionModif is written onto the shared rubro objects, so the latest traversal
            ' decides the text every other holder of these objects sees.
            r.DescripcionModif = Separador & r.descripcion
            l.Add(r)
            l.AddRange(GetArbolRubros(r.id, r.DescripcionModif & " -> ", False))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Same traversal as GetArbolRubros, but only rubros with no children go into the result.
    ''' </summary>
    Public Overloads Function GetArbolRubrosHojas(Id As Integer, Separador As String, Optional incluirItemTodos As Boolean = False) As List(Of rubro)
        Dim l As New List(Of rubro)
        Dim item As rubro
        If incluirItemTodos Then
            item = New rubro()
            item.DescripcionModif = "(TODOS)"
            l.Add(item)
        End If
        For Each r In lst_Rubro.Where(Function(x) x.rubro_padre_id = Id).Select(Function(x) x).ToList
            r.DescripcionModif = Separador & r.descripcion
            If r.v_lst_Hijos.Count = 0 Then
                l.Add(r)
            End If
            ' The recursion runs for every rubro, leaf or not, so that descendant paths are still
            ' built and deeper leaves are still reached.
            l.AddRange(GetArbolRubrosHojas(r.id, r.DescripcionModif & " -> ", False))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Searches the shared rubro tree, not this class's lst_Rubro, for a path containing the text,
    ''' ignoring case. Each match is returned only once: repeated calls with the same text return
    ''' the next match, then Nothing when none are left.
    ''' </summary>
    Public Function EncontrarRubro(texto As String) As rubro
        For Each r As rubro In modEntities.ClsEnumerados.Instancia.TreeRubros
            If r.DescripcionModif.ToLower.Contains(texto.ToLower) AndAlso Me.lst_BlkRubros.Exists(Function(x) x.id = r.id) = False Then
                Me.lst_BlkRubros.Add(r)
                Return r
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' With no rubro, or a root rubro, returns every root. Otherwise returns the rubro's parent
    ''' together with all rubros sharing that parent, which includes the rubro itself.
    ''' </summary>
    Public Function CargarListaPadres(Optional objRub As rubro = Nothing) As List(Of rubro)

        If objRub Is Nothing OrElse objRub.rubro_padre_id = 0 Then
            Return (From objeto As rubro In lst_Rubro Where objeto.rubro_padre_id = 0 Select objeto).ToList
        Else
            Return (From objeto As rubro In lst_Rubro Where (objeto.id = objRub.rubro_padre_id Or objeto.rubro_padre_id = objRub.rubro_padre_id) Select objeto).ToList
        End If

    End Function
    ''' <summary>
    ''' True when no rubro in lst_Rubro has obRub as its parent, i.e. obRub is a leaf.
    ''' </summary>
    Public Function VerificarRubros(obRub As rubro) As Boolean
        Dim o As List(Of rubro) = (From lo As rubro In Me.lst_Rubro Where obRub.id = lo.rubro_padre_id).ToList
        If o.Count > 0 Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' These three helpers only change memory and mark EstadoFila; PersistirPropiedades later reads
    ''' the marks to decide what to write.
    ''' </summary>
    Public Sub UpdatePropiedadValor(ByVal Nombre As String, ByVal Codigo As String, ByVal pv As propiedad_valor)
        pv.EstadoFila = "U"c
        pv.nombre = Nombre
        pv.codigo = Codigo
    End Sub
    Public Sub AddPropiedadValor(ByVal Nombre As String, ByVal Codigo As String)
        Dim pv As New propiedad_valor
        pv.EstadoFila = "N"c
        pv.nombre = Nombre  'Nombre
        pv.codigo = Codigo 'Codigo
        Me.Propiedad.lst_PropiedadValor.Add(pv)
    End Sub
    ''' <summary>
    ''' The value moves to lst_propiedad_valor_remove, where the update branch of
    ''' PersistirPropiedades deletes it together with the product rows that use it.
    ''' </summary>
    Public Sub RemovePropiedadValir(ByVal Pv As propiedad_valor)
        Pv.EstadoFila = "D"c
        Me.Propiedad.lst_propiedad_valor_remove.Add(Pv)
        Me.Propiedad.lst_PropiedadValor.Remove(Pv)
    End Sub

    ''' <summary>
    ''' Writes Propiedad through gettrn without opening or committing a transaction, so the caller
    ''' must do both. Cancelling a confirmation throws, and the caller's handler gets the chance to
    ''' roll back.
    ''' </summary>
    Public Sub PersistirPropiedades()
        With Me.Propiedad
            .rubro_id = Me.Rubro.id
            ' A new property is attached to Rubro as it is inserted and added to
            ' Rubro.lst_Propiedad once its values are saved.
            If .id = 0 Then
                .id = .Insert(getConn, gettrn)
                ' SELECCION and MULTIPLE properties save their listed values; any other type gets
                ' exactly one value named after the property.
                If .tipo = "SELECCION" Or .tipo = "MULTIPLE" Then
                    For Each pv As propiedad_valor In .lst_PropiedadValor
                        pv.propiedad_id = .id
                        pv.id = .LastIDPropiedadValor
                        pv.Insert(getConn, gettrn)
                    Next
                Else
                    Dim PV As New propiedad_valor
                    PV.propiedad_id = .id
                    PV.nombre = .nombre
                    PV.id = .LastIDPropiedadValor
                    PV.Insert(getConn, gettrn)
                End If
                Me.Rubro.lst_Propiedad.Add(Propiedad)
            Else
                If .id > 0 Then
                    ' Deletion goes dependent-first: product and stock rows (after confirmation),
                    ' then the values, then the property itself.
                    If .EstadoFila = "D" Then
                        Me.ControlarEliminacionPropiedad(.lst_PropiedadProducto)
                        Me.ControlarEliminacionPropiedad(.lst_PropiedadProducto_stk)
                        For Each pv As propiedad_valor In .lst_PropiedadValor
                            pv.Delete(getConn, gettrn)
                        Next
                        .Delete(getConn, gettrn)
                        Me.Rubro.lst_Propiedad.Remove(Propiedad)
                    Else
                        .Update(getConn, gettrn)
                        ' Product rows are matched to a removed value by propiedad_valor_id, but
                        ' stock rows are matched by their valor text equal to the value name.
                        For Each pvQuitado As propiedad_valor In .lst_propiedad_valor_remove
                            Dim lpp = .lst_PropiedadProducto.FindAll(Function(x) x.propiedad_valor_id = pvQuitado.id)
                            ControlarEliminacionValor(lpp, pvQuitado.nombre)

                            Dim lppStk = .lst_PropiedadProducto_stk.FindAll(Function(x) x.valor = pvQuitado.nombre)
                            ControlarEliminacionValor(lppStk, pvQuitado.nombre)
                            pvQuitado.Delete(getConn, gettrn)
                        Next
                        ' Values marked "N" are inserted; every other value left in the list is
                        ' updated, whether or not it changed.
                        For Each pv As propiedad_valor In .lst_PropiedadValor
                            If pv.EstadoFila = "N" Then
                                pv.propiedad_id = .id
                                pv.id = .LastIDPropiedadValor
                                pv.Insert(getConn, gettrn)
                            Else
                                pv.Update(getConn, gettrn)
                            End If
                        Next
                    End If

                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' The list is untyped, so Count and Delete are resolved at run time, and the method accepts
    ''' product rows and stock rows alike. An empty list deletes nothing and asks nothing.
    ''' </summary>
    Private Sub ControlarEliminacionPropiedad(ByVal lista)

        If lista.Count > 0 Then
            If MessageBox.Show("Atencion, existen " & lista.Count & " Productos con esta propiedad" & Chr(13) & Chr(10) & "¿Esta seguro que desea eliminar la propiedad?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For Each p In lista
                    p.Delete(getConn, gettrn)
                Next
            Else
                ' Throwing stops PersistirPropiedades before any further delete.
                Throw New Exception("Operacion cancelada por el Usuario")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same confirm-then-delete rule as ControlarEliminacionPropiedad, with the value name shown in
    ''' the question.
    ''' </summary>
    Private Sub ControlarEliminacionValor(ByVal lista, ByVal nombre)

        If lista.Count > 0 Then
            If MessageBox.Show("Atención, existen " & lista.Count & " Productos con el valor '" & nombre & "'." & Chr(13) & Chr(10) & "¿Está seguro que desea eliminar este valor?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For Each p In lista
                    p.Delete(getConn, gettrn)
                Next
            Else
                Throw New Exception("Operacion cancelada por el Usuario")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts on Rubro according to EstadoFila ("N" inserts, "U" updates, "D" deletes) through
    ''' gettrn, leaving the commit to the caller; any other state writes nothing.
    ''' </summary>
    Public Sub PersistirRubro()
        With Me.Rubro
            If .EstadoFila = "N" Then
                .id = .Insert(getConn, gettrn)
                lst_Rubro.Add(Rubro)
            Else
                If .EstadoFila = "U" Then
                    .Update(getConn, gettrn)
                Else
                    If .EstadoFila = "D" Then

                        ' Everything that refers to a property is deleted before the property, and
                        ' all properties before the rubro itself.
                        For Each P As propiedad In .lst_Propiedad
                            For Each ppstk As propiedad_producto_stk In P.lst_PropiedadProducto_stk
                                ppstk.Delete(getConn, gettrn)
                            Next
                            For Each pp As propiedad_producto In P.lst_PropiedadProducto
                                pp.Delete(getConn, gettrn)
                            Next
                            For Each V As propiedad_valor In P.lst_PropiedadValor
                                V.Delete(getConn, gettrn)
                            Next
                            P.Delete(getConn, gettrn)
                        Next
                        .Delete(getConn, gettrn)
                    End If
                End If


            End If
        End With
        ' The rubro leaves lst_Rubro only after the deletes, so a failure above keeps it in the
        ' list.
        If Me.Rubro.EstadoFila = "D" Then lst_Rubro.Remove(Rubro)
    End Sub
    ''' <summary>
    ''' Loads the stock rows of the current product into lst_Producto_stk and reports whether there
    ''' is at least one.
    ''' </summary>
    Public Function cargarlistaproductosstk() As Boolean
        Me.lst_Producto_stk = Me.ProductoStk.FillListByProducto(Me.Producto.id)
        If Me.lst_Producto_stk.Count > 0 Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Reloads the product's stock rows and sets the same utilidad on every one of them in a
    ''' transaction of its own. The confirmation dialog is shown before Commit, so the transaction
    ''' stays open until the user closes it.
    ''' </summary>
    Public Function PersistirUtilidadPorProducto(util As Decimal) As Boolean
        IniciarTrn()
        Try
            Me.Producto.lst_Producto_stk = Me.ProductoStk.FillListByProducto(Me.Producto.id)
            For Each productoStk As producto_stk In Me.Producto.lst_Producto_stk
                With productoStk
                    .utilidad = util
                    .InsertUpdate(getConn, gettrn)
                End With
            Next

            MessageBox.Show("El precio se ha actualizado con éxito", "Confirmación", MessageBoxButtons.OK)
            gettrn.Commit()
            Return True
        Catch ex As Exception
            gettrn.Rollback()
            MessageBox.Show("Ocurrio un Error " + vbNewLine + ex.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends every descendant of rp to lst_RubrosHijos depth-first. The rubro_padre_id &gt; 0
    ''' condition keeps a rubro with id 0 from pulling in the roots.
    ''' </summary>
    Private Sub listarRubrosHijos(rp As rubro)
        For Each rh As rubro In lst_Rubro.Where(Function(objeto) objeto.rubro_padre_id = rp.id And objeto.rubro_padre_id > 0).Select(Function(objeto) objeto).ToList
            lst_RubrosHijos.Add(rh)
            listarRubrosHijos(rh)
        Next
    End Sub
    ''' <summary>
    ''' Unlike PersistirUtilidadPorProducto, writes the stock rows already in lst_Producto_stk
    ''' without reloading them, so that list must be loaded beforehand.
    ''' </summary>
    Public Function PersistirUtilidadPorRubro(util As Decimal) As Boolean
        IniciarTrn()
        Try

            For Each p As producto_stk In Me.lst_Producto_stk
                With p
                    .utilidad = util
                    .InsertUpdate(getConn, gettrn)
                End With
            Next
            MessageBox.Show("El/los precio/s se ha actualizado con éxito", "Confirmación", MessageBoxButtons.OK)
            gettrn.Commit()
            Return True
        Catch ex As Exception
            gettrn.Rollback()
            MessageBox.Show("Ocurrio un Error " + vbNewLine + ex.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills an autocomplete collection from Producto.getMarcas; each entry is converted to String
    ''' as the loop reads it.
    ''' </summary>
    Public Function FindMarcas() As AutoCompleteStringCollection
        Dim ar As New AutoCompleteStringCollection
        Dim lm = Producto.getMarcas
        For Each m As String In lm
            ar.Add(m)
        Next
        Return ar
    End Function
    ''' <summary>
    ''' Joins the descripcion of the root down to R with spaces, e.g. "Ropa Camisas Manga larga".
    ''' </summary>
    Public Function ArmarDescripcionRubro(R As rubro) As String
        If R.rubro_padre_id = 0 Then
            Return R.descripcion
        Else
            Return ArmarDescripcionRubro(R.Rubro_padre) & " " & R.descripcion
        End If
    End Function
    ''' <summary>
    ''' Copies the descriptive fields of the product loaded by FillProductoByCod onto the stock row,
    ''' and should run after it.
    ''' </summary>
    Public Sub cargarProdInStk()
        With ProductoStk.Producto
            ProductoStk.descripcion = .descripcion
            ProductoStk.marca = .marca
            ProductoStk.cod_bar = .cod_bar
            ProductoStk.cod_bar_proveedor = .cod_bar_proveedor
            ProductoStk.detalles = .detalles
            ProductoStk.stockminimo = .stockminimo
            ProductoStk.garantia = .garantia
            ProductoStk.rubro_id = .rubro_id
        End With
    End Sub
    ''' <summary>
    ''' Writes only the products marked "U", through gettrn, so the caller manages the transaction.
    ''' </summary>
    Public Sub UpdateProductos()
        For Each prod As producto In Me.lst_Producto.Where(Function(p As producto) p.EstadoFila = "U").ToList
            prod.Update(getConn, gettrn)
        Next
    End Sub
    ''' <summary>
    ''' Filters are stored trimmed and upper-cased, the form FiltrarProductosPorPropiedades compares
    ''' them in.
    ''' </summary>
    Public Sub AgregarFiltroProp(nombreProp As String, valorProp As String)
        Dim pv As New propiedad_valor
        pv.Propiedad.nombre = nombreProp.ToUpper.Trim
        pv.nombre = valorProp.ToUpper.Trim
        Me.lst_FiltroPropiedadValor.Add(pv)
    End Sub
    ''' <summary>
    ''' Writes directly on the session connection without a transaction and keeps the shared brand
    ''' list in step with the database.
    ''' </summary>
    Public Sub PersistirMarca()
        With Me.Marca
            If .EstadoFila = "N" Then
                .Insert(ClsVariablesSesion.Instancia.getConn)
                ClsEnumerados.Instancia.lstMarca.Add(Me.Marca)
            Else
                If .EstadoFila = "U" Then
                    .Update(ClsVariablesSesion.Instancia.getConn)
                Else
                    If .EstadoFila = "D" Then
                        .Delete(ClsVariablesSesion.Instancia.getConn)
                        ClsEnumerados.Instancia.lstMarca.Remove(Me.Marca)
                    End If
                End If


            End If
        End With
        ' lst_Marca is set to the shared list object itself, so later changes to either one show
        ' in both.
        Me.lst_Marca = ClsEnumerados.Instancia.lstMarca
    End Sub
    ''' <summary>
    ''' Marks a product as removed by setting baja to the current FechaHora, or restores it by
    ''' setting the fixed date "1900-01-01 00:00:00". Differences are logged before the update, and
    ''' both writes go through gettrn under the caller's transaction.
    ''' </summary>
    Public Sub EliminarProductos(P As producto, Optional eliminar As Boolean = True)
        If eliminar Then
            P.baja = FechaHora
        Else
            P.baja = "1900-01-01 00:00:00"
        End If
        Dim Pold As New producto
        Pold.FillByproducto(P.id, getConn)
        Dim oDiferencias As New modFunciones.ClsDiffObject(Pold, P)
        If oDiferencias.vDiferenciasEnLinea.Length > 0 Then
            Dim vLog As New modEntities.log("ACTUALIZACION PRODUCTO", "producto", P.id, oDiferencias.vDiferenciasEnLinea)
            vLog.Insert(getConn, gettrn)
        End If
        P.Update(getConn, gettrn)
    End Sub
    ''' <summary>
    ''' Branch list for a selector, led by an entry with id 0 that stands for all branches.
    ''' </summary>
    Public Function CargarSucursales() As List(Of sucursal)
        Dim s As New List(Of sucursal)
        Dim su As New sucursal
        su.id = 0
        su.nombre = "-- TODAS LAS SUCURSALES --"
        s.Add(su)
        s.AddRange(From su1 As sucursal In ClsEnumerados.Instancia.lst_Sucursal Select su1)
        Return s
    End Function
    ''' <summary>
    ''' Splits stock of a parent product into its children. It takes cantFraccionar off the parent's
    ''' quantity row and records an outgoing movement at the source deposit. It then adds each
    ''' child's v_Ingresar at the destination deposit and records an incoming movement. Writes use
    ''' gettrn; the caller commits or rolls back.
    ''' </summary>
    Public Sub FraccionarProductos(Padre As producto, PadreCantidad As producto_cantidad, cantFraccionar As Decimal, depositoIdDestino As Integer)
        Try
            'MODIFICO LA CANTIDAD DEL PRODUCTO NO FRACCIONADO
            With PadreCantidad
                ' Example: a quantity of 10 with cantFraccionar 2 is stored as 8.
                .cantidad -= cantFraccionar
                .Update(getConn, gettrn)
            End With

            'GENERA EL MOV ESTADO EN EL DEPOSITO ORIGEN
            Dim Mov As New movimiento_cantidad
            With Mov
                .movimiento_estado_id = movimiento_estado.getIdEstado("FRACCIONADO EGRESO", "EGRESO")
                .fechahora = Me.FechaHora
                .cantidad = cantFraccionar
                .producto_id = Padre.id
                .deposito_id = PadreCantidad.deposito_id
                .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                .EstadoFila = "N"c
                .Insert(getConn, gettrn)
            End With

            'GENERA EL MOV ESTADO EN EL DEPOSITO DESTINO
            For Each Hijo As producto In (From hi As producto In Padre.lst_HijoProducto Where hi.v_Ingresar > 0).ToList
                ' Only children with v_Ingresar > 0 are processed. An existing destination row is
                ' increased (5 plus 12 gives 17); otherwise a new row is inserted holding just
                ' v_Ingresar.
                Dim hProdCant As New producto_cantidad

                If Hijo.v_lstProductoCantidadSucursal.Find(Function(x) x.deposito_id = depositoIdDestino) IsNot Nothing Then

                    hProdCant = Hijo.v_lstProductoCantidadSucursal.Find(Function(x) x.deposito_id = depositoIdDestino)
                    With hProdCant
                        .cantidad += Hijo.v_Ingresar
                        .Update(getConn, gettrn)
                    End With
                Else
                    With hProdCant
                        .deposito_id = depositoIdDestino
                        .producto_id = Hijo.id
                        .cantidad = Hijo.v_Ingresar
                        .Insert(getConn, gettrn)
                    End With
                End If
                ' Each child gets its own incoming movement, stamped with the same FechaHora as
                ' the outgoing one.
                With New movimiento_cantidad
                    .fechahora = Me.FechaHora
                    .cantidad = Hijo.v_Ingresar
                    .producto_id = Hijo.id
                    .deposito_id = depositoIdDestino
                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    .EstadoFila = "N"c
                    .movimiento_estado_id = movimiento_estado.getIdEstado("FRACCIONADO INGRESO", "INGRESO")
                    .Insert(getConn, gettrn)
                End With

            Next
        Catch ex As Exception
            ' Errors reach the caller as a new Exception that carries the original message.
            Throw New Exception(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the movements of the current product in the current deposit over the whole date range,
    ''' then loads their invoices and remitos with one query each instead of one per movement.
    ''' </summary>
    Public Sub CargarMovimientos()
        Me.lst_Movimiento = movimiento.FillMovimientosByFechasSucursal(getConn, Date.MinValue, Date.MaxValue, 0, Me.Producto.id, Me.Deposito.id, 0, False, 0)
        Dim lf = factura.FillListByIds((From m As movimiento In Me.lst_Movimiento Select m.factura_id).Distinct.ToList, getConn)
        Dim lr = remito.FillListByIds((From m As movimiento In Me.lst_Movimiento Select m.remito_id).Distinct.ToList, getConn)
        For Each m As movimiento In Me.lst_Movimiento
            ' When a movement has both ids, only the invoice is attached.
            If m.factura_id > 0 Then
                m.Factura = lf.Find(Function(x) x.id = m.factura_id)
            ElseIf m.remito_id > 0 Then
                m.Remito = lr.Find(Function(x) x.id = m.remito_id)
            End If
        Next
    End Sub

#Region "Filtro Productos Promos"
    Public Property lstProductosFiltrados As List(Of producto)
        Get
            If _lstProductosFiltrados Is Nothing Then _lstProductosFiltrados = New List(Of producto)
            Return _lstProductosFiltrados
        End Get
        Set(ByVal value As List(Of producto))
            _lstProductosFiltrados = value
        End Set
    End Property
    Private _lstProductosFiltrados As List(Of producto)

    Public Function CargarListaPromocionCategoria() As List(Of promocion)
        Return promocion.FillListAplicableCliente_categoria(getConn)
    End Function
    ''' <summary>
    ''' A rubroId or marcaId of 0 or less means no filter, but the rubro side still keeps only
    ''' products with rubro_id &gt; 0, and the brand side keeps only marca_id &gt;= 0. Example: (3,
    ''' 0) keeps rubro 3 with any non-negative brand.
    ''' </summary>
    Public Sub CargarListasProductosFiltrados(rubroId As Integer, marcaId As Integer)

        Me.lstProductosFiltrados = (From p As producto In Me.lst_Producto
                                    Where (If(rubroId > 0, p.rubro_id = rubroId, p.rubro_id > 0) _
                                            And (If(marcaId > 0, p.marca_id = marcaId, p.marca_id > 0 Or p.marca_id = 0)))
                            ).ToList
    End Sub
    Public Sub CargarListasParaFiltro()

        Me.lst_Rubro = Nothing
        Dim r As New rubro
        r.descripcion = "(TODOS)"
        Me.lst_Rubro.Add(r)
        Me.lst_Marca = Nothing
        Dim ma As New marca
        ma.descripcion = "(TODOS)"
        Me.lst_Marca.Add(ma)
        For Each prod In Me.lst_Producto
            ' Duplicates are detected by reference, so two distinct objects with the same id both
            ' end up in the list.
            If Not Me.lst_Rubro.Exists(Function(x) x Is prod.Rubro) Then Me.lst_Rubro.Add(prod.Rubro)
            If Not Me.lst_Marca.Exists(Function(x) x Is prod.MarKa) Then Me.lst_Marca.Add(prod.MarKa)
        Next
    End Sub
#End Region
#Region "Lista de Precios"

    ''' <summary>
    ''' Builds a grid with four columns bound to cod_bar, descripcion, v_Precio and
    ''' v_PrecioMayorista, in that order. All four share the same template cell.
    ''' </summary>
    Public Function ArmarGrillaFormatos(celdatemplate As DataGridViewCell) As DataGridView
        Dim DgListaPrecio As New DataGridView
        Dim DgCol As New DataGridViewColumn

        With DgCol
            .DataPropertyName = "cod_bar"
            .Name = "Codigo"
            .HeaderText = "Codigo"
            .SortMode = DataGridViewColumnSortMode.Automatic
            .CellTemplate = celdatemplate
        End With
        With DgListaPrecio
            .Columns.Insert(.Columns.Count, DgCol)
            DgCol = New DataGridViewColumn
            With DgCol
                .DataPropertyName = "descripcion"
                .Name = "descripcion"
                .HeaderText = "Descripcion"
                .SortMode = DataGridViewColumnSortMode.Automatic
                .CellTemplate = celdatemplate
            End With

            .Columns.Insert(.Columns.Count, DgCol)
            DgCol = New DataGridViewColumn
            With DgCol
                .DataPropertyName = "v_Precio"
                .Name = "v_Precio"
                .HeaderText = "Precio"
                .SortMode = DataGridViewColumnSortMode.Automatic
                .CellTemplate = celdatemplate
            End With

            .Columns.Insert(.Columns.Count, DgCol)
            DgCol = New DataGridViewColumn
            With DgCol
                .DataPropertyName = "v_PrecioMayorista"
                .Name = "v_PrecioMayorista"
                .HeaderText = "Mayorista"
                .SortMode = DataGridViewColumnSortMode.Automatic
                .CellTemplate = celdatemplate
            End With
            .Columns.Insert(.Columns.Count, DgCol)

        End With

        Return DgListaPrecio
    End Function
    ''' <summary>
    ''' Reads a price sheet into lst_Producto: each row is looked up by barcode and receives the new
    ''' prices where they differ. Nothing is saved here; PersistirPreciosActualizados writes the
    ''' changes later.
    ''' </summary>
    Public Sub ImportarExcel(T As DataTable)
        Dim Codigo As String = ""
        Dim MsjError As String = ""
        MsjError = ControlarColumnas(T)
        ' The columns are checked before lst_Producto is cleared, so a sheet with a missing column
        ' leaves the current list as it was.
        If MsjError.Length = 0 Then
            Me.lst_Producto.Clear()
            For Each r As DataRow In T.Rows
                Codigo = r("Codigo")
                Dim prod As New producto
                prod.FillproductoByCodBar(Codigo, ClsVariablesSesion.Instancia.getConn)
                ' Rows whose product has no latest stock record are skipped without notice. A
                ' product with id 0 stops the import and leaves the rows read so far in
                ' lst_Producto.
                If prod.v_UltimoProductoStock IsNot Nothing Then
                    If prod.id = 0 Then Throw New Exception("No se encontró el producto con el codigo de barra " & Codigo & ". Por favor corregir para poder procesar.")
                    ' A blank Precio cell keeps the current price; only a different value is
                    ' recorded in v_PrecioModificado.
                    If Not r.IsNull("Precio") AndAlso prod.v_Precio <> r("Precio") Then prod.v_PrecioModificado = CDec(r("Precio"))
                    If Not r.IsNull("Mayorista") AndAlso prod.v_PrecioMayorista <> r("Mayorista") Then
                        prod.v_PrecioMayoristaModificado = CDec(r("Mayorista"))
                        Dim promocionLinConMayorista As New modEntities.promocion_linea
                        ' The wholesale price is kept as an IMPORTE line of the promotion named
                        ' "Mayorista"; the product's existing line is reused, or a new one is
                        ' added to it.
                        Dim PromocionMayoristaId As Integer = ClsEnumerados.Instancia.lstPromocion.Find(Function(x) x.descripcion = "Mayorista").id
                        If prod.lst_Promocion_linea.Count > 0 AndAlso prod.lst_Promocion_linea.Find(Function(x) x.promocion_id = PromocionMayoristaId) IsNot Nothing Then
                            promocionLinConMayorista = prod.lst_Promocion_linea.Find(Function(x) x.promocion_id = PromocionMayoristaId)
                        Else
                            promocionLinConMayorista.producto_id = prod.id
                            promocionLinConMayorista.promocion_id = PromocionMayoristaId
                            promocionLinConMayorista.descripcion = prod.descripcion
                            promocionLinConMayorista.tipo = "IMPORTE"
                            prod.lst_Promocion_linea.Add(promocionLinConMayorista)
                        End If

                        ' The discount is the retail price minus the wholesale price, preferring
                        ' the new retail price. Example: new price 120 and wholesale 90 give 30;
                        ' with no new price, a current 100 gives 10. With neither above 0 the
                        ' discount stays unchanged.
                        If prod.v_PrecioModificado > 0 Then
                            promocionLinConMayorista.descuento = prod.v_PrecioModificado - prod.v_PrecioMayoristaModificado
                        ElseIf prod.v_Precio > 0 Then
                            promocionLinConMayorista.descuento = prod.v_Precio - prod.v_PrecioMayoristaModificado
                        End If

                    End If
                    Me.lst_Producto.Add(prod)

                End If

            Next
        Else
            Throw New Exception("Error en el formato Excel. Falta la columna " & MsjError & ". Por favor corregir para poder procesar.")
        End If

    End Sub
    ''' <summary>
    ''' Returns the first missing column name, checked in the order Codigo, Precio, Mayorista, or ""
    ''' when all three are present.
    ''' </summary>
    Private Function ControlarColumnas(Ta As DataTable) As String
        With Ta
            If Not .Columns.Contains("Codigo") Then Return "Codigo"
            If Not .Columns.Contains("Precio") Then Return "Precio"
            If Not .Columns.Contains("Mayorista") Then Return "Mayorista"
            Return ""
        End With
    End Function
    ''' <summary>
    ''' Builds the confirmation text with at most 20 product names. Example: 25 selected rows list
    ''' 20 names followed by "y 5 mas... ", while the question still says 25.
    ''' </summary>
    Public Function ArmarMensajeActualizacion(filas As DataGridViewSelectedRowCollection, tipo As String, tipocalculo As String) As String
        Dim MsjListaProductos As String = ""
        Dim i As Integer = 0
        For Each fila As DataGridViewRow In filas
            i += 1
            Dim nombre As String = ""
            nombre = CType(fila.DataBoundItem, modEntities.producto).DescMarc
            MsjListaProductos &= nombre & Chr(13) & Chr(10)
            If i = 20 AndAlso filas.Count > 20 Then
                MsjListaProductos &= "y " & filas.Count - 20 & " mas... "
                Exit For
            End If
        Next
        Dim Mensaje As String = "¿Está seguro que desea " & tipo & " el " & tipocalculo & " de los siguientes " & filas.Count & " productos seleccionados?" & Chr(13) & Chr(10) & MsjListaProductos
        Return Mensaje
    End Function
    ''' <summary>
    ''' For each selected grid row, the bound product becomes Me.Producto and its changed prices are
    ''' written through gettrn, so the caller owns the transaction.
    ''' </summary>
    Public Sub PersistirPreciosActualizados(filas As DataGridViewSelectedRowCollection, Promocion As promocion)
        For Each fila As DataGridViewRow In filas
            Me.Producto = fila.DataBoundItem
            Dim fechahora As DateTime = ClsMain.FechaHora
            ' The stock price is written only when ImportarExcel recorded a new price; the
            ' promotion lines are checked for every row.
            If Me.Producto.v_PrecioModificado > 0 Then
                ActualizarProductosStock(Me.Producto, fechahora)
            End If
            ActualizarProductosPromociones(Me.Producto, fechahora, Promocion)
        Next
    End Sub
    ''' <summary>
    ''' Writes all of the product's promotion lines when none are stored yet, or when the sum of
    ''' their descuento differs from the stored sum. Example: stored 10+5 against 10+8 writes, while
    ''' a change that keeps the same total writes nothing.
    ''' </summary>
    Private Sub ActualizarProductosPromociones(Prod As producto, fechaHora As DateTime, Promocion As promocion)
        Dim lst_Proml = promocion_linea.FillListByProductoEmpresaSesion(Prod.id, getConn)
        If lst_Proml.Count <> 0 Then
            If Prod.lst_Promocion_linea.Sum(Function(pl) pl.descuento) <> lst_Proml.Sum(Function(pl) pl.descuento) Then
                For Each pl In Prod.lst_Promocion_linea
                    pl.InsertUpdate(getConn, gettrn)
                Next
            End If
        Else
            For Each pl In Prod.lst_Promocion_linea
                pl.InsertUpdate(getConn, gettrn)
            Next
        End If
    End Sub
    Public Sub ActualizarProductosStock(Prod As producto, fechaHora As DateTime)
        ' Sends the new price for all of the product's stock rows, then also saves the in-memory
        ' latest stock object when its price still differs, so that object holds the new price
        ' too.
        producto_stk.UpdatePrecio(Prod.v_PrecioModificado, Prod.id, getConn, gettrn)
        If Prod.v_UltimoProductoStock IsNot Nothing Then
            If Prod.v_UltimoProductoStock.precio <> Prod.v_PrecioModificado Then
                Dim ps As New producto_stk
                ps = Prod.v_UltimoProductoStock
                ps.precio = Prod.v_PrecioModificado
                ps.Update(getConn, gettrn)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the product's price components that changed, through the caller's gettrn: a new one
    ''' is inserted and a stored one whose importe differs is updated, its old value going to
    ''' producto_calculo_historico first. Returns True when anything was written.
    ''' </summary>
    Public Function ActualizarProductosCalculos(prod As producto, fechaHora As Date) As Boolean
        ' The stored rows are read with getConn alone; the loop below compares each one with its
        ' in-memory entry by id.
        Dim guardados = EntidadBase.ListaSQL(Of producto_calculo)(getConn, "SELECT * FROM producto_calculo WHERE producto_id=@p0", prod.id)
        Dim cambio As Boolean = False
        For Each pc In prod.lstProductoCalculo
            Dim anterior = guardados.Find(Function(g) g.id = pc.id)
            ' A calculation with id 0, or whose id is not among the stored rows, is inserted as
            ' new.
            If pc.id = 0 OrElse anterior Is Nothing Then
                pc.producto_id = prod.id
                pc.fechahora = fechaHora
                pc.Insert(getConn, gettrn)
                cambio = True
            ElseIf anterior.importe <> pc.importe Then
                Dim historico As New producto_calculo_historico With {.producto_id = anterior.producto_id, .tipo_producto_calculo_id = anterior.tipo_producto_calculo_id,
                                                                       .importe = anterior.importe, .empresa_id = anterior.empresa_id, .moneda_id = anterior.moneda_id,
                                                                       .fechahora = fechaHora}
                historico.Insert(getConn, gettrn)
                pc.fechahora = fechaHora
                pc.Update(getConn, gettrn)
                cambio = True
            End If
        Next
        Return cambio
    End Function
#End Region
End Class
