' Loads a spreadsheet of product codes and prices, matches each row to a stored product, and
' writes the new sale and wholesale prices to the database in one transaction. The import button
' reads the first sheet and checks its required columns. It then resolves every row to a product
' by barcode and/or supplier code, showing matched rows in one grid and unmatched codes in a
' second panel. The update button opens a transaction on the shared session, rewrites each matched
' product's price calculations and logs each save. It commits only after every row succeeds and
' rolls back otherwise. The export button builds an empty grid whose headers are the column names
' the import expects.
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports modEntities
Imports modEstilos
Imports modFunciones
Imports modCompras


Public Class FrmImportarPreciosExcel

    ''' <summary>
    ''' Pairs a promotion id with the price the spreadsheet gives for it; the constructor starts
    ''' both at zero.
    ''' </summary>
    Private Class listaPrecio
        Public Property promocionId As Integer
        Public Property precio As Decimal

        Public Sub New()
            promocionId = 0
            precio = 0
        End Sub
    End Class

    ''' <summary>
    ''' One matched spreadsheet row: the codes and prices read from it, the product it resolved to,
    ''' and any per-promotion prices, plus display-only properties for the grid.
    ''' </summary>
    Private Class TablaExcel

        Private _numeroFila As Integer
        Private _codigoBarra As String
        Private _codigoProveedor As String
        Private _precioVenta As Decimal
        Private _mayoristaBase As Decimal
        Private _datoOpcional As String
        Private _lst_ListaPrecio As List(Of listaPrecio)
        Private _auxString As String
        Private _auxBoolean As Boolean
        Private _Producto As producto

        ''' <summary>
        ''' Lazily creates a blank product, so callers can read or fill Producto without a null
        ''' check.
        ''' </summary>
        Public Property Producto() As producto
            Get
                If _Producto Is Nothing Then _Producto = New producto
                Return _Producto
            End Get
            Set(ByVal value As producto)
                _Producto = value
            End Set
        End Property

        Public Property numeroFila() As Integer
            Get
                Return _numeroFila
            End Get
            Set(ByVal value As Integer)
                _numeroFila = value
            End Set
        End Property
        Public Property codigoBarra() As String
            Get
                Return _codigoBarra
            End Get
            Set(ByVal value As String)
                _codigoBarra = value
            End Set
        End Property
        Public Property codigoProveedor() As String
            Get
                Return _codigoProveedor
            End Get
            Set(ByVal value As String)
                _codigoProveedor = value
            End Set
        End Property
        Public Property precioVenta() As Decimal
            Get
                Return _precioVenta
            End Get
            Set(ByVal value As Decimal)
                _precioVenta = value
            End Set
        End Property
        Public Property MayoristaBase() As Decimal
            Get
                Return _mayoristaBase
            End Get
            Set(ByVal value As Decimal)
                _mayoristaBase = value
            End Set
        End Property
        ''' <summary>
        ''' Same lazy creation as Producto, so enumerating the list never meets Nothing through this
        ''' getter.
        ''' </summary>
        Public Property lst_ListaPrecio() As List(Of listaPrecio)
            Get
                If _lst_ListaPrecio Is Nothing Then _lst_ListaPrecio = New List(Of listaPrecio)
                Return _lst_ListaPrecio
            End Get
            Set(ByVal value As List(Of listaPrecio))
                _lst_ListaPrecio = value
            End Set
        End Property
        Public Property datoOpcional() As String
            Get
                Return _datoOpcional
            End Get
            Set(ByVal value As String)
                _datoOpcional = value
            End Set
        End Property
        Public Property auxString() As String
            Get
                Return _auxString
            End Get
            Set(ByVal value As String)
                _auxString = value
            End Set
        End Property
        ''' <summary>
        ''' Set during import when a row already in the matched list has the same barcode and
        ''' supplier code as this one.
        ''' </summary>
        Public Property auxBoolean() As Boolean
            Get
                Return _auxBoolean
            End Get
            Set(ByVal value As Boolean)
                _auxBoolean = value
            End Set
        End Property

        ''' <summary>
        ''' Starts every text field as an empty string, so the import's empty-code checks work on a
        ''' fresh instance.
        ''' </summary>
        Sub New()
            Me.numeroFila = 0
            Me.codigoBarra = ""
            Me.codigoProveedor = ""
            Me.datoOpcional = ""
            Me.precioVenta = 0
            Me.lst_ListaPrecio = New List(Of listaPrecio)
            Me.auxString = ""
            Me.auxBoolean = False
            Me.Producto = New producto
        End Sub

        ''' <summary>
        ''' Copies the fields one by one; the list and product are reference types, so the clone
        ''' shares the same list and product objects and a change through either is seen by both.
        ''' </summary>
        Public Function Clone() As TablaExcel
            Dim _clone As New TablaExcel
            With _clone
                .numeroFila = Me.numeroFila
                .codigoBarra = Me.codigoBarra
                .codigoProveedor = Me.codigoProveedor
                .datoOpcional = Me.datoOpcional
                .precioVenta = Me.precioVenta
                .lst_ListaPrecio = Me.lst_ListaPrecio
                .auxString = Me.auxString
                .auxBoolean = Me.auxBoolean
                .Producto = Me.Producto
            End With
            Return _clone
        End Function

        ''' <summary>
        ''' Shows the resolved product's description; with a blank product this is whatever an
        ''' unfilled producto holds.
        ''' </summary>
        Public ReadOnly Property v_NombreProducto() As String
            Get
                Return Me.Producto.DescMarc
            End Get
        End Property

        ''' <summary>
        ''' Lists, for each promotion price above zero, the gap between the sale price and that
        ''' price. For example, sale price 100 with list prices 80, 0 and 90 yields two
        ''' currency-formatted entries for 20 and 10, separated by spaces. The trailing space is
        ''' trimmed.
        ''' </summary>
        Public ReadOnly Property vDescuentoListas() As String
            Get
                Dim result As String = ""
                For Each itm As listaPrecio In _lst_ListaPrecio
                    If itm.precio > 0 Then
                        result &= "(" & FormatCurrency(_precioVenta - itm.precio, 2) & ") "
                    End If
                Next
                result = result.TrimEnd()
                Return result
            End Get
        End Property

        ''' <summary>
        ''' Same filtering as vDescuentoListas, but shows the promotion prices themselves rather
        ''' than the gap.
        ''' </summary>
        Public ReadOnly Property vListas() As String
            Get
                Dim result As String = ""
                For Each itm As listaPrecio In _lst_ListaPrecio
                    If itm.precio > 0 Then
                        result &= "(" & FormatCurrency(itm.precio, 2) & ") "
                    End If
                Next
                result = result.TrimEnd()
                Return result
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Matched rows from the last import; replaced on each import and read by both update routines.
    ''' </summary>
    Private LstTablaExcel As List(Of TablaExcel)
    ''' <summary>
    ''' Codes from the last import that matched no product, bound to the lower grid.
    ''' </summary>
    Private LstProductoNoEncontrado As New List(Of producto)

    ''' <summary>
    ''' Stores the given session in the shared instance, so every database call in this form goes
    ''' through that session's connection and transaction.
    ''' </summary>
    Public Sub New(ByVal varSession As ClsVariablesSesion)
        Me.InitializeComponent()
        ClsVariablesSesion.Instancia = varSession
    End Sub
    ''' <summary>
    ''' The lower panel for unmatched codes stays hidden until an import finds some; grid columns
    ''' are predefined, so auto-generation is off.
    ''' </summary>
    Private Sub frmImportarPreciosExcel_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        dgvExcelProcesado.AutoGenerateColumns = False
        dgvCodigosNoEncontrados.AutoGenerateColumns = False
        splPrincipal.Panel2Collapsed = True

    End Sub

    ''' <summary>
    ''' Exports a headers-only grid so users get a spreadsheet with exactly the column names the
    ''' import checks for.
    ''' </summary>
    Private Sub btnExportarFormato_Click(sender As Object, e As EventArgs) Handles btnExportarFormato.Click

        Dim dgv As New DataGridView()
        dgv = Me.ArmarGrillaFormatos
        If dgv.Columns.Count <> 0 Then DataGridView2Excel(dgv)

    End Sub
    ''' <summary>
    ''' Rebuilds both lists from scratch and keeps the update button disabled until at least one row
    ''' matches a product.
    ''' </summary>
    Private Sub btnImportar_Click(sender As Object, e As EventArgs) Handles btnImportar.Click

        LstTablaExcel = New List(Of TablaExcel)
        btnActualizarPrecios.Enabled = False
        LstProductoNoEncontrado = New List(Of producto)
        Dim dt As New DataTable
        Dim dsExcel As New DataSet

        Dim msg As String = ""
        ' A Nothing result (no file read) skips the whole import; only the first table of the data
        ' set is used.
        dsExcel = Imports4Excel(msg)
        Dim frm As New Form
        Dim pb As New ProgressBar
        Dim lbl As New Label
        Try
            If dsExcel IsNot Nothing Then
                dt = dsExcel.Tables(0)
                ' A missing required column shows its own message and stops here, leaving the
                ' grids as they were.
                If columnasCorrectas(dt) = True Then
                    Dim j As Integer = 0
                    ' The progress bar and label are handed over so this loop can advance them;
                    ' the maximum is the raw row count, matched or not.
                    frm = FormularioProgreso(pb, lbl)
                    pb.Maximum = dt.Rows.Count
                    frm.Show()
                    For Each row As DataRow In dt.Rows

                        Dim fila As New TablaExcel
                        With fila
                            ' Row numbers count every spreadsheet data row from 1, including rows
                            ' that later end up unmatched.
                            j += 1
                            .numeroFila = j
                            .codigoBarra = IIf(IsDBNull(row("Codigo_Barra")) = True, "", row("Codigo_Barra"))
                            .codigoProveedor = IIf(IsDBNull(row("Codigo_Proveedor")) = True, "", row("Codigo_Proveedor"))
                            ' A blank price cell becomes 0, which the update later treats as
                            ' "leave sale price unchanged". Text that cannot convert makes CDec
                            ' throw, and the catch below aborts the whole import.
                            .precioVenta = CDec(IIf(IsDBNull(row("Precio_Venta")) = True, 0, row("Precio_Venta")))
                            ' Mayorista is optional: a missing column or blank cell gives 0, which
                            ' likewise skips the wholesale update for that row.
                            .MayoristaBase = CDec(If(dt.Columns.Contains("Mayorista") = False OrElse IsDBNull(row("Mayorista")) = True, 0, row("Mayorista")))
                            ' Runs before this row is added, so only earlier matched rows count as
                            ' duplicates; unmatched rows never enter the list and are not
                            ' compared.
                            If LstTablaExcel.Find(Function(x) x.codigoBarra = fila.codigoBarra AndAlso x.codigoProveedor = fila.codigoProveedor) Is Nothing = False Then
                                .auxBoolean = True
                            End If
                            ' With both codes present, the row matches only when exactly one
                            ' product fits both. Zero or several matches leave the blank product
                            ' in place, so the row is reported as not found.
                            If .codigoBarra <> "" And .codigoProveedor <> "" Then
                                Dim lstProd As New List(Of producto)
                                lstProd = producto.FillListByFilter(ClsVariablesSesion.Instancia.getConn, , .codigoBarra, .codigoProveedor)
                                If lstProd.Count = 1 Then
                                    .Producto = lstProd.First
                                End If
                            ' With one code only, the product is filled in place by that code; the
                            ' id check below decides whether the lookup found anything.
                            ElseIf .codigoBarra <> "" Then
                                .Producto.FillproductoByCodBar(.codigoBarra, ClsVariablesSesion.Instancia.getConn)
                            ElseIf .codigoProveedor <> "" Then
                                .Producto.FillproductoByCodProveedor(.codigoProveedor, ClsVariablesSesion.Instancia.getConn)
                            End If
                            ' A positive product id is the only test for a match; unmatched rows
                            ' keep just their two codes for the lower grid.
                            If .Producto.id > 0 Then
                                LstTablaExcel.Add(fila)
                            Else
                                Dim aux As New producto
                                aux.cod_bar = .codigoBarra
                                aux.cod_bar_proveedor = .codigoProveedor
                                LstProductoNoEncontrado.Add(aux)
                            End If
                        End With
                        pb.Value += 1
                        lbl.Text = "Cargando Excel: " & pb.Value & " de " & pb.Maximum

                        ' Lets the progress form repaint between rows; without it the window
                        ' freezes until the loop ends.
                        Application.DoEvents()

                    Next
                    frm.Close()
                    ' Binding happens only after the loop, so a failure mid-loop leaves the grid
                    ' showing the previous import.
                    dgvExcelProcesado.DataSource = New SortList(Of TablaExcel)(LstTablaExcel)
                    If LstProductoNoEncontrado.Count > 0 Then
                        dgvCodigosNoEncontrados.DataSource = LstProductoNoEncontrado
                        splPrincipal.Panel2Collapsed = False
                    Else
                        splPrincipal.Panel2Collapsed = True
                    End If
                    dgvExcelProcesado.Visible = True
                    ' The update button stays disabled when nothing matched, since the update
                    ' routine assumes a non-empty list.
                    If LstTablaExcel.Count > 0 Then btnActualizarPrecios.Enabled = True

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            frm.Close()
        End Try
    End Sub
    ''' <summary>
    ''' All writes share one transaction: any exception from the update routine reaches the catch,
    ''' which rolls back every row written so far, and commit happens only after the last row.
    ''' </summary>
    Private Sub btnProcesarArchivo_Click(sender As Object, e As EventArgs) Handles btnActualizarPrecios.Click

        If MessageBox.Show("Esta seguro que desea actualizar?", "Actualizar", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
            Try
                ClsVariablesSesion.Instancia.IniciarTrn()

                Me.ActualizarPrecioVentaLstTablaExcel()
                ClsVariablesSesion.Instancia.getTrn.Commit()
                ' Disabled after a successful commit so the same list cannot be applied twice
                ' without a fresh import.
                btnActualizarPrecios.Enabled = False
                MessageBox.Show("Datos actaulziados correctamente", "Procesado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ClsVariablesSesion.Instancia.getTrn.Rollback()
                MessageBox.Show("Error al procesar" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Checks the three required columns in a fixed order and reports only the first missing one;
    ''' Mayorista is not required here.
    ''' </summary>
    Private Function columnasCorrectas(ByVal Ta As DataTable) As Boolean
        Dim result As Boolean = True
        With Ta
            If .Columns.Contains("Codigo_Proveedor") = False Then
                MessageBox.Show("El archivo excel no posee la columna: Codigo_Proveedor", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                result = False
            ElseIf .Columns.Contains("Codigo_Barra") = False Then
                MessageBox.Show("El archivo excel no posee la columna: Codigo_Barra", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                result = False
            ElseIf .Columns.Contains("Precio_Venta") = False Then
                MessageBox.Show("El archivo excel no posee la columna: Precio_Venta", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                result = False
            End If
        End With
        Return result
    End Function

    ''' <summary>
    ''' Loads all price calculations for the matched products in one query, then handles each row in
    ''' memory before saving its product. Rows with both prices at zero still reach the save call
    ''' with their product's calculations untouched. Must run inside the transaction opened by the
    ''' caller, because the log inserts use it.
    ''' </summary>
    Private Sub ActualizarPrecioVentaLstTablaExcel()
        Dim lstComp As New List(Of producto_calculo)
        ' Distinct ids keep the query from repeating a product that appears on several rows;
        ' results are limited to the session's company.
        lstComp = producto_calculo.FillListByProductoIds(LstTablaExcel.Select(Function(te) te.Producto.id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.Empresa.id)
        Dim frm As New Form
        Dim pb As New ProgressBar
        Dim lbl As New Label
        Try
            frm = FormularioProgreso(pb, lbl)
            pb.Maximum = LstTablaExcel.Count
            frm.Show()
            ' Every row in the list already has a positive id after import, so the filter normally
            ' keeps them all and the progress count matches.
            For Each tabImportarExcel As TablaExcel In LstTablaExcel.FindAll(Function(x) x.Producto.id > 0)
                Dim msj_log As String = ""
                If tabImportarExcel.precioVenta > 0 Then
                    ' Replaces the product's calculation list with this product's entries from the
                    ' preloaded set. These are the same objects held in lstComp, so several rows
                    ' for one product modify the same entries.
                    tabImportarExcel.Producto.lstProductoCalculo = lstComp.FindAll(Function(x) x.producto_id = tabImportarExcel.Producto.id)
                    Dim calculo As New producto_calculo
                    calculo = tabImportarExcel.Producto.lstProductoCalculo.Find(Function(x) x.Tipo_producto_calculo.tipo = "PRECIO VENTA")
                    ' An existing entry with a saved id has its amount overwritten in place;
                    ' otherwise a new entry is added in the first currency and flagged "N" for the
                    ' save routine.
                    If calculo Is Nothing = False AndAlso calculo.id > 0 Then
                        calculo.importe = tabImportarExcel.precioVenta
                    Else
                        tabImportarExcel.Producto.lstProductoCalculo.Add(New producto_calculo With {
                                                                                                .importe = tabImportarExcel.precioVenta,
                                                                                                .producto_id = tabImportarExcel.Producto.id,
                                                                                                .tipo_producto_calculo_id = ClsEnumerados.Instancia.lstTipoProductoCalculo.Find(Function(x) x.tipo = "PRECIO VENTA").id,
                                                                                                .empresa_id = ClsVariablesSesion.Instancia.Empresa.id,
                                                                                                .moneda_id = ClsEnumerados.Instancia.lst_Moneda.First.id,
                                                                                                .EstadoFila = "N"
                                                                                                })

                    End If
                End If

                ' Reuses the list loaded for the sale price when that branch ran, so both changes
                ' go out in one save. Otherwise it loads the list here. Example: price 150 and
                ' wholesale 120 update both entries of one list; price 0 and wholesale 120 load
                ' the list here and change only the wholesale entry.
                If tabImportarExcel.MayoristaBase > 0 Then
                    If tabImportarExcel.precioVenta <= 0 Then tabImportarExcel.Producto.lstProductoCalculo = lstComp.FindAll(Function(x) x.producto_id = tabImportarExcel.Producto.id)
                    Dim calculo As New producto_calculo
                    calculo = tabImportarExcel.Producto.lstProductoCalculo.Find(Function(x) x.Tipo_producto_calculo.tipo = "MAYORISTA")
                    If calculo Is Nothing = False AndAlso calculo.id > 0 Then
                        calculo.importe = tabImportarExcel.MayoristaBase
                    Else
                        tabImportarExcel.Producto.lstProductoCalculo.Add(New producto_calculo With {
                                                                                                .importe = tabImportarExcel.MayoristaBase,
                                                                                                .producto_id = tabImportarExcel.Producto.id,
                                                                                                .tipo_producto_calculo_id = ClsEnumerados.Instancia.lstTipoProductoCalculo.Find(Function(x) x.tipo = "MAYORISTA").id,
                                                                                                .empresa_id = ClsVariablesSesion.Instancia.Empresa.id,
                                                                                                .moneda_id = ClsEnumerados.Instancia.lst_Moneda.First.id,
                                                                                                .EstadoFila = "N"
                                                                                                })
                    End If
                End If

                Dim cp As New ClsProducto

                ' A log entry is written only when the save reports success, keyed by product id
                ' under the Excel price-update category.
                If cp.ActualizarProductosCalculos(tabImportarExcel.Producto, ClsMain.FechaHora) Then
                    Dim l As New log
                    l.fechahora = ClsVariablesSesion.Instancia.FechaHora
                    l.log = "Actualizo compomente/s de prooducto_calculo"
                    l.tabla = "producto_calculo"
                    l.clave = tabImportarExcel.Producto.id
                    l.log_categoria_id = log_categoria.getLogCategoriaId("ACTUALIZAR PRECIO VENTA DESDE EXCEL")
                    l.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    l.EstadoFila = "N"
                    l.Insert(ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)
                End If
                pb.Value += 1
                lbl.Text = "Actualizando Precios de Productos: " & pb.Value & " de " & pb.Maximum

                Application.DoEvents()
            Next

            frm.Close()
        Catch ex As Exception
            frm.Close()
            Throw New Exception(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Turns each per-promotion price of a row into a fixed-amount discount line on that promotion.
    ''' The discount is the product's current sale price minus the promotion price. Writes use the
    ''' session transaction, so one must already be open. It exits early when no promotion applies
    ''' to a client category or the list is empty.
    ''' </summary>
    Private Sub ActualizarPrecioMayoristaLstTablaExcel()
        Dim lstComp As New List(Of producto_calculo)
        lstComp = producto_calculo.FillListByProductoIds(LstTablaExcel.Select(Function(te) te.Producto.id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
        Dim lstPromociones As List(Of promocion) = promocion.FillListAplicableCliente_categoria(ClsVariablesSesion.Instancia.getConn)

        If lstPromociones.Count = 0 OrElse LstTablaExcel.Count = 0 Then Exit Sub
        Dim frm As New Form
        Dim pb As New ProgressBar
        Dim lbl As New Label
        Try
            frm = FormularioProgreso(pb, lbl)
            pb.Maximum = LstTablaExcel.Count
            frm.Show()
            For Each tabImportarExcel As TablaExcel In LstTablaExcel
                For Each itm As listaPrecio In tabImportarExcel.lst_ListaPrecio
                    If tabImportarExcel.Producto.id > 0 Then
                        ' Reloads the product's calculations from the preloaded set so
                        ' ObtenerPrecioVta below works from stored values.
                        tabImportarExcel.Producto.lstProductoCalculo = lstComp.FindAll(Function(x) x.producto_id = tabImportarExcel.Producto.id)
                        Dim plin As New promocion_linea
                        ' An existing line for the same promotion is reused and flagged "U".
                        ' Otherwise a new "IMPORTE" line with no cap, order 0 and no authorisation
                        ' is built and flagged "N".
                        If tabImportarExcel.Producto.lst_Promocion_linea.Exists(Function(x) x.promocion_id = itm.promocionId) Then
                            plin = tabImportarExcel.Producto.lst_Promocion_linea.Find(Function(x) x.promocion_id = itm.promocionId)
                            plin.EstadoFila = "U"
                        Else
                            With plin
                                .descripcion = tabImportarExcel.Producto.DescMarc
                                .tope = 0
                                .tipo = "IMPORTE"
                                .acumulativo = False
                                .autorizar = False
                                .orden = 0
                                .producto_id = tabImportarExcel.Producto.id
                                .promocion_id = itm.promocionId
                                .EstadoFila = "N"
                            End With
                        End If
                        ' A promotion price of zero or less leaves the line untouched and unsaved.
                        If itm.precio > 0 Then
                            Dim precMay As Decimal = tabImportarExcel.Producto.ObtenerPrecioVta(tabImportarExcel.Producto.lstProductoCalculo)
                            ' Writes only when the discount changes. Example: sale price 150 and
                            ' promotion price 120 give a discount of 30; if the line already holds
                            ' 30, nothing is saved or logged.
                            If plin.descuento <> precMay - itm.precio Then
                                plin.descuento = precMay - itm.precio
                                ' An id of 0 means the line has never been stored, so it is
                                ' inserted; otherwise it is updated.
                                If plin.id = 0 Then
                                    plin.Insert(ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)
                                Else
                                    plin.Update(ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)
                                End If

                                Dim l As New log
                                l.fechahora = ClsVariablesSesion.Instancia.FechaHora
                                ' Records the sale price and the promotion price as an old-to-new
                                ' pair, keyed by the promotion line's id after insert or update.
                                l.log = "Precio Mayorista:" & precMay & "->" & itm.precio
                                l.tabla = "promocion_linea"
                                l.clave = plin.id
                                l.log_categoria_id = log_categoria.getLogCategoriaId("ACTUALIZAR MAYORISTA DESDE EXCEL")
                                l.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                                l.Usuario = ClsVariablesSesion.Instancia.Usuario
                                l.EstadoFila = "N"
                                l.Insert(ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)
                            End If
                        End If
                    End If
                Next
                pb.Value += 1
                lbl.Text = "Actualizando Mayorista: " & pb.Value & " de " & pb.Maximum

                Application.DoEvents()

            Next

            frm.Close()
        Catch ex As Exception
            frm.Close()
            Throw New Exception(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Builds an unbound grid whose four columns carry exactly the names the import reads,
    ''' including the optional Mayorista. Each column borrows the cell template of the processed
    ''' grid's first column, so that grid must have at least one column defined.
    ''' </summary>
    Public Function ArmarGrillaFormatos() As System.Windows.Forms.DataGridView

        Dim dgv As New DataGridView
        Dim col As New DataGridViewColumn

        With col
            .DataPropertyName = "Codigo_Barra"
            .Name = "Codigo_Barra"
            .HeaderText = "Codigo_Barra"
            .SortMode = DataGridViewColumnSortMode.Automatic
            .CellTemplate = dgvExcelProcesado.Columns(0).CellTemplate
        End With
        ' Inserting at the current count appends, which keeps the columns in the order the
        ' spreadsheet is expected to have.
        dgv.Columns.Insert(dgv.Columns.Count, col)

        col = New DataGridViewColumn

        With col
            .DataPropertyName = "Codigo_Proveedor"
            .Name = "Codigo_Proveedor"
            .HeaderText = "Codigo_Proveedor"
            .SortMode = DataGridViewColumnSortMode.Automatic
            .CellTemplate = dgvExcelProcesado.Columns(0).CellTemplate
        End With

        dgv.Columns.Insert(dgv.Columns.Count, col)

        col = New DataGridViewColumn

        With col
            .DataPropertyName = "Precio_Venta"
            .Name = "Precio_Venta"
            .HeaderText = "Precio_Venta"
            .SortMode = DataGridViewColumnSortMode.Automatic
            .CellTemplate = dgvExcelProcesado.Columns(0).CellTemplate
        End With

        dgv.Columns.Insert(dgv.Columns.Count, col)

        col = New DataGridViewColumn

        With col
            .DataPropertyName = "Mayorista"
            .Name = "Mayorista"
            .HeaderText = "Mayorista"
            .SortMode = DataGridViewColumnSortMode.Automatic
            .CellTemplate = dgvExcelProcesado.Columns(0).CellTemplate
        End With

        dgv.Columns.Insert(dgv.Columns.Count, col)

        Return dgv

    End Function

End Class
