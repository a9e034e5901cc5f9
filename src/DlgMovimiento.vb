' Shows a product's stock movements in a deposit, filtered by search criteria the user builds and
' grouped into batches. ClsCriterio owns the criteria list, the choices in cbxCriterios and the
' input controls it creates in gbxFiltros. Each add or remove goes through it, then the criteria
' grid, the combo and the controls are refreshed in that order. A search loads movements into
' Cls.lst_Movimiento, narrows them by each criterion, groups them into lstAgrupados and binds that
' list to the movements grid. The text filter, Excel export and context-menu actions read from
' that grid or lstAgrupados, while the total labels read the ungrouped Cls.lst_Movimiento.
Imports modEntities
Imports modEstilos
Imports modFunciones
Imports modPermisos
Imports modStock
Imports modReportes

Public Class DlgMovimiento
    ''' <summary>
    ''' Holds the product, the deposit and the movement list that each search replaces.
    ''' </summary>
    Dim Cls As New ClsProducto
    ''' <summary>
    ''' Owns the criteria list bound through bgsCriterios; both constructors set its Mostrar flags.
    ''' </summary>
    Dim ClsCriterio As New criterio_busqueda
    Dim bgsCriterios As New BindingSource
    ''' <summary>
    ''' Grouped rows of anonymous type. The text filter always starts from this list, so clearing
    ''' the filter text brings every row back. It is reset to an empty list when a search finds
    ''' nothing.
    ''' </summary>
    Dim lstAgrupados As IList = New List(Of Object)
    ''' <summary>
    ''' Leaves Cls.Producto and Cls.Deposito as ClsProducto creates them; Load then adds the date
    ''' criterion only if both have an id above zero.
    ''' </summary>
    Sub New(MostrarCriterioDeposito As Boolean, MostrarCriterioSucursal As Boolean, MostrarCriterioMotivo As Boolean)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        With ClsCriterio
            .MostrarDeposito = MostrarCriterioDeposito
            .MostrarSucursal = MostrarCriterioSucursal
            .MostrarMotivo = MostrarCriterioMotivo
        End With
    End Sub
    ''' <summary>
    ''' Sets the product and deposit before Load runs, so the title, the default date criterion and
    ''' the product-based search all use them.
    ''' </summary>
    Sub New(Producto As producto, Deposito As deposito, MostrarCriterioDeposito As Boolean, MostrarCriterioSucursal As Boolean, MostrarCriterioMotivo As Boolean)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Cls.Producto = Producto
        Cls.Deposito = Deposito

        With ClsCriterio
            .MostrarDeposito = MostrarCriterioDeposito
            .MostrarSucursal = MostrarCriterioSucursal
            .MostrarMotivo = MostrarCriterioMotivo
        End With
    End Sub
    Private Sub DlgMovimiento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        'Cargar iconos
        btnVerAgrupacion.Image = My.Resources.Resources.categ
        'Cargar propiedades
        dgvMovimientos.AutoGenerateColumns = False
        dgvCriteriosBusqueda.AutoGenerateColumns = False

        Me.Text = "Movimientos del producto " & Cls.Producto.descripcion & " en el depósito " & Cls.Deposito.nombre

        With cbxCriterios
            .DataSource = Me.ClsCriterio.CargarCriteriosDeSeleccion
        End With
        'Cargar Criterios en binding source
        Me.bgsCriterios.DataSource = Me.ClsCriterio.lstCriteriosABuscar
        'Buscar si el producto tiene un ID cargado y seleccionar Criterio Desde - Hasta
        If Me.Cls.Producto.id > 0 And Me.Cls.Deposito.id > 0 Then
            ' With both ids set, select the date range criterion and add it as if the add button
            ' were clicked; passing Nothing works because that handler uses neither argument.
            Me.cbxCriterios.SelectedItem = "Desde - Hasta"
            btnAddCriterio_Click(Nothing, Nothing)
        End If
        'Buscar
        btnBuscar_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' With a product id, movements are loaded for the product and then narrowed by each criterion
    ''' type in turn, each filter keeping only rows that passed the earlier ones; only the first
    ''' criterion of each type is used. Without a product id, the criteria object runs the whole
    ''' search itself and none of these filters apply.
    ''' </summary>
    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        'Buscar
        If Me.Cls.Producto.id > 0 Then
            'Cargar movimientos
            Me.Cls.CargarMovimientos()

            'Aplicar filtro por fecha "Desde - Hasta"
            If Me.ClsCriterio.lstCriteriosABuscar.Where(Function(c) c.tipo = "Desde - Hasta").Count > 0 Then
                Dim fDesde As Date = Me.ClsCriterio.lstCriteriosABuscar.Where(Function(c) c.tipo = "Desde - Hasta").First.fDesde
                Dim fHasta As Date = Me.ClsCriterio.lstCriteriosABuscar.Where(Function(c) c.tipo = "Desde - Hasta").First.fHasta
                ' Only the date part of fechahora is compared, so both end days are included: a
                ' movement late on the end day still passes when fHasta is that day at midnight.
                Me.Cls.lst_Movimiento = Me.Cls.lst_Movimiento.Where(Function(mv) mv.fechahora.Date >= fDesde _
                                                                            And mv.fechahora.Date <= fHasta).ToList
            End If

            'Aplicar filtro por deposito
            If Me.ClsCriterio.lstCriteriosABuscar.Where(Function(c) c.tipo = "Deposito").ToList.Count > 0 Then
                Me.Cls.lst_Movimiento = Me.Cls.lst_Movimiento.Where(Function(mv) mv.deposito_id = Me.ClsCriterio.lstCriteriosABuscar.Where(Function(c) c.tipo = "Deposito").First.depositoId).ToList()
            End If
            'Aplicar filtro por usuario
            If Me.ClsCriterio.lstCriteriosABuscar.Where(Function(c) c.tipo = "Usuario").ToList.Count > 0 Then
                Me.Cls.lst_Movimiento = Me.Cls.lst_Movimiento.Where(Function(mv) mv.usuario_id = Me.ClsCriterio.lstCriteriosABuscar.Where(Function(c) c.tipo = "Usuario").First.usuarioId).ToList()
            End If
            'Aplicar filtro por sucursal 
            If Me.ClsCriterio.lstCriteriosABuscar.Where(Function(c) c.tipo = "Sucursal").ToList.Count > 0 Then
                ' Keeps movements whose deposit belongs to a sector of the chosen branch.
                Me.Cls.lst_Movimiento = Me.Cls.lst_Movimiento.Where(Function(mv) mv.Deposito.Sector.sucursal_id = Me.ClsCriterio.lstCriteriosABuscar.Where(Function(c) c.tipo = "Sucursal").First.sucursalId).ToList()
            End If

        Else
            'Buscar
            Me.Cls.lst_Movimiento = Me.ClsCriterio.CargarMovimientos
        End If

        'Mostrar Movimientos
        If Me.Cls.lst_Movimiento.Count > 0 Then

            'Agrupar
            'Cargar datacontext
            Me.lstAgrupados = (From m In Me.Cls.lst_Movimiento
                                            Group By m.Producto_stk.producto_id, m.deposito_id, m.v_fechahora_agr, m.movimiento_estado_id, m.factura_id, m.remito_id, m.orden_linea_id
                                            Into Group
                                            Select New With {.cantidad = IIf(Group.First.Movimiento_estado.efecto = "NEUTRO", 0, Group.Count) _
                                                             , .v_Usuario = Group.First.v_Usuario _
                                                             , .vEstadoNombre = Group.First.vEstadoNombre _
                                                             , .v_MotivoMasEntidad = Group.First.v_MotivoMasEntidad _
                                                             , .v_ProdStk = Group.First.v_ProdStk _
                                                             , .vDepositoSucursal = Group.First.vDepositoSucursal _
                                                             , .fechahora = Group.First.fechahora _
                                                             , .Remito = Group.First.Remito _
                                                             , .lstProductoStk = (From x In Group Select x.Producto_stk).ToList
                                                             }).OrderByDescending(Function(x) x.fechahora).ToList
            ' Rows are grouped by product, deposit, v_fechahora_agr, state, factura_id, remito_id
            ' and orden_linea_id, so one grid row stands for a batch of movements. cantidad is the
            ' group size, or 0 when the state's efecto is NEUTRO, so five matching INGRESO
            ' movements show 5. Other columns come from the first movement, and lstProductoStk
            ' keeps every producto_stk of the batch. Other handlers read v_ProdStk, Remito and
            ' lstProductoStk late-bound, so renaming them fails only at run time.
            Me.dgvMovimientos.DataSource = Me.lstAgrupados
        Else
            Me.dgvMovimientos.DataSource = Nothing
            ' Keeps the text filter working on an empty list instead of the previous search's
            ' rows.
            Me.lstAgrupados = New List(Of Object)
            MessageBox.Show("No se encontraron resultados para la búsqueda", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the input controls in gbxFiltros for whichever criterion is now selected.
    ''' </summary>
    Private Sub cbxCriterios_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxCriterios.SelectedIndexChanged
        Me.ClsCriterio.CrearControles(Me.gbxFiltros.Controls, cbxCriterios)
    End Sub

    Private Sub btnAddCriterio_Click(sender As Object, e As EventArgs) Handles btnAddCriterio.Click
        'Agregar Criterio seleccionado a Lista de Criterios a buscar
        Me.ClsCriterio.AgregarCriterios(Me.gbxFiltros.Controls, Me.cbxCriterios)
        'Cargar Grilla de Criterios
        Me.dgvCriteriosBusqueda.DataSource = Me.bgsCriterios
        ' Makes the grid re-read the list that AgregarCriterios just changed. The combo is then
        ' reloaded from the current list, and the input controls are rebuilt for its new
        ' selection.
        Me.bgsCriterios.ResetBindings(False)
        'Cargar Combo de Criterios 
        Me.cbxCriterios.DataSource = Me.ClsCriterio.CargarCriteriosDeSeleccion
        'Crear Controles de Búsqueda
        Me.ClsCriterio.CrearControles(Me.gbxFiltros.Controls, cbxCriterios)
        'Activar Botón Buscar
        Me.btnBuscar.Enabled = True
    End Sub

    Private Sub dgvCriteriosBusqueda_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCriteriosBusqueda.CellClick
        If Me.dgvCriteriosBusqueda.Rows.Count > 0 Then
            ' A RowIndex below zero is the header, and only clicks in the remove column delete.
            ' CurrentRow is used because the clicked row is already current when CellClick fires.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex = Me.colBtnRem.Index Then
                'Remover Criterio de Busqueda
                Me.ClsCriterio.RemoverCriterios(Me.dgvCriteriosBusqueda.CurrentRow.DataBoundItem)
                ' Same refresh order as adding: grid, then combo, then input controls.
                Me.bgsCriterios.ResetBindings(False)
                'Cargar Combo de Criterios 
                Me.cbxCriterios.DataSource = Me.ClsCriterio.CargarCriteriosDeSeleccion
                Me.ClsCriterio.CrearControles(Me.gbxFiltros.Controls, Me.cbxCriterios)
                If Me.dgvCriteriosBusqueda.RowCount = 0 Then
                End If
            End If
        End If


    End Sub

    Private Sub dgvCriteriosBusqueda_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvCriteriosBusqueda.CellPainting
        'DIBUJAR BOTON ELIMINAR
        If e.ColumnIndex >= 0 AndAlso Me.dgvCriteriosBusqueda.Columns(e.ColumnIndex).Name = "colBtnRem" Then
            If e.RowIndex >= 0 Then
                ' The default cell is painted first, then the icon 3 pixels inside it; Handled
                ' stops the grid from painting over the icon. Row height and column width are set
                ' to the image size plus 10, so each painted row grows to fit the icon.
                e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                Dim celBoton As DataGridViewButtonCell = TryCast(Me.dgvCriteriosBusqueda.Rows(e.RowIndex).Cells("colBtnRem"), DataGridViewButtonCell)
                Dim img As Image = My.Resources.Resources.borrar
                e.Graphics.DrawImage(img, e.CellBounds.Left + 3, e.CellBounds.Top + 3)
                Me.dgvCriteriosBusqueda.Rows(e.RowIndex).Height = img.Height + 10
                Me.dgvCriteriosBusqueda.Columns(e.ColumnIndex).Width = img.Width + 10
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub dgvCriteriosBusqueda_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvCriteriosBusqueda.RowsRemoved
        ' Once no criteria remain, searching stays possible only with a product id, since without
        ' one the search relies entirely on criteria.
        If Me.dgvCriteriosBusqueda.RowCount = 0 Then
            If Me.Cls.Producto.id = 0 Then
                Me.btnBuscar.Enabled = False
            Else
                Me.btnBuscar.Enabled = True
            End If
        End If
    End Sub

    Private Sub dgvMovimientos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvMovimientos.DataBindingComplete
        'Activar o desactivar botones
        Me.btnExcel.Enabled = If(Me.dgvMovimientos.RowCount = 0, False, True)
        Me.txtFiltrarResultados.Enabled = If(Me.dgvMovimientos.RowCount = 0, False, True)
        ' Totals count the ungrouped movements in Cls.lst_Movimiento, not grid rows, so the text
        ' filter does not change them. efecto is compared ignoring case, and movements whose
        ' efecto is neither ingreso nor egreso count in neither label.
        Me.lblIngreso.Text = Me.Cls.lst_Movimiento.Where(Function(m) m.Movimiento_estado.efecto.ToLower = "ingreso").ToList.Count
        Me.lblEgreso.Text = Me.Cls.lst_Movimiento.Where(Function(m) m.Movimiento_estado.efecto.ToLower = "egreso").ToList.Count
        ' VB converts the label texts to numbers for the subtraction: 12 ingresos and 5 egresos
        ' give 7.
        Me.lblStock.Text = Me.lblIngreso.Text - Me.lblEgreso.Text
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        If Me.dgvMovimientos.RowCount > 0 Then
            FuncUtiles.DataGridView2Excel(Me.dgvMovimientos)
        End If
    End Sub

    Private Sub txtFiltrarResultados_KeyUp(sender As Object, e As KeyEventArgs) Handles txtFiltrarResultados.KeyUp
        Try
            ' The typed text is a regular expression matched against the lowercased v_ProdStk of
            ' each grouped row. An unfinished pattern, such as an open parenthesis, raises
            ' ArgumentException; it is caught, so the grid keeps its current rows until the
            ' pattern is valid.
            Me.dgvMovimientos.DataSource = (From m In Me.lstAgrupados.Cast(Of Object)()
                                            Where System.Text.RegularExpressions.Regex.IsMatch(m.v_ProdStk.ToLower(), txtFiltrarResultados.Text.ToLower())
                                            Select m).ToList
        Catch ex As ArgumentException
        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' No menu without a current movement row.
        If Me.dgvMovimientos.CurrentRow Is Nothing Then
            e.Cancel = True
        Else
            ' Disabled first so it stays off unless this row's Remito exists with an id above
            ' zero.
            Me.btnVerRemito.Enabled = False
            If Me.dgvMovimientos.CurrentRow IsNot Nothing AndAlso CType(Me.dgvMovimientos.CurrentRow.DataBoundItem.Remito, remito) IsNot Nothing Then
                If CType(Me.dgvMovimientos.CurrentRow.DataBoundItem.Remito, remito).id > 0 Then
                    Me.btnVerRemito.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub btnVerAgrupacion_Click(sender As Object, e As EventArgs) Handles btnVerAgrupacion.Click
        ' Reads the grouped row's lstProductoStk late-bound, so the detail dialog lists every
        ' stock item of the batch.
        Dim lstProdStk As List(Of producto_stk) = Me.dgvMovimientos.CurrentRow.DataBoundItem.lstProductoStk
        Dim frm As Form = ClsPermisos.loadForm(New DlgProductoStkDetalle(lstProdStk, False), True)
        ' Cleared because a form with an MDI parent cannot be shown modally; the form is disposed
        ' after ShowDialog returns, since ShowDialog does not dispose it.
        frm.MdiParent = Nothing
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnVerRemito_Click(sender As Object, e As EventArgs) Handles btnVerRemito.Click
        '=== [ verificar son 1 movimiento ] =======================
        If Me.dgvMovimientos.SelectedRows.Count <> 1 Then Return

        '=== [ Cargar objeto ] ====================================
        Dim remito As New remito
        ' The grouped row's Remito is the one taken from the first movement of its batch.
        remito = Me.dgvMovimientos.CurrentRow.DataBoundItem.Remito
        '=== [ validaciones ] =====================================
        If remito Is Nothing OrElse remito.id <= 0 Then
            ' Nothing to print without a stored delivery note.
            Return
        End If
        '=== [ Imprimir Reporte ] =================================
        Dim frm As New FrmConsultaReports
        With frm
            Dim rpt As New rptRemitoReposicion
            rpt.CargarDatos(remito, ClsVariablesSesion.Instancia)
            .ReportViewer1.Report = rpt
            .ReportViewer1.RefreshReport()
            ' Shown modelessly, so this handler returns while the report window stays open.
            .Show()
        End With


    End Sub

End Class
