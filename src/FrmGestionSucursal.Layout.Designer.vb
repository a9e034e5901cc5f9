' Layout of FrmGestionSucursal: FrmGestionSucursal.Designer.vb declares its controls; this file creates them,
' places them and releases them (InitializeComponent and Dispose).
Partial Class FrmGestionSucursal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.tsAcciones = New System.Windows.Forms.ToolStrip()
        Me.tsMenu = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnConfigurarImpresora = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabGestion = New System.Windows.Forms.TabControl()
        Me.tabReposicion = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpDesdeReposiciones = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dtpHastaReposiciones = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbxDepositoOrigen = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbxDepositoDestino = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNroRemito = New System.Windows.Forms.TextBox()
        Me.btnBuscarReposiciones = New System.Windows.Forms.Button()
        Me.chkRemitoLineaRepoAgrupado = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spltReposiciones = New System.Windows.Forms.SplitContainer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvReposiciones = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Observaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxDetalleRepo = New System.Windows.Forms.GroupBox()
        Me.splDetalleRemitoRepo = New System.Windows.Forms.SplitContainer()
        Me.dgvRemitoLineaRepoAgrupado = New System.Windows.Forms.DataGridView()
        Me.colRepLCant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRepLCodbar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemitoAgrupadoRepoDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvRemitoMovimientoRepo = New System.Windows.Forms.DataGridView()
        Me.colProdStockID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemitoRepoMovimientoCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemitoRepoMovimientoDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsReposiciones = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnReimprimirRepo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ObservacionesCargarModficarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAnularRepo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnReposicionImprimirEtiquetasIDs = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnReposicionImprimirEtiquetas = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdRepoLineas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnExportar = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRepoLinVerAgrupacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnReposicionLineaImprimirEtiquetaID = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnReposicionLineaImprimirEtiqueta = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsRemitoRepoMovimientos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnRemitoRepoMovimientosImprimirIDS = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRemitoRepoMovimientosImprimirEtiqueta = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabVentas = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDesdeVenta = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpHastaVenta = New System.Windows.Forms.DateTimePicker()
        Me.cbxFacturaEstados = New System.Windows.Forms.ComboBox()
        Me.btnBuscarFactura = New System.Windows.Forms.Button()
        Me.btnExportarVentas = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmiCategorias = New System.Windows.Forms.ToolStripMenuItem()
        Me.splitVentas = New System.Windows.Forms.SplitContainer()
        Me.gbxComprobantes = New System.Windows.Forms.GroupBox()
        Me.lblResultadoVentas = New System.Windows.Forms.Label()
        Me.foto = New System.Windows.Forms.PictureBox()
        Me.dgvFacturasVenta = New System.Windows.Forms.DataGridView()
        Me.Tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClienteVenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEstado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuotaImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFechaUltCobro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLegajo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SucursalNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UsuarioNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.observacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.splitVentasDetalle = New System.Windows.Forms.SplitContainer()
        Me.gbxLineasCompras = New System.Windows.Forms.GroupBox()
        Me.dgvLineasFacturaVenta = New System.Windows.Forms.DataGridView()
        Me.Cantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Producto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cod_bar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deposito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Precio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bonificacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IVA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.producto_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.promocion_linea_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxPagos = New System.Windows.Forms.GroupBox()
        Me.dgvPagosFacturaVenta = New System.Windows.Forms.DataGridView()
        Me.formapagoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportePesos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabRemitos = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lklRemRecibidos = New System.Windows.Forms.LinkLabel()
        Me.lklRemEnviados = New System.Windows.Forms.LinkLabel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dtpDesdeRem = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpHastaRem = New System.Windows.Forms.DateTimePicker()
        Me.btnBuscarRem = New System.Windows.Forms.Button()
        Me.chkEntidad = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbxSucursalesRemito = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtNroRem = New System.Windows.Forms.TextBox()
        Me.chkRemitoLineaAgrupado = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnRemInterno = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarRemitosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.miniToolStrip = New System.Windows.Forms.ToolStrip()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.gbxRemitos = New System.Windows.Forms.GroupBox()
        Me.dgvRemitos = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDestino = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClienteSuc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOrigen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEntregado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxDetalleRemito = New System.Windows.Forms.GroupBox()
        Me.splDetalleRemito = New System.Windows.Forms.SplitContainer()
        Me.dgvRemitoLineaAgrupado = New System.Windows.Forms.DataGridView()
        Me.colRemLCant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCodigoProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemitoAgrupadoDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepositoOrigen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepositoDestino = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvRemitoMovimientos = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemitoMoviminentoCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemitoMoviminetoDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsRemitos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnRemReimprimir = New System.Windows.Forms.ToolStripMenuItem()
        Me.ObservacionesCargarModificarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRemitoEntregado = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAnularRemito = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEliminarRemito = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnGenerarRemitoInterno = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsRemitoLinea = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnExportarRemitoLn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabHojaRuta = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDesdeHoja = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dtpHastaHoja = New System.Windows.Forms.DateTimePicker()
        Me.btnBuscarHoja = New System.Windows.Forms.Button()
        Me.btnNuevaHojaRuta = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lklTodas = New System.Windows.Forms.LinkLabel()
        Me.picHRLibres = New System.Windows.Forms.PictureBox()
        Me.lklLibres = New System.Windows.Forms.LinkLabel()
        Me.picHRDespachadas = New System.Windows.Forms.PictureBox()
        Me.lklDespachadas = New System.Windows.Forms.LinkLabel()
        Me.picHRLiquidadas = New System.Windows.Forms.PictureBox()
        Me.lklLiquidadas = New System.Windows.Forms.LinkLabel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.dgvHojaRuta = New System.Windows.Forms.DataGridView()
        Me.colHRSeleccionada = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTbxColFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVehiculo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHrEstado = New System.Windows.Forms.DataGridViewImageColumn()
        Me.usuarioHojaRutaCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.splitHRComprobantesDetalle = New System.Windows.Forms.SplitContainer()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.dgvComprobantesHoja = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.destinoComprobanteCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvHRcomprobantesDetalle = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsHojaRuta = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnModificarHoja = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSIUT = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDespachar = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDeshacerCambios = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnLiquidarHoja = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHojaCarga = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHojaDeComprobantes = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirRemitos = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirLiquidacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnGenerarPtodInteres = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnGenerarHojasRuta = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnEliminarHojaDeRuta = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsOrdenEntrega = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnEntregarRemito = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEntregarCompleta = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirOrden = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarOrden = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExportarOE = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsPedidos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnCambiarEstado = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPedidoARemio = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.tsAcciones.SuspendLayout()
        Me.tabGestion.SuspendLayout()
        Me.tabReposicion.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.spltReposiciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spltReposiciones.Panel1.SuspendLayout()
        Me.spltReposiciones.Panel2.SuspendLayout()
        Me.spltReposiciones.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvReposiciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDetalleRepo.SuspendLayout()
        CType(Me.splDetalleRemitoRepo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splDetalleRemitoRepo.Panel1.SuspendLayout()
        Me.splDetalleRemitoRepo.Panel2.SuspendLayout()
        Me.splDetalleRemitoRepo.SuspendLayout()
        CType(Me.dgvRemitoLineaRepoAgrupado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRemitoMovimientoRepo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsReposiciones.SuspendLayout()
        Me.cmdRepoLineas.SuspendLayout()
        Me.cmsRemitoRepoMovimientos.SuspendLayout()
        Me.tabVentas.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.splitVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitVentas.Panel1.SuspendLayout()
        Me.splitVentas.Panel2.SuspendLayout()
        Me.splitVentas.SuspendLayout()
        Me.gbxComprobantes.SuspendLayout()
        CType(Me.foto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFacturasVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitVentasDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitVentasDetalle.Panel1.SuspendLayout()
        Me.splitVentasDetalle.Panel2.SuspendLayout()
        Me.splitVentasDetalle.SuspendLayout()
        Me.gbxLineasCompras.SuspendLayout()
        CType(Me.dgvLineasFacturaVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPagos.SuspendLayout()
        CType(Me.dgvPagosFacturaVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRemitos.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.miniToolStrip.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.gbxRemitos.SuspendLayout()
        CType(Me.dgvRemitos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDetalleRemito.SuspendLayout()
        CType(Me.splDetalleRemito, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splDetalleRemito.Panel1.SuspendLayout()
        Me.splDetalleRemito.Panel2.SuspendLayout()
        Me.splDetalleRemito.SuspendLayout()
        CType(Me.dgvRemitoLineaAgrupado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRemitoMovimientos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsRemitos.SuspendLayout()
        Me.cmsRemitoLinea.SuspendLayout()
        Me.tabHojaRuta.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.picHRLibres, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHRDespachadas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHRLiquidadas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.dgvHojaRuta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitHRComprobantesDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitHRComprobantesDetalle.Panel1.SuspendLayout()
        Me.splitHRComprobantesDetalle.Panel2.SuspendLayout()
        Me.splitHRComprobantesDetalle.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.dgvComprobantesHoja, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvHRcomprobantesDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsHojaRuta.SuspendLayout()
        Me.cmsOrdenEntrega.SuspendLayout()
        Me.cmsPedidos.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1264, 700)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.tabGestion)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1264, 675)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.tsAcciones)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        '
        'tsAcciones
        '
        Me.tsAcciones.Dock = System.Windows.Forms.DockStyle.None
        Me.tsAcciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsAcciones.Location = New System.Drawing.Point(3, 0)
        Me.tsAcciones.Size = New System.Drawing.Size(90, 25)
        Me.tsAcciones.TabIndex = 0
        Me.tsAcciones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMenu})
        Me.tsAcciones.Name = "tsAcciones"
        '
        'tsMenu
        '
        Me.tsMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsMenu.Size = New System.Drawing.Size(67, 22)
        Me.tsMenu.Text = "Acciones"
        Me.tsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnConfigurarImpresora})
        Me.tsMenu.Name = "tsMenu"
        '
        'btnConfigurarImpresora
        '
        Me.btnConfigurarImpresora.Size = New System.Drawing.Size(260, 22)
        Me.btnConfigurarImpresora.Text = "Configurar Impresora de Etiquetas"
        Me.btnConfigurarImpresora.Name = "btnConfigurarImpresora"
        '
        'tabGestion
        '
        Me.tabGestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGestion.Location = New System.Drawing.Point(0, 0)
        Me.tabGestion.SelectedIndex = 0
        Me.tabGestion.Size = New System.Drawing.Size(1264, 675)
        Me.tabGestion.TabIndex = 0
        Me.tabGestion.Controls.Add(Me.tabReposicion)
        Me.tabGestion.Controls.Add(Me.tabVentas)
        Me.tabGestion.Controls.Add(Me.tabRemitos)
        Me.tabGestion.Controls.Add(Me.tabHojaRuta)
        Me.tabGestion.Name = "tabGestion"
        '
        'tabReposicion
        '
        Me.tabReposicion.Location = New System.Drawing.Point(4, 22)
        Me.tabReposicion.Padding = New System.Windows.Forms.Padding(3)
        Me.tabReposicion.Size = New System.Drawing.Size(1256, 649)
        Me.tabReposicion.TabIndex = 0
        Me.tabReposicion.Text = "Reposiciones"
        Me.tabReposicion.UseVisualStyleBackColor = True
        Me.tabReposicion.Controls.Add(Me.spltReposiciones)
        Me.tabReposicion.Controls.Add(Me.Panel1)
        Me.tabReposicion.Name = "tabReposicion"
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Size = New System.Drawing.Size(1250, 64)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.dtpDesdeReposiciones)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.dtpHastaReposiciones)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cbxDepositoOrigen)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.cbxDepositoDestino)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtNroRemito)
        Me.Panel1.Controls.Add(Me.btnBuscarReposiciones)
        Me.Panel1.Controls.Add(Me.chkRemitoLineaRepoAgrupado)
        Me.Panel1.Name = "Panel1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 11)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Desde:"
        Me.Label6.Name = "Label6"
        '
        'dtpDesdeReposiciones
        '
        Me.dtpDesdeReposiciones.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDesdeReposiciones.Location = New System.Drawing.Point(58, 7)
        Me.dtpDesdeReposiciones.Size = New System.Drawing.Size(100, 20)
        Me.dtpDesdeReposiciones.TabIndex = 8
        Me.dtpDesdeReposiciones.Name = "dtpDesdeReposiciones"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(166, 11)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Hasta:"
        Me.Label13.Name = "Label13"
        '
        'dtpHastaReposiciones
        '
        Me.dtpHastaReposiciones.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpHastaReposiciones.Location = New System.Drawing.Point(210, 7)
        Me.dtpHastaReposiciones.Size = New System.Drawing.Size(100, 20)
        Me.dtpHastaReposiciones.TabIndex = 10
        Me.dtpHastaReposiciones.Name = "dtpHastaReposiciones"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(318, 11)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Depósito Origen:"
        Me.Label5.Name = "Label5"
        '
        'cbxDepositoOrigen
        '
        Me.cbxDepositoOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDepositoOrigen.FormattingEnabled = True
        Me.cbxDepositoOrigen.Location = New System.Drawing.Point(414, 7)
        Me.cbxDepositoOrigen.Size = New System.Drawing.Size(170, 21)
        Me.cbxDepositoOrigen.TabIndex = 12
        Me.cbxDepositoOrigen.Name = "cbxDepositoOrigen"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(594, 11)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Depósito Destino:"
        Me.Label15.Name = "Label15"
        '
        'cbxDepositoDestino
        '
        Me.cbxDepositoDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDepositoDestino.FormattingEnabled = True
        Me.cbxDepositoDestino.Location = New System.Drawing.Point(694, 7)
        Me.cbxDepositoDestino.Size = New System.Drawing.Size(170, 21)
        Me.cbxDepositoDestino.TabIndex = 14
        Me.cbxDepositoDestino.Name = "cbxDepositoDestino"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Nro. Remito:"
        Me.Label1.Name = "Label1"
        '
        'txtNroRemito
        '
        Me.txtNroRemito.Location = New System.Drawing.Point(80, 36)
        Me.txtNroRemito.Size = New System.Drawing.Size(130, 20)
        Me.txtNroRemito.TabIndex = 9
        Me.txtNroRemito.Name = "txtNroRemito"
        '
        'btnBuscarReposiciones
        '
        Me.btnBuscarReposiciones.Location = New System.Drawing.Point(220, 33)
        Me.btnBuscarReposiciones.Size = New System.Drawing.Size(90, 26)
        Me.btnBuscarReposiciones.TabIndex = 17
        Me.btnBuscarReposiciones.Text = "Buscar"
        Me.btnBuscarReposiciones.UseVisualStyleBackColor = True
        Me.btnBuscarReposiciones.Name = "btnBuscarReposiciones"
        '
        'chkRemitoLineaRepoAgrupado
        '
        Me.chkRemitoLineaRepoAgrupado.AutoSize = True
        Me.chkRemitoLineaRepoAgrupado.Checked = True
        Me.chkRemitoLineaRepoAgrupado.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemitoLineaRepoAgrupado.Location = New System.Drawing.Point(322, 38)
        Me.chkRemitoLineaRepoAgrupado.Size = New System.Drawing.Size(140, 17)
        Me.chkRemitoLineaRepoAgrupado.TabIndex = 11
        Me.chkRemitoLineaRepoAgrupado.Text = "Agrupar líneas por producto"
        Me.chkRemitoLineaRepoAgrupado.UseVisualStyleBackColor = True
        Me.chkRemitoLineaRepoAgrupado.Name = "chkRemitoLineaRepoAgrupado"
        '
        'Panel6
        '
        Me.Panel6.Location = New System.Drawing.Point(474, 33)
        Me.Panel6.Size = New System.Drawing.Size(130, 28)
        Me.Panel6.TabIndex = 12
        Me.Panel6.Visible = False
        Me.Panel6.Controls.Add(Me.ToolStrip1)
        Me.Panel6.Name = "Panel6"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(130, 28)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton2})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(90, 25)
        Me.ToolStripDropDownButton2.Text = "Reposiciones"
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem1.Text = "Nueva Reposición"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem2.Text = "Exportar Reposiciones"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'spltReposiciones
        '
        Me.spltReposiciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spltReposiciones.Location = New System.Drawing.Point(0, 0)
        Me.spltReposiciones.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.spltReposiciones.Size = New System.Drawing.Size(1250, 560)
        Me.spltReposiciones.SplitterDistance = 280
        Me.spltReposiciones.TabIndex = 0
        Me.spltReposiciones.Panel1.Controls.Add(Me.GroupBox1)
        Me.spltReposiciones.Panel2.Controls.Add(Me.gbxDetalleRepo)
        Me.spltReposiciones.Name = "spltReposiciones"
        '
        'GroupBox1
        '
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Size = New System.Drawing.Size(600, 300)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Reposiciones"
        Me.GroupBox1.Controls.Add(Me.dgvReposiciones)
        Me.GroupBox1.Name = "GroupBox1"
        '
        'dgvReposiciones
        '
        Me.dgvReposiciones.AllowUserToAddRows = False
        Me.dgvReposiciones.AllowUserToDeleteRows = False
        Me.dgvReposiciones.AllowUserToResizeRows = False
        Me.dgvReposiciones.AutoGenerateColumns = False
        Me.dgvReposiciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReposiciones.ContextMenuStrip = Me.cmsReposiciones
        Me.dgvReposiciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvReposiciones.ReadOnly = True
        Me.dgvReposiciones.RowHeadersVisible = False
        Me.dgvReposiciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvReposiciones.MultiSelect = False
        Me.dgvReposiciones.TabIndex = 26
        Me.dgvReposiciones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.Observaciones})
        Me.dgvReposiciones.Name = "dgvReposiciones"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "num_remito"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Nro. Remito"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 120
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "fechahora"
        DataGridViewCellStyle1.Format = "g"
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn16.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Width = 120
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "v_DepositoOrigen"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Depósito Origen"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 160
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "v_DepositoDestino"
        Me.DataGridViewTextBoxColumn17.HeaderText = "Depósito Destino"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.Width = 160
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "v_Usuario"
        Me.DataGridViewTextBoxColumn18.HeaderText = "Usuario"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.Width = 140
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        '
        'Observaciones
        '
        Me.Observaciones.DataPropertyName = "observaciones"
        Me.Observaciones.HeaderText = "Observaciones"
        Me.Observaciones.ReadOnly = True
        Me.Observaciones.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Observaciones.Name = "Observaciones"
        '
        'gbxDetalleRepo
        '
        Me.gbxDetalleRepo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxDetalleRepo.Location = New System.Drawing.Point(0, 0)
        Me.gbxDetalleRepo.Size = New System.Drawing.Size(600, 300)
        Me.gbxDetalleRepo.TabIndex = 0
        Me.gbxDetalleRepo.TabStop = False
        Me.gbxDetalleRepo.Text = "Detalle"
        Me.gbxDetalleRepo.Controls.Add(Me.splDetalleRemitoRepo)
        Me.gbxDetalleRepo.Name = "gbxDetalleRepo"
        '
        'splDetalleRemitoRepo
        '
        Me.splDetalleRemitoRepo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDetalleRemitoRepo.Location = New System.Drawing.Point(0, 0)
        Me.splDetalleRemitoRepo.Panel2Collapsed = True
        Me.splDetalleRemitoRepo.Size = New System.Drawing.Size(1250, 560)
        Me.splDetalleRemitoRepo.SplitterDistance = 120
        Me.splDetalleRemitoRepo.TabIndex = 0
        Me.splDetalleRemitoRepo.Panel1.Controls.Add(Me.dgvRemitoLineaRepoAgrupado)
        Me.splDetalleRemitoRepo.Panel2.Controls.Add(Me.dgvRemitoMovimientoRepo)
        Me.splDetalleRemitoRepo.Name = "splDetalleRemitoRepo"
        '
        'dgvRemitoLineaRepoAgrupado
        '
        Me.dgvRemitoLineaRepoAgrupado.AllowUserToAddRows = False
        Me.dgvRemitoLineaRepoAgrupado.AllowUserToDeleteRows = False
        Me.dgvRemitoLineaRepoAgrupado.AllowUserToResizeRows = False
        Me.dgvRemitoLineaRepoAgrupado.AutoGenerateColumns = False
        Me.dgvRemitoLineaRepoAgrupado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRemitoLineaRepoAgrupado.ContextMenuStrip = Me.cmdRepoLineas
        Me.dgvRemitoLineaRepoAgrupado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRemitoLineaRepoAgrupado.ReadOnly = True
        Me.dgvRemitoLineaRepoAgrupado.RowHeadersVisible = False
        Me.dgvRemitoLineaRepoAgrupado.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRemitoLineaRepoAgrupado.TabIndex = 35
        Me.dgvRemitoLineaRepoAgrupado.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRepLCant, Me.colRepLCodbar, Me.colRemitoAgrupadoRepoDesc})
        Me.dgvRemitoLineaRepoAgrupado.Name = "dgvRemitoLineaRepoAgrupado"
        '
        'colRepLCant
        '
        Me.colRepLCant.DataPropertyName = "cantidad"
        Me.colRepLCant.HeaderText = "Cant."
        Me.colRepLCant.DefaultCellStyle.Format = "0.##"
        Me.colRepLCant.ReadOnly = True
        Me.colRepLCant.Width = 60
        Me.colRepLCant.Name = "colRepLCant"
        '
        'colRepLCodbar
        '
        Me.colRepLCodbar.DataPropertyName = "cod_bar"
        Me.colRepLCodbar.HeaderText = "Código"
        Me.colRepLCodbar.ReadOnly = True
        Me.colRepLCodbar.Width = 140
        Me.colRepLCodbar.Name = "colRepLCodbar"
        '
        'colRemitoAgrupadoRepoDesc
        '
        Me.colRemitoAgrupadoRepoDesc.DataPropertyName = "descripcion"
        Me.colRemitoAgrupadoRepoDesc.HeaderText = "Descripción"
        Me.colRemitoAgrupadoRepoDesc.ReadOnly = True
        Me.colRemitoAgrupadoRepoDesc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colRemitoAgrupadoRepoDesc.Name = "colRemitoAgrupadoRepoDesc"
        '
        'dgvRemitoMovimientoRepo
        '
        Me.dgvRemitoMovimientoRepo.AllowUserToAddRows = False
        Me.dgvRemitoMovimientoRepo.AllowUserToDeleteRows = False
        Me.dgvRemitoMovimientoRepo.AllowUserToResizeRows = False
        Me.dgvRemitoMovimientoRepo.AutoGenerateColumns = False
        Me.dgvRemitoMovimientoRepo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRemitoMovimientoRepo.ContextMenuStrip = Me.cmsRemitoRepoMovimientos
        Me.dgvRemitoMovimientoRepo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRemitoMovimientoRepo.ReadOnly = True
        Me.dgvRemitoMovimientoRepo.RowHeadersVisible = False
        Me.dgvRemitoMovimientoRepo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRemitoMovimientoRepo.TabIndex = 39
        Me.dgvRemitoMovimientoRepo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colProdStockID, Me.colRemitoRepoMovimientoCodigo, Me.colRemitoRepoMovimientoDescripcion, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn19})
        Me.dgvRemitoMovimientoRepo.Name = "dgvRemitoMovimientoRepo"
        '
        'colProdStockID
        '
        Me.colProdStockID.DataPropertyName = "producto_stk_id"
        Me.colProdStockID.HeaderText = "ID"
        Me.colProdStockID.ReadOnly = True
        Me.colProdStockID.Width = 80
        Me.colProdStockID.Name = "colProdStockID"
        '
        'colRemitoRepoMovimientoCodigo
        '
        Me.colRemitoRepoMovimientoCodigo.DataPropertyName = "cod_bar"
        Me.colRemitoRepoMovimientoCodigo.HeaderText = "Código"
        Me.colRemitoRepoMovimientoCodigo.ReadOnly = True
        Me.colRemitoRepoMovimientoCodigo.Width = 140
        Me.colRemitoRepoMovimientoCodigo.Name = "colRemitoRepoMovimientoCodigo"
        '
        'colRemitoRepoMovimientoDescripcion
        '
        Me.colRemitoRepoMovimientoDescripcion.DataPropertyName = "descripcion"
        Me.colRemitoRepoMovimientoDescripcion.HeaderText = "Descripción"
        Me.colRemitoRepoMovimientoDescripcion.ReadOnly = True
        Me.colRemitoRepoMovimientoDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colRemitoRepoMovimientoDescripcion.Name = "colRemitoRepoMovimientoDescripcion"
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "deposito_origen"
        Me.DataGridViewTextBoxColumn10.HeaderText = "Depósito Origen"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 150
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "deposito_destino"
        Me.DataGridViewTextBoxColumn11.HeaderText = "Depósito Destino"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Width = 150
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "cantidad"
        Me.DataGridViewTextBoxColumn19.HeaderText = "Cant."
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle.Format = "0.##"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Width = 60
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        '
        'cmsReposiciones
        '
        Me.cmsReposiciones.Size = New System.Drawing.Size(261, 100)
        Me.cmsReposiciones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnReimprimirRepo, Me.ObservacionesCargarModficarToolStripMenuItem, Me.btnAnularRepo, Me.ToolStripSeparator8, Me.btnReposicionImprimirEtiquetasIDs, Me.btnReposicionImprimirEtiquetas})
        Me.cmsReposiciones.Name = "cmsReposiciones"
        '
        'btnReimprimirRepo
        '
        Me.btnReimprimirRepo.Size = New System.Drawing.Size(260, 22)
        Me.btnReimprimirRepo.Text = "Reimprimir Remito"
        Me.btnReimprimirRepo.Name = "btnReimprimirRepo"
        '
        'ObservacionesCargarModficarToolStripMenuItem
        '
        Me.ObservacionesCargarModficarToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ObservacionesCargarModficarToolStripMenuItem.Text = "Observaciones (Cargar / Modificar)"
        Me.ObservacionesCargarModficarToolStripMenuItem.Name = "ObservacionesCargarModficarToolStripMenuItem"
        '
        'btnAnularRepo
        '
        Me.btnAnularRepo.Size = New System.Drawing.Size(260, 22)
        Me.btnAnularRepo.Text = "Anular Reposición"
        Me.btnAnularRepo.Name = "btnAnularRepo"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'btnReposicionImprimirEtiquetasIDs
        '
        Me.btnReposicionImprimirEtiquetasIDs.Size = New System.Drawing.Size(260, 22)
        Me.btnReposicionImprimirEtiquetasIDs.Text = "Imprimir Etiquetas de IDs"
        Me.btnReposicionImprimirEtiquetasIDs.Name = "btnReposicionImprimirEtiquetasIDs"
        '
        'btnReposicionImprimirEtiquetas
        '
        Me.btnReposicionImprimirEtiquetas.Size = New System.Drawing.Size(260, 22)
        Me.btnReposicionImprimirEtiquetas.Text = "Imprimir Etiquetas de Códigos"
        Me.btnReposicionImprimirEtiquetas.Name = "btnReposicionImprimirEtiquetas"
        '
        'cmdRepoLineas
        '
        Me.cmdRepoLineas.Size = New System.Drawing.Size(261, 100)
        Me.cmdRepoLineas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportar, Me.btnRepoLinVerAgrupacion, Me.ToolStripSeparator9, Me.btnReposicionLineaImprimirEtiquetaID, Me.btnReposicionLineaImprimirEtiqueta})
        Me.cmdRepoLineas.Name = "cmdRepoLineas"
        '
        'btnExportar
        '
        Me.btnExportar.Size = New System.Drawing.Size(260, 22)
        Me.btnExportar.Text = "Exportar a Excel"
        Me.btnExportar.Name = "btnExportar"
        '
        'btnRepoLinVerAgrupacion
        '
        Me.btnRepoLinVerAgrupacion.Size = New System.Drawing.Size(260, 22)
        Me.btnRepoLinVerAgrupacion.Text = "Ver Unidades de Stock"
        Me.btnRepoLinVerAgrupacion.Name = "btnRepoLinVerAgrupacion"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'btnReposicionLineaImprimirEtiquetaID
        '
        Me.btnReposicionLineaImprimirEtiquetaID.Size = New System.Drawing.Size(260, 22)
        Me.btnReposicionLineaImprimirEtiquetaID.Text = "Imprimir Etiquetas de IDs"
        Me.btnReposicionLineaImprimirEtiquetaID.Name = "btnReposicionLineaImprimirEtiquetaID"
        '
        'btnReposicionLineaImprimirEtiqueta
        '
        Me.btnReposicionLineaImprimirEtiqueta.Size = New System.Drawing.Size(260, 22)
        Me.btnReposicionLineaImprimirEtiqueta.Text = "Imprimir Etiquetas de Códigos"
        Me.btnReposicionLineaImprimirEtiqueta.Name = "btnReposicionLineaImprimirEtiqueta"
        '
        'cmsRemitoRepoMovimientos
        '
        Me.cmsRemitoRepoMovimientos.Size = New System.Drawing.Size(261, 100)
        Me.cmsRemitoRepoMovimientos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRemitoRepoMovimientosImprimirIDS, Me.btnRemitoRepoMovimientosImprimirEtiqueta})
        Me.cmsRemitoRepoMovimientos.Name = "cmsRemitoRepoMovimientos"
        '
        'btnRemitoRepoMovimientosImprimirIDS
        '
        Me.btnRemitoRepoMovimientosImprimirIDS.Size = New System.Drawing.Size(260, 22)
        Me.btnRemitoRepoMovimientosImprimirIDS.Text = "Imprimir Etiquetas de IDs"
        Me.btnRemitoRepoMovimientosImprimirIDS.Name = "btnRemitoRepoMovimientosImprimirIDS"
        '
        'btnRemitoRepoMovimientosImprimirEtiqueta
        '
        Me.btnRemitoRepoMovimientosImprimirEtiqueta.Size = New System.Drawing.Size(260, 22)
        Me.btnRemitoRepoMovimientosImprimirEtiqueta.Text = "Imprimir Etiquetas de Códigos"
        Me.btnRemitoRepoMovimientosImprimirEtiqueta.Name = "btnRemitoRepoMovimientosImprimirEtiqueta"
        '
        'tabVentas
        '
        Me.tabVentas.Location = New System.Drawing.Point(4, 22)
        Me.tabVentas.Padding = New System.Windows.Forms.Padding(3)
        Me.tabVentas.Size = New System.Drawing.Size(1256, 649)
        Me.tabVentas.TabIndex = 0
        Me.tabVentas.Text = "Ventas"
        Me.tabVentas.UseVisualStyleBackColor = True
        Me.tabVentas.Controls.Add(Me.splitVentas)
        Me.tabVentas.Controls.Add(Me.Panel2)
        Me.tabVentas.Name = "tabVentas"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Size = New System.Drawing.Size(1250, 38)
        Me.Panel2.TabIndex = 0
        Me.Panel2.Controls.Add(Me.MenuStrip1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.dtpDesdeVenta)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.dtpHastaVenta)
        Me.Panel2.Controls.Add(Me.cbxFacturaEstados)
        Me.Panel2.Controls.Add(Me.btnBuscarFactura)
        Me.Panel2.Controls.Add(Me.btnExportarVentas)
        Me.Panel2.Name = "Panel2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 11)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "Desde:"
        Me.Label2.Name = "Label2"
        '
        'dtpDesdeVenta
        '
        Me.dtpDesdeVenta.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDesdeVenta.Location = New System.Drawing.Point(58, 7)
        Me.dtpDesdeVenta.Size = New System.Drawing.Size(100, 20)
        Me.dtpDesdeVenta.TabIndex = 65
        Me.dtpDesdeVenta.Name = "dtpDesdeVenta"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(166, 11)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "Hasta:"
        Me.Label4.Name = "Label4"
        '
        'dtpHastaVenta
        '
        Me.dtpHastaVenta.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpHastaVenta.Location = New System.Drawing.Point(210, 7)
        Me.dtpHastaVenta.Size = New System.Drawing.Size(100, 20)
        Me.dtpHastaVenta.TabIndex = 67
        Me.dtpHastaVenta.Name = "dtpHastaVenta"
        '
        'cbxFacturaEstados
        '
        Me.cbxFacturaEstados.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxFacturaEstados.FormattingEnabled = True
        Me.cbxFacturaEstados.Location = New System.Drawing.Point(318, 7)
        Me.cbxFacturaEstados.Size = New System.Drawing.Size(120, 21)
        Me.cbxFacturaEstados.TabIndex = 68
        Me.cbxFacturaEstados.Name = "cbxFacturaEstados"
        '
        'btnBuscarFactura
        '
        Me.btnBuscarFactura.Location = New System.Drawing.Point(446, 4)
        Me.btnBuscarFactura.Size = New System.Drawing.Size(90, 26)
        Me.btnBuscarFactura.TabIndex = 69
        Me.btnBuscarFactura.Text = "Buscar"
        Me.btnBuscarFactura.UseVisualStyleBackColor = True
        Me.btnBuscarFactura.Name = "btnBuscarFactura"
        '
        'btnExportarVentas
        '
        Me.btnExportarVentas.Location = New System.Drawing.Point(542, 4)
        Me.btnExportarVentas.Size = New System.Drawing.Size(110, 26)
        Me.btnExportarVentas.TabIndex = 70
        Me.btnExportarVentas.Text = "Exportar a Excel"
        Me.btnExportarVentas.UseVisualStyleBackColor = True
        Me.btnExportarVentas.Name = "btnExportarVentas"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Location = New System.Drawing.Point(660, 6)
        Me.MenuStrip1.Size = New System.Drawing.Size(120, 24)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'tsmiCategorias
        '
        Me.tsmiCategorias.Size = New System.Drawing.Size(78, 20)
        Me.tsmiCategorias.Text = "Categorías de Clientes"
        Me.tsmiCategorias.Name = "tsmiCategorias"
        '
        'splitVentas
        '
        Me.splitVentas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitVentas.Location = New System.Drawing.Point(0, 0)
        Me.splitVentas.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitVentas.Size = New System.Drawing.Size(1250, 560)
        Me.splitVentas.SplitterDistance = 300
        Me.splitVentas.TabIndex = 0
        Me.splitVentas.Panel1.Controls.Add(Me.gbxComprobantes)
        Me.splitVentas.Panel2.Controls.Add(Me.splitVentasDetalle)
        Me.splitVentas.Name = "splitVentas"
        '
        'gbxComprobantes
        '
        Me.gbxComprobantes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxComprobantes.Location = New System.Drawing.Point(0, 0)
        Me.gbxComprobantes.Size = New System.Drawing.Size(600, 300)
        Me.gbxComprobantes.TabIndex = 0
        Me.gbxComprobantes.TabStop = False
        Me.gbxComprobantes.Text = "Comprobantes"
        Me.gbxComprobantes.Controls.Add(Me.lblResultadoVentas)
        Me.gbxComprobantes.Controls.Add(Me.foto)
        Me.gbxComprobantes.Controls.Add(Me.dgvFacturasVenta)
        Me.gbxComprobantes.Name = "gbxComprobantes"
        '
        'lblResultadoVentas
        '
        Me.lblResultadoVentas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblResultadoVentas.BackColor = System.Drawing.SystemColors.Info
        Me.lblResultadoVentas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultadoVentas.Location = New System.Drawing.Point(20, 60)
        Me.lblResultadoVentas.Size = New System.Drawing.Size(560, 30)
        Me.lblResultadoVentas.Text = "No se encontraron comprobantes para la búsqueda."
        Me.lblResultadoVentas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblResultadoVentas.Visible = False
        Me.lblResultadoVentas.Name = "lblResultadoVentas"
        '
        'foto
        '
        Me.foto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.foto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.foto.Location = New System.Drawing.Point(436, 16)
        Me.foto.Size = New System.Drawing.Size(160, 126)
        Me.foto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.foto.TabIndex = 1
        Me.foto.TabStop = False
        Me.foto.Visible = False
        Me.foto.Name = "foto"
        '
        'dgvFacturasVenta
        '
        ' The invoices' binding source knows its item type from the start, so the grid reads the
        ' invoice properties (under Mono a grid bound to an untyped source shows its rows empty).
        Me.bgsFactura.DataSource = GetType(modEntities.factura)
        Me.dgvFacturasVenta.AllowUserToAddRows = False
        Me.dgvFacturasVenta.AllowUserToDeleteRows = False
        Me.dgvFacturasVenta.AllowUserToResizeRows = False
        Me.dgvFacturasVenta.AutoGenerateColumns = False
        Me.dgvFacturasVenta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFacturasVenta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFacturasVenta.ReadOnly = True
        Me.dgvFacturasVenta.RowHeadersVisible = False
        Me.dgvFacturasVenta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFacturasVenta.TabIndex = 77
        Me.dgvFacturasVenta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Tipo, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn4, Me.colClienteVenta, Me.totalDataGridView, Me.colEstado, Me.colCuotas, Me.colCuotaImporte, Me.colFechaUltCobro, Me.colLegajo, Me.SucursalNombre, Me.UsuarioNombre, Me.observacion})
        Me.dgvFacturasVenta.Name = "dgvFacturasVenta"
        '
        'Tipo
        '
        Me.Tipo.DataPropertyName = "tipo"
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.ReadOnly = True
        Me.Tipo.Width = 40
        Me.Tipo.Name = "Tipo"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "fecha"
        DataGridViewCellStyle2.Format = "d"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn5.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 75
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "v_PrefijoTipoNro"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Número"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 110
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'colClienteVenta
        '
        Me.colClienteVenta.DataPropertyName = "AyNentidad"
        Me.colClienteVenta.HeaderText = "Cliente"
        Me.colClienteVenta.ReadOnly = True
        Me.colClienteVenta.Width = 200
        Me.colClienteVenta.Name = "colClienteVenta"
        '
        'totalDataGridView
        '
        Me.totalDataGridView.DataPropertyName = "v_TotalFactura"
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.totalDataGridView.DefaultCellStyle = DataGridViewCellStyle3
        Me.totalDataGridView.HeaderText = "Total"
        Me.totalDataGridView.ReadOnly = True
        Me.totalDataGridView.Width = 90
        Me.totalDataGridView.Name = "totalDataGridView"
        '
        'colEstado
        '
        Me.colEstado.DataPropertyName = "v_Estado"
        Me.colEstado.HeaderText = "Estado"
        Me.colEstado.ReadOnly = True
        Me.colEstado.Width = 80
        Me.colEstado.Name = "colEstado"
        '
        'colCuotas
        '
        Me.colCuotas.DataPropertyName = "v_Cuotas"
        Me.colCuotas.HeaderText = "Cuotas"
        Me.colCuotas.ReadOnly = True
        Me.colCuotas.Width = 50
        Me.colCuotas.Name = "colCuotas"
        '
        'colCuotaImporte
        '
        Me.colCuotaImporte.DataPropertyName = "v_CuotaImporte"
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colCuotaImporte.DefaultCellStyle = DataGridViewCellStyle4
        Me.colCuotaImporte.HeaderText = "Importe Cuota"
        Me.colCuotaImporte.ReadOnly = True
        Me.colCuotaImporte.Width = 90
        Me.colCuotaImporte.Name = "colCuotaImporte"
        '
        'colFechaUltCobro
        '
        Me.colFechaUltCobro.DataPropertyName = "v_FechaUltimoCobro"
        DataGridViewCellStyle5.Format = "d"
        Me.colFechaUltCobro.DefaultCellStyle = DataGridViewCellStyle5
        Me.colFechaUltCobro.HeaderText = "Último Cobro"
        Me.colFechaUltCobro.ReadOnly = True
        Me.colFechaUltCobro.Width = 80
        Me.colFechaUltCobro.Name = "colFechaUltCobro"
        '
        'colLegajo
        '
        Me.colLegajo.DataPropertyName = "ticket_proforma"
        Me.colLegajo.HeaderText = "Legajo"
        Me.colLegajo.ReadOnly = True
        Me.colLegajo.Width = 70
        Me.colLegajo.Name = "colLegajo"
        '
        'SucursalNombre
        '
        Me.SucursalNombre.DataPropertyName = "SucursalNombre"
        Me.SucursalNombre.HeaderText = "Sucursal"
        Me.SucursalNombre.ReadOnly = True
        Me.SucursalNombre.Width = 110
        Me.SucursalNombre.Name = "SucursalNombre"
        '
        'UsuarioNombre
        '
        Me.UsuarioNombre.DataPropertyName = "UsuarioNombre"
        Me.UsuarioNombre.HeaderText = "Vendedor"
        Me.UsuarioNombre.ReadOnly = True
        Me.UsuarioNombre.Width = 120
        Me.UsuarioNombre.Name = "UsuarioNombre"
        '
        'observacion
        '
        Me.observacion.DataPropertyName = "observacion"
        Me.observacion.HeaderText = "Observación"
        Me.observacion.ReadOnly = True
        Me.observacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.observacion.Name = "observacion"
        '
        'splitVentasDetalle
        '
        Me.splitVentasDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitVentasDetalle.Location = New System.Drawing.Point(0, 0)
        Me.splitVentasDetalle.Size = New System.Drawing.Size(1250, 560)
        Me.splitVentasDetalle.SplitterDistance = 800
        Me.splitVentasDetalle.TabIndex = 0
        Me.splitVentasDetalle.Panel1.Controls.Add(Me.gbxLineasCompras)
        Me.splitVentasDetalle.Panel2.Controls.Add(Me.gbxPagos)
        Me.splitVentasDetalle.Name = "splitVentasDetalle"
        '
        'gbxLineasCompras
        '
        Me.gbxLineasCompras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxLineasCompras.Location = New System.Drawing.Point(0, 0)
        Me.gbxLineasCompras.Size = New System.Drawing.Size(600, 300)
        Me.gbxLineasCompras.TabIndex = 0
        Me.gbxLineasCompras.TabStop = False
        Me.gbxLineasCompras.Text = "Items de la Factura Nro: "
        Me.gbxLineasCompras.Controls.Add(Me.dgvLineasFacturaVenta)
        Me.gbxLineasCompras.Name = "gbxLineasCompras"
        '
        'dgvLineasFacturaVenta
        '
        Me.dgvLineasFacturaVenta.AllowUserToAddRows = False
        Me.dgvLineasFacturaVenta.AllowUserToDeleteRows = False
        Me.dgvLineasFacturaVenta.AllowUserToResizeRows = False
        Me.dgvLineasFacturaVenta.AutoGenerateColumns = False
        Me.dgvLineasFacturaVenta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLineasFacturaVenta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLineasFacturaVenta.ReadOnly = True
        Me.dgvLineasFacturaVenta.RowHeadersVisible = False
        Me.dgvLineasFacturaVenta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLineasFacturaVenta.TabIndex = 93
        Me.dgvLineasFacturaVenta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Cantidad, Me.Producto, Me.DataGridViewTextBoxColumn3, Me.cod_bar, Me.Deposito, Me.Precio, Me.bonificacion, Me.IVA, Me.SubTotal, Me.producto_id, Me.promocion_linea_id})
        Me.dgvLineasFacturaVenta.Name = "dgvLineasFacturaVenta"
        '
        'Cantidad
        '
        Me.Cantidad.DataPropertyName = "cant"
        Me.Cantidad.HeaderText = "#"
        Me.Cantidad.ReadOnly = True
        Me.Cantidad.Width = 40
        Me.Cantidad.Name = "Cantidad"
        '
        'Producto
        '
        Me.Producto.DataPropertyName = "Producto"
        Me.Producto.HeaderText = "Producto"
        Me.Producto.ReadOnly = True
        Me.Producto.Visible = False
        Me.Producto.Name = "Producto"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "descrip"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Descripción"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'cod_bar
        '
        Me.cod_bar.DataPropertyName = "cod_bar"
        Me.cod_bar.HeaderText = "Código"
        Me.cod_bar.ReadOnly = True
        Me.cod_bar.Width = 100
        Me.cod_bar.Name = "cod_bar"
        '
        'Deposito
        '
        Me.Deposito.DataPropertyName = "v_DepositoProd"
        Me.Deposito.HeaderText = "Depósito"
        Me.Deposito.ReadOnly = True
        Me.Deposito.Width = 120
        Me.Deposito.Name = "Deposito"
        '
        'Precio
        '
        Me.Precio.DataPropertyName = "precio"
        DataGridViewCellStyle6.Format = "C2"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Precio.DefaultCellStyle = DataGridViewCellStyle6
        Me.Precio.HeaderText = "Precio"
        Me.Precio.ReadOnly = True
        Me.Precio.Width = 90
        Me.Precio.Name = "Precio"
        '
        'bonificacion
        '
        Me.bonificacion.DataPropertyName = "bonificacion"
        DataGridViewCellStyle7.Format = "C2"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.bonificacion.DefaultCellStyle = DataGridViewCellStyle7
        Me.bonificacion.HeaderText = "Bonif."
        Me.bonificacion.ReadOnly = True
        Me.bonificacion.Width = 80
        Me.bonificacion.Name = "bonificacion"
        '
        'IVA
        '
        Me.IVA.DataPropertyName = "iva"
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.IVA.DefaultCellStyle = DataGridViewCellStyle8
        Me.IVA.HeaderText = "I.V.A."
        Me.IVA.ReadOnly = True
        Me.IVA.Width = 60
        Me.IVA.Name = "IVA"
        '
        'SubTotal
        '
        Me.SubTotal.DataPropertyName = "vSubtotal"
        DataGridViewCellStyle9.Format = "C2"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SubTotal.DefaultCellStyle = DataGridViewCellStyle9
        Me.SubTotal.HeaderText = "Sub Total"
        Me.SubTotal.ReadOnly = True
        Me.SubTotal.Width = 90
        Me.SubTotal.Name = "SubTotal"
        '
        'producto_id
        '
        Me.producto_id.DataPropertyName = "producto_id"
        Me.producto_id.HeaderText = "producto_id"
        Me.producto_id.ReadOnly = True
        Me.producto_id.Visible = False
        Me.producto_id.Name = "producto_id"
        '
        'promocion_linea_id
        '
        Me.promocion_linea_id.DataPropertyName = "promocion_linea_id"
        Me.promocion_linea_id.HeaderText = "promocion_linea_id"
        Me.promocion_linea_id.ReadOnly = True
        Me.promocion_linea_id.Visible = False
        Me.promocion_linea_id.Name = "promocion_linea_id"
        '
        'gbxPagos
        '
        Me.gbxPagos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxPagos.Location = New System.Drawing.Point(0, 0)
        Me.gbxPagos.Size = New System.Drawing.Size(600, 300)
        Me.gbxPagos.TabIndex = 0
        Me.gbxPagos.TabStop = False
        Me.gbxPagos.Text = "Pagos de la Factura Nro: "
        Me.gbxPagos.Controls.Add(Me.dgvPagosFacturaVenta)
        Me.gbxPagos.Name = "gbxPagos"
        '
        'dgvPagosFacturaVenta
        '
        Me.dgvPagosFacturaVenta.AllowUserToAddRows = False
        Me.dgvPagosFacturaVenta.AllowUserToDeleteRows = False
        Me.dgvPagosFacturaVenta.AllowUserToResizeRows = False
        Me.dgvPagosFacturaVenta.AutoGenerateColumns = False
        Me.dgvPagosFacturaVenta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPagosFacturaVenta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPagosFacturaVenta.ReadOnly = True
        Me.dgvPagosFacturaVenta.RowHeadersVisible = False
        Me.dgvPagosFacturaVenta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPagosFacturaVenta.TabIndex = 106
        Me.dgvPagosFacturaVenta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.formapagoDataGridView, Me.importeDataGridView, Me.ImportePesos})
        Me.dgvPagosFacturaVenta.Name = "dgvPagosFacturaVenta"
        '
        'formapagoDataGridView
        '
        Me.formapagoDataGridView.DataPropertyName = "vFormaPago"
        Me.formapagoDataGridView.HeaderText = "Forma de Pago"
        Me.formapagoDataGridView.ReadOnly = True
        Me.formapagoDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.formapagoDataGridView.Name = "formapagoDataGridView"
        '
        'importeDataGridView
        '
        Me.importeDataGridView.DataPropertyName = "importe"
        DataGridViewCellStyle10.Format = "N2"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.importeDataGridView.DefaultCellStyle = DataGridViewCellStyle10
        Me.importeDataGridView.HeaderText = "Importe"
        Me.importeDataGridView.ReadOnly = True
        Me.importeDataGridView.Width = 90
        Me.importeDataGridView.Name = "importeDataGridView"
        '
        'ImportePesos
        '
        Me.ImportePesos.DataPropertyName = "v_total"
        DataGridViewCellStyle11.Format = "C2"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ImportePesos.DefaultCellStyle = DataGridViewCellStyle11
        Me.ImportePesos.HeaderText = "Importe $"
        Me.ImportePesos.ReadOnly = True
        Me.ImportePesos.Width = 90
        Me.ImportePesos.Name = "ImportePesos"
        '
        'tabRemitos
        '
        Me.tabRemitos.Location = New System.Drawing.Point(4, 22)
        Me.tabRemitos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRemitos.Size = New System.Drawing.Size(1256, 649)
        Me.tabRemitos.TabIndex = 0
        Me.tabRemitos.Text = "Remitos"
        Me.tabRemitos.UseVisualStyleBackColor = True
        Me.tabRemitos.Controls.Add(Me.SplitContainer4)
        Me.tabRemitos.Controls.Add(Me.Panel3)
        Me.tabRemitos.Name = "tabRemitos"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Size = New System.Drawing.Size(1250, 66)
        Me.Panel3.TabIndex = 0
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.lklRemRecibidos)
        Me.Panel3.Controls.Add(Me.lklRemEnviados)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.dtpDesdeRem)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.dtpHastaRem)
        Me.Panel3.Controls.Add(Me.btnBuscarRem)
        Me.Panel3.Controls.Add(Me.chkEntidad)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.cbxSucursalesRemito)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.txtNroRem)
        Me.Panel3.Controls.Add(Me.chkRemitoLineaAgrupado)
        Me.Panel3.Name = "Panel3"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 12)
        Me.Label17.TabIndex = 112
        Me.Label17.Text = "Ver:"
        Me.Label17.Name = "Label17"
        '
        'lklRemRecibidos
        '
        Me.lklRemRecibidos.AutoSize = True
        Me.lklRemRecibidos.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklRemRecibidos.Location = New System.Drawing.Point(40, 10)
        Me.lklRemRecibidos.Size = New System.Drawing.Size(80, 17)
        Me.lklRemRecibidos.TabIndex = 113
        Me.lklRemRecibidos.TabStop = True
        Me.lklRemRecibidos.Text = "Recibidos"
        Me.lklRemRecibidos.Name = "lklRemRecibidos"
        '
        'lklRemEnviados
        '
        Me.lklRemEnviados.AutoSize = True
        Me.lklRemEnviados.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklRemEnviados.Location = New System.Drawing.Point(130, 10)
        Me.lklRemEnviados.Size = New System.Drawing.Size(80, 17)
        Me.lklRemEnviados.TabIndex = 114
        Me.lklRemEnviados.TabStop = True
        Me.lklRemEnviados.Text = "Enviados"
        Me.lklRemEnviados.Name = "lklRemEnviados"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(226, 12)
        Me.Label9.TabIndex = 115
        Me.Label9.Text = "Desde:"
        Me.Label9.Name = "Label9"
        '
        'dtpDesdeRem
        '
        Me.dtpDesdeRem.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDesdeRem.Location = New System.Drawing.Point(274, 8)
        Me.dtpDesdeRem.Size = New System.Drawing.Size(100, 20)
        Me.dtpDesdeRem.TabIndex = 116
        Me.dtpDesdeRem.Name = "dtpDesdeRem"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(382, 12)
        Me.Label8.TabIndex = 117
        Me.Label8.Text = "Hasta:"
        Me.Label8.Name = "Label8"
        '
        'dtpHastaRem
        '
        Me.dtpHastaRem.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpHastaRem.Location = New System.Drawing.Point(426, 8)
        Me.dtpHastaRem.Size = New System.Drawing.Size(100, 20)
        Me.dtpHastaRem.TabIndex = 118
        Me.dtpHastaRem.Name = "dtpHastaRem"
        '
        'btnBuscarRem
        '
        Me.btnBuscarRem.Location = New System.Drawing.Point(536, 5)
        Me.btnBuscarRem.Size = New System.Drawing.Size(90, 26)
        Me.btnBuscarRem.TabIndex = 119
        Me.btnBuscarRem.Text = "Buscar"
        Me.btnBuscarRem.UseVisualStyleBackColor = True
        Me.btnBuscarRem.Name = "btnBuscarRem"
        '
        'chkEntidad
        '
        Me.chkEntidad.AutoSize = True
        Me.chkEntidad.Location = New System.Drawing.Point(10, 40)
        Me.chkEntidad.Size = New System.Drawing.Size(50, 17)
        Me.chkEntidad.TabIndex = 9
        Me.chkEntidad.Text = "Prov."
        Me.chkEntidad.UseVisualStyleBackColor = True
        Me.chkEntidad.Name = "chkEntidad"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(84, 41)
        Me.Label7.TabIndex = 121
        Me.Label7.Text = "Sucursal:"
        Me.Label7.Name = "Label7"
        '
        'cbxSucursalesRemito
        '
        Me.cbxSucursalesRemito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSucursalesRemito.FormattingEnabled = True
        Me.cbxSucursalesRemito.Location = New System.Drawing.Point(140, 37)
        Me.cbxSucursalesRemito.Size = New System.Drawing.Size(230, 21)
        Me.cbxSucursalesRemito.TabIndex = 122
        Me.cbxSucursalesRemito.Name = "cbxSucursalesRemito"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(382, 41)
        Me.Label16.TabIndex = 123
        Me.Label16.Text = "Nro. Remito:"
        Me.Label16.Name = "Label16"
        '
        'txtNroRem
        '
        Me.txtNroRem.Location = New System.Drawing.Point(454, 37)
        Me.txtNroRem.Size = New System.Drawing.Size(130, 20)
        Me.txtNroRem.TabIndex = 14
        Me.txtNroRem.Name = "txtNroRem"
        '
        'chkRemitoLineaAgrupado
        '
        Me.chkRemitoLineaAgrupado.AutoSize = True
        Me.chkRemitoLineaAgrupado.Checked = True
        Me.chkRemitoLineaAgrupado.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemitoLineaAgrupado.Location = New System.Drawing.Point(596, 40)
        Me.chkRemitoLineaAgrupado.Size = New System.Drawing.Size(140, 17)
        Me.chkRemitoLineaAgrupado.TabIndex = 15
        Me.chkRemitoLineaAgrupado.Text = "Agrupar líneas por producto"
        Me.chkRemitoLineaAgrupado.UseVisualStyleBackColor = True
        Me.chkRemitoLineaAgrupado.Name = "chkRemitoLineaAgrupado"
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(636, 4)
        Me.Panel5.Size = New System.Drawing.Size(110, 28)
        Me.Panel5.TabIndex = 16
        Me.Panel5.Controls.Add(Me.ToolStrip2)
        Me.Panel5.Controls.Add(Me.miniToolStrip)
        Me.Panel5.Name = "Panel5"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Size = New System.Drawing.Size(110, 28)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1})
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(70, 25)
        Me.ToolStripDropDownButton1.Text = "Remitos"
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRemInterno, Me.ExportarRemitosToolStripMenuItem})
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'btnRemInterno
        '
        Me.btnRemInterno.Size = New System.Drawing.Size(260, 22)
        Me.btnRemInterno.Text = "Nuevo Remito Interno"
        Me.btnRemInterno.Name = "btnRemInterno"
        '
        'ExportarRemitosToolStripMenuItem
        '
        Me.ExportarRemitosToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ExportarRemitosToolStripMenuItem.Text = "Exportar Remitos"
        Me.ExportarRemitosToolStripMenuItem.Name = "ExportarRemitosToolStripMenuItem"
        '
        'miniToolStrip
        '
        Me.miniToolStrip.AutoSize = False
        Me.miniToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.miniToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.miniToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.miniToolStrip.Size = New System.Drawing.Size(10, 10)
        Me.miniToolStrip.TabIndex = 1
        Me.miniToolStrip.Visible = False
        Me.miniToolStrip.Name = "miniToolStrip"
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer4.Size = New System.Drawing.Size(1250, 560)
        Me.SplitContainer4.SplitterDistance = 280
        Me.SplitContainer4.TabIndex = 0
        Me.SplitContainer4.Panel1.Controls.Add(Me.gbxRemitos)
        Me.SplitContainer4.Panel2.Controls.Add(Me.gbxDetalleRemito)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'gbxRemitos
        '
        Me.gbxRemitos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxRemitos.Location = New System.Drawing.Point(0, 0)
        Me.gbxRemitos.Size = New System.Drawing.Size(600, 300)
        Me.gbxRemitos.TabIndex = 0
        Me.gbxRemitos.TabStop = False
        Me.gbxRemitos.Text = "Remitos Recibidos"
        Me.gbxRemitos.Controls.Add(Me.dgvRemitos)
        Me.gbxRemitos.Name = "gbxRemitos"
        '
        'dgvRemitos
        '
        Me.dgvRemitos.AllowUserToAddRows = False
        Me.dgvRemitos.AllowUserToDeleteRows = False
        Me.dgvRemitos.AllowUserToResizeRows = False
        Me.dgvRemitos.AutoGenerateColumns = False
        Me.dgvRemitos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRemitos.ContextMenuStrip = Me.cmsRemitos
        Me.dgvRemitos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRemitos.ReadOnly = True
        Me.dgvRemitos.RowHeadersVisible = False
        Me.dgvRemitos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRemitos.MultiSelect = False
        Me.dgvRemitos.TabIndex = 134
        Me.dgvRemitos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn23, Me.colDestino, Me.colClienteSuc, Me.colOrigen, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn26, Me.colEntregado, Me.DataGridViewTextBoxColumn28})
        Me.dgvRemitos.Name = "dgvRemitos"
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "num_remito"
        Me.DataGridViewTextBoxColumn23.HeaderText = "Nro. Remito"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        Me.DataGridViewTextBoxColumn23.Width = 120
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        '
        'colDestino
        '
        Me.colDestino.DataPropertyName = "v_Destino"
        Me.colDestino.HeaderText = "Destino"
        Me.colDestino.ReadOnly = True
        Me.colDestino.Visible = False
        Me.colDestino.Width = 180
        Me.colDestino.Name = "colDestino"
        '
        'colClienteSuc
        '
        Me.colClienteSuc.DataPropertyName = "v_ClienteSucursal"
        Me.colClienteSuc.HeaderText = "Sucursal del Cliente"
        Me.colClienteSuc.ReadOnly = True
        Me.colClienteSuc.Visible = False
        Me.colClienteSuc.Width = 160
        Me.colClienteSuc.Name = "colClienteSuc"
        '
        'colOrigen
        '
        Me.colOrigen.DataPropertyName = "v_Origen"
        Me.colOrigen.HeaderText = "Origen"
        Me.colOrigen.ReadOnly = True
        Me.colOrigen.Width = 180
        Me.colOrigen.Name = "colOrigen"
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "fechahora"
        DataGridViewCellStyle12.Format = "g"
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn24.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Width = 120
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "v_Usuario"
        Me.DataGridViewTextBoxColumn26.HeaderText = "Usuario"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.Width = 130
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        '
        'colEntregado
        '
        Me.colEntregado.DataPropertyName = "v_entregado"
        Me.colEntregado.HeaderText = "Entregado"
        Me.colEntregado.ReadOnly = True
        Me.colEntregado.Width = 120
        Me.colEntregado.Name = "colEntregado"
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "observaciones"
        Me.DataGridViewTextBoxColumn28.HeaderText = "Observaciones"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        Me.DataGridViewTextBoxColumn28.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        '
        'gbxDetalleRemito
        '
        Me.gbxDetalleRemito.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxDetalleRemito.Location = New System.Drawing.Point(0, 0)
        Me.gbxDetalleRemito.Size = New System.Drawing.Size(600, 300)
        Me.gbxDetalleRemito.TabIndex = 0
        Me.gbxDetalleRemito.TabStop = False
        Me.gbxDetalleRemito.Text = "Detalle"
        Me.gbxDetalleRemito.Controls.Add(Me.splDetalleRemito)
        Me.gbxDetalleRemito.Name = "gbxDetalleRemito"
        '
        'splDetalleRemito
        '
        Me.splDetalleRemito.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDetalleRemito.Location = New System.Drawing.Point(0, 0)
        Me.splDetalleRemito.Panel2Collapsed = True
        Me.splDetalleRemito.Size = New System.Drawing.Size(1250, 560)
        Me.splDetalleRemito.SplitterDistance = 120
        Me.splDetalleRemito.TabIndex = 0
        Me.splDetalleRemito.Panel1.Controls.Add(Me.dgvRemitoLineaAgrupado)
        Me.splDetalleRemito.Panel2.Controls.Add(Me.dgvRemitoMovimientos)
        Me.splDetalleRemito.Name = "splDetalleRemito"
        '
        'dgvRemitoLineaAgrupado
        '
        Me.dgvRemitoLineaAgrupado.AllowUserToAddRows = False
        Me.dgvRemitoLineaAgrupado.AllowUserToDeleteRows = False
        Me.dgvRemitoLineaAgrupado.AllowUserToResizeRows = False
        Me.dgvRemitoLineaAgrupado.AutoGenerateColumns = False
        Me.dgvRemitoLineaAgrupado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRemitoLineaAgrupado.ContextMenuStrip = Me.cmsRemitoLinea
        Me.dgvRemitoLineaAgrupado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRemitoLineaAgrupado.ReadOnly = True
        Me.dgvRemitoLineaAgrupado.RowHeadersVisible = False
        Me.dgvRemitoLineaAgrupado.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRemitoLineaAgrupado.TabIndex = 145
        Me.dgvRemitoLineaAgrupado.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRemLCant, Me.ColCodigoProd, Me.colRemitoAgrupadoDescripcion, Me.colDepositoOrigen, Me.colDepositoDestino})
        Me.dgvRemitoLineaAgrupado.Name = "dgvRemitoLineaAgrupado"
        '
        'colRemLCant
        '
        Me.colRemLCant.DataPropertyName = "cantidad"
        Me.colRemLCant.HeaderText = "Cant."
        Me.colRemLCant.DefaultCellStyle.Format = "0.##"
        Me.colRemLCant.ReadOnly = True
        Me.colRemLCant.Width = 60
        Me.colRemLCant.Name = "colRemLCant"
        '
        'ColCodigoProd
        '
        Me.ColCodigoProd.DataPropertyName = "cod_bar"
        Me.ColCodigoProd.HeaderText = "Código"
        Me.ColCodigoProd.ReadOnly = True
        Me.ColCodigoProd.Width = 140
        Me.ColCodigoProd.Name = "ColCodigoProd"
        '
        'colRemitoAgrupadoDescripcion
        '
        Me.colRemitoAgrupadoDescripcion.DataPropertyName = "descripcion"
        Me.colRemitoAgrupadoDescripcion.HeaderText = "Descripción"
        Me.colRemitoAgrupadoDescripcion.ReadOnly = True
        Me.colRemitoAgrupadoDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colRemitoAgrupadoDescripcion.Name = "colRemitoAgrupadoDescripcion"
        '
        'colDepositoOrigen
        '
        Me.colDepositoOrigen.DataPropertyName = "deposito_origen"
        Me.colDepositoOrigen.HeaderText = "Depósito Origen"
        Me.colDepositoOrigen.ReadOnly = True
        Me.colDepositoOrigen.Visible = False
        Me.colDepositoOrigen.Width = 160
        Me.colDepositoOrigen.Name = "colDepositoOrigen"
        '
        'colDepositoDestino
        '
        Me.colDepositoDestino.DataPropertyName = "deposito_destino"
        Me.colDepositoDestino.HeaderText = "Depósito Destino"
        Me.colDepositoDestino.ReadOnly = True
        Me.colDepositoDestino.Width = 160
        Me.colDepositoDestino.Name = "colDepositoDestino"
        '
        'dgvRemitoMovimientos
        '
        Me.dgvRemitoMovimientos.AllowUserToAddRows = False
        Me.dgvRemitoMovimientos.AllowUserToDeleteRows = False
        Me.dgvRemitoMovimientos.AllowUserToResizeRows = False
        Me.dgvRemitoMovimientos.AutoGenerateColumns = False
        Me.dgvRemitoMovimientos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRemitoMovimientos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRemitoMovimientos.ReadOnly = True
        Me.dgvRemitoMovimientos.RowHeadersVisible = False
        Me.dgvRemitoMovimientos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRemitoMovimientos.TabIndex = 151
        Me.dgvRemitoMovimientos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn20, Me.colRemitoMoviminentoCodigo, Me.colRemitoMoviminetoDescripcion, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn29})
        Me.dgvRemitoMovimientos.Name = "dgvRemitoMovimientos"
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "producto_stk_id"
        Me.DataGridViewTextBoxColumn20.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Width = 80
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        '
        'colRemitoMoviminentoCodigo
        '
        Me.colRemitoMoviminentoCodigo.DataPropertyName = "cod_bar"
        Me.colRemitoMoviminentoCodigo.HeaderText = "Código"
        Me.colRemitoMoviminentoCodigo.ReadOnly = True
        Me.colRemitoMoviminentoCodigo.Width = 140
        Me.colRemitoMoviminentoCodigo.Name = "colRemitoMoviminentoCodigo"
        '
        'colRemitoMoviminetoDescripcion
        '
        Me.colRemitoMoviminetoDescripcion.DataPropertyName = "descripcion"
        Me.colRemitoMoviminetoDescripcion.HeaderText = "Descripción"
        Me.colRemitoMoviminetoDescripcion.ReadOnly = True
        Me.colRemitoMoviminetoDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colRemitoMoviminetoDescripcion.Name = "colRemitoMoviminetoDescripcion"
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "deposito_origen"
        Me.DataGridViewTextBoxColumn25.HeaderText = "Depósito Origen"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Width = 150
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "deposito_destino"
        Me.DataGridViewTextBoxColumn27.HeaderText = "Depósito Destino"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.Width = 150
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "cantidad"
        Me.DataGridViewTextBoxColumn29.HeaderText = "Cant."
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle.Format = "0.##"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        Me.DataGridViewTextBoxColumn29.Width = 60
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        '
        'cmsRemitos
        '
        Me.cmsRemitos.Size = New System.Drawing.Size(261, 100)
        Me.cmsRemitos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRemReimprimir, Me.ObservacionesCargarModificarToolStripMenuItem, Me.ToolStripSeparator1, Me.btnRemitoEntregado, Me.btnAnularRemito, Me.btnEliminarRemito, Me.ToolStripSeparator2, Me.btnGenerarRemitoInterno})
        Me.cmsRemitos.Name = "cmsRemitos"
        '
        'btnRemReimprimir
        '
        Me.btnRemReimprimir.Size = New System.Drawing.Size(260, 22)
        Me.btnRemReimprimir.Text = "Reimprimir Remito"
        Me.btnRemReimprimir.Name = "btnRemReimprimir"
        '
        'ObservacionesCargarModificarToolStripMenuItem
        '
        Me.ObservacionesCargarModificarToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ObservacionesCargarModificarToolStripMenuItem.Text = "Observaciones (Cargar / Modificar)"
        Me.ObservacionesCargarModificarToolStripMenuItem.Name = "ObservacionesCargarModificarToolStripMenuItem"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'btnRemitoEntregado
        '
        Me.btnRemitoEntregado.Size = New System.Drawing.Size(260, 22)
        Me.btnRemitoEntregado.Text = "Marcar como Entregado"
        Me.btnRemitoEntregado.Name = "btnRemitoEntregado"
        '
        'btnAnularRemito
        '
        Me.btnAnularRemito.Size = New System.Drawing.Size(260, 22)
        Me.btnAnularRemito.Text = "Anular Remito"
        Me.btnAnularRemito.Name = "btnAnularRemito"
        '
        'btnEliminarRemito
        '
        Me.btnEliminarRemito.Size = New System.Drawing.Size(260, 22)
        Me.btnEliminarRemito.Text = "Eliminar Remito"
        Me.btnEliminarRemito.Name = "btnEliminarRemito"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator2.Visible = False
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'btnGenerarRemitoInterno
        '
        Me.btnGenerarRemitoInterno.Visible = False
        Me.btnGenerarRemitoInterno.Size = New System.Drawing.Size(260, 22)
        Me.btnGenerarRemitoInterno.Text = "Generar Remito Interno"
        Me.btnGenerarRemitoInterno.Name = "btnGenerarRemitoInterno"
        '
        'cmsRemitoLinea
        '
        Me.cmsRemitoLinea.Size = New System.Drawing.Size(261, 100)
        Me.cmsRemitoLinea.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportarRemitoLn})
        Me.cmsRemitoLinea.Name = "cmsRemitoLinea"
        '
        'btnExportarRemitoLn
        '
        Me.btnExportarRemitoLn.Size = New System.Drawing.Size(260, 22)
        Me.btnExportarRemitoLn.Text = "Exportar a Excel"
        Me.btnExportarRemitoLn.Name = "btnExportarRemitoLn"
        '
        'tabHojaRuta
        '
        Me.tabHojaRuta.Location = New System.Drawing.Point(4, 22)
        Me.tabHojaRuta.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHojaRuta.Size = New System.Drawing.Size(1256, 649)
        Me.tabHojaRuta.TabIndex = 0
        Me.tabHojaRuta.Text = "Hojas de Ruta"
        Me.tabHojaRuta.UseVisualStyleBackColor = True
        Me.tabHojaRuta.Controls.Add(Me.SplitContainer5)
        Me.tabHojaRuta.Controls.Add(Me.Panel4)
        Me.tabHojaRuta.Name = "tabHojaRuta"
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Size = New System.Drawing.Size(1250, 66)
        Me.Panel4.TabIndex = 0
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.dtpDesdeHoja)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.dtpHastaHoja)
        Me.Panel4.Controls.Add(Me.btnBuscarHoja)
        Me.Panel4.Controls.Add(Me.btnNuevaHojaRuta)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.lklTodas)
        Me.Panel4.Controls.Add(Me.picHRLibres)
        Me.Panel4.Controls.Add(Me.lklLibres)
        Me.Panel4.Controls.Add(Me.picHRDespachadas)
        Me.Panel4.Controls.Add(Me.lklDespachadas)
        Me.Panel4.Controls.Add(Me.picHRLiquidadas)
        Me.Panel4.Controls.Add(Me.lklLiquidadas)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Name = "Panel4"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 12)
        Me.Label3.TabIndex = 171
        Me.Label3.Text = "Desde:"
        Me.Label3.Name = "Label3"
        '
        'dtpDesdeHoja
        '
        Me.dtpDesdeHoja.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDesdeHoja.Location = New System.Drawing.Point(58, 8)
        Me.dtpDesdeHoja.Size = New System.Drawing.Size(100, 20)
        Me.dtpDesdeHoja.TabIndex = 172
        Me.dtpDesdeHoja.Name = "dtpDesdeHoja"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(166, 12)
        Me.Label10.TabIndex = 173
        Me.Label10.Text = "Hasta:"
        Me.Label10.Name = "Label10"
        '
        'dtpHastaHoja
        '
        Me.dtpHastaHoja.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpHastaHoja.Location = New System.Drawing.Point(210, 8)
        Me.dtpHastaHoja.Size = New System.Drawing.Size(100, 20)
        Me.dtpHastaHoja.TabIndex = 174
        Me.dtpHastaHoja.Name = "dtpHastaHoja"
        '
        'btnBuscarHoja
        '
        Me.btnBuscarHoja.Location = New System.Drawing.Point(320, 5)
        Me.btnBuscarHoja.Size = New System.Drawing.Size(90, 26)
        Me.btnBuscarHoja.TabIndex = 175
        Me.btnBuscarHoja.Text = "Buscar"
        Me.btnBuscarHoja.UseVisualStyleBackColor = True
        Me.btnBuscarHoja.Name = "btnBuscarHoja"
        '
        'btnNuevaHojaRuta
        '
        Me.btnNuevaHojaRuta.Location = New System.Drawing.Point(416, 5)
        Me.btnNuevaHojaRuta.Size = New System.Drawing.Size(130, 26)
        Me.btnNuevaHojaRuta.TabIndex = 176
        Me.btnNuevaHojaRuta.Text = "Nueva Hoja de Ruta"
        Me.btnNuevaHojaRuta.UseVisualStyleBackColor = True
        Me.btnNuevaHojaRuta.Name = "btnNuevaHojaRuta"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 42)
        Me.Label11.TabIndex = 177
        Me.Label11.Text = "Ver:"
        Me.Label11.Name = "Label11"
        '
        'lklTodas
        '
        Me.lklTodas.AutoSize = True
        Me.lklTodas.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklTodas.Location = New System.Drawing.Point(40, 40)
        Me.lklTodas.Size = New System.Drawing.Size(80, 17)
        Me.lklTodas.TabIndex = 178
        Me.lklTodas.TabStop = True
        Me.lklTodas.Text = "Todas"
        Me.lklTodas.Name = "lklTodas"
        '
        'picHRLibres
        '
        Me.picHRLibres.BackColor = System.Drawing.Color.SeaGreen
        Me.picHRLibres.Location = New System.Drawing.Point(110, 42)
        Me.picHRLibres.Size = New System.Drawing.Size(14, 14)
        Me.picHRLibres.TabIndex = 9
        Me.picHRLibres.TabStop = False
        Me.picHRLibres.Name = "picHRLibres"
        '
        'lklLibres
        '
        Me.lklLibres.AutoSize = True
        Me.lklLibres.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklLibres.Location = New System.Drawing.Point(126, 40)
        Me.lklLibres.Size = New System.Drawing.Size(80, 17)
        Me.lklLibres.TabIndex = 180
        Me.lklLibres.TabStop = True
        Me.lklLibres.Text = "Libres"
        Me.lklLibres.Name = "lklLibres"
        '
        'picHRDespachadas
        '
        Me.picHRDespachadas.BackColor = System.Drawing.Color.Goldenrod
        Me.picHRDespachadas.Location = New System.Drawing.Point(196, 42)
        Me.picHRDespachadas.Size = New System.Drawing.Size(14, 14)
        Me.picHRDespachadas.TabIndex = 11
        Me.picHRDespachadas.TabStop = False
        Me.picHRDespachadas.Name = "picHRDespachadas"
        '
        'lklDespachadas
        '
        Me.lklDespachadas.AutoSize = True
        Me.lklDespachadas.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklDespachadas.Location = New System.Drawing.Point(212, 40)
        Me.lklDespachadas.Size = New System.Drawing.Size(80, 17)
        Me.lklDespachadas.TabIndex = 182
        Me.lklDespachadas.TabStop = True
        Me.lklDespachadas.Text = "Despachadas"
        Me.lklDespachadas.Name = "lklDespachadas"
        '
        'picHRLiquidadas
        '
        Me.picHRLiquidadas.BackColor = System.Drawing.Color.SteelBlue
        Me.picHRLiquidadas.Location = New System.Drawing.Point(326, 42)
        Me.picHRLiquidadas.Size = New System.Drawing.Size(14, 14)
        Me.picHRLiquidadas.TabIndex = 13
        Me.picHRLiquidadas.TabStop = False
        Me.picHRLiquidadas.Name = "picHRLiquidadas"
        '
        'lklLiquidadas
        '
        Me.lklLiquidadas.AutoSize = True
        Me.lklLiquidadas.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklLiquidadas.Location = New System.Drawing.Point(342, 40)
        Me.lklLiquidadas.Size = New System.Drawing.Size(80, 17)
        Me.lklLiquidadas.TabIndex = 184
        Me.lklLiquidadas.TabStop = True
        Me.lklLiquidadas.Text = "Liquidadas"
        Me.lklLiquidadas.Name = "lklLiquidadas"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(560, 12)
        Me.Label12.TabIndex = 185
        Me.Label12.Text = "Hojas de ruta de la sucursal."
        Me.Label12.Name = "Label12"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(560, 42)
        Me.Label14.TabIndex = 186
        Me.Label14.Text = "Las libres se marcan en la columna Sel."
        Me.Label14.Name = "Label14"
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Size = New System.Drawing.Size(1250, 560)
        Me.SplitContainer5.SplitterDistance = 620
        Me.SplitContainer5.TabIndex = 0
        Me.SplitContainer5.Panel1.Controls.Add(Me.GroupBox7)
        Me.SplitContainer5.Panel2.Controls.Add(Me.splitHRComprobantesDetalle)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'GroupBox7
        '
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox7.Size = New System.Drawing.Size(600, 300)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Hojas de Ruta"
        Me.GroupBox7.Controls.Add(Me.dgvHojaRuta)
        Me.GroupBox7.Name = "GroupBox7"
        '
        'dgvHojaRuta
        '
        Me.dgvHojaRuta.AllowUserToAddRows = False
        Me.dgvHojaRuta.AllowUserToDeleteRows = False
        Me.dgvHojaRuta.AllowUserToResizeRows = False
        Me.dgvHojaRuta.AutoGenerateColumns = False
        Me.dgvHojaRuta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHojaRuta.ContextMenuStrip = Me.cmsHojaRuta
        Me.dgvHojaRuta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHojaRuta.ReadOnly = True
        Me.dgvHojaRuta.RowHeadersVisible = False
        Me.dgvHojaRuta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvHojaRuta.TabIndex = 189
        Me.dgvHojaRuta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colHRSeleccionada, Me.DataGridViewTbxColFecha, Me.DataGridViewTextBoxColumn12, Me.colVehiculo, Me.DataGridViewTextBoxColumn15, Me.usuarioHojaRutaCol})
        Me.dgvHojaRuta.Name = "dgvHojaRuta"
        '
        'colHRSeleccionada
        '
        Me.colHRSeleccionada.DataPropertyName = "v_Seleccionada"
        Me.colHRSeleccionada.HeaderText = "Sel."
        Me.colHRSeleccionada.ReadOnly = True
        Me.colHRSeleccionada.Width = 40
        Me.colHRSeleccionada.Name = "colHRSeleccionada"
        '
        'DataGridViewTbxColFecha
        '
        Me.DataGridViewTbxColFecha.DataPropertyName = "fechahora"
        DataGridViewCellStyle13.Format = "g"
        Me.DataGridViewTbxColFecha.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTbxColFecha.HeaderText = "Creada"
        Me.DataGridViewTbxColFecha.ReadOnly = True
        Me.DataGridViewTbxColFecha.Width = 120
        Me.DataGridViewTbxColFecha.Name = "DataGridViewTbxColFecha"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "nro"
        Me.DataGridViewTextBoxColumn12.HeaderText = "Nro."
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.Width = 70
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        '
        'colVehiculo
        '
        Me.colVehiculo.DataPropertyName = "vehiculo"
        Me.colVehiculo.HeaderText = "Vehículo"
        Me.colVehiculo.ReadOnly = True
        Me.colVehiculo.Width = 140
        Me.colVehiculo.Name = "colVehiculo"
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "chofer"
        Me.DataGridViewTextBoxColumn15.HeaderText = "Chofer"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Width = 140
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        '
        'colHrEstado (no value of the sheet shows its state as a picture: the column stays out of the grid;
        ' the code only toggles its Visible)
        '
        Me.colHrEstado.HeaderText = "Estado"
        Me.colHrEstado.ReadOnly = True
        Me.colHrEstado.Width = 50
        Me.colHrEstado.Name = "colHrEstado"
        '
        'usuarioHojaRutaCol
        '
        Me.usuarioHojaRutaCol.DataPropertyName = "v_Usuario"
        Me.usuarioHojaRutaCol.HeaderText = "Usuario"
        Me.usuarioHojaRutaCol.ReadOnly = True
        Me.usuarioHojaRutaCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.usuarioHojaRutaCol.Name = "usuarioHojaRutaCol"
        '
        'splitHRComprobantesDetalle
        '
        Me.splitHRComprobantesDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitHRComprobantesDetalle.Location = New System.Drawing.Point(0, 0)
        Me.splitHRComprobantesDetalle.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitHRComprobantesDetalle.Size = New System.Drawing.Size(1250, 560)
        Me.splitHRComprobantesDetalle.SplitterDistance = 280
        Me.splitHRComprobantesDetalle.TabIndex = 0
        Me.splitHRComprobantesDetalle.Panel1.Controls.Add(Me.GroupBox6)
        Me.splitHRComprobantesDetalle.Panel2.Controls.Add(Me.dgvHRcomprobantesDetalle)
        Me.splitHRComprobantesDetalle.Name = "splitHRComprobantesDetalle"
        '
        'GroupBox6
        '
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox6.Size = New System.Drawing.Size(600, 300)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Comprobantes de la Hoja"
        Me.GroupBox6.Controls.Add(Me.dgvComprobantesHoja)
        Me.GroupBox6.Name = "GroupBox6"
        '
        'dgvComprobantesHoja
        '
        Me.dgvComprobantesHoja.AllowUserToAddRows = False
        Me.dgvComprobantesHoja.AllowUserToDeleteRows = False
        Me.dgvComprobantesHoja.AllowUserToResizeRows = False
        Me.dgvComprobantesHoja.AutoGenerateColumns = False
        Me.dgvComprobantesHoja.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvComprobantesHoja.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvComprobantesHoja.ReadOnly = True
        Me.dgvComprobantesHoja.RowHeadersVisible = False
        Me.dgvComprobantesHoja.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvComprobantesHoja.TabIndex = 199
        Me.dgvComprobantesHoja.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.colCliente, Me.destinoComprobanteCol, Me.DataGridViewTextBoxColumn8})
        Me.dgvComprobantesHoja.Name = "dgvComprobantesHoja"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "v_Comprobante"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Comprobante"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 120
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'colCliente
        '
        Me.colCliente.DataPropertyName = "v_Cliente"
        Me.colCliente.HeaderText = "Cliente"
        Me.colCliente.ReadOnly = True
        Me.colCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colCliente.Name = "colCliente"
        '
        'destinoComprobanteCol
        '
        Me.destinoComprobanteCol.DataPropertyName = "v_Destino"
        Me.destinoComprobanteCol.HeaderText = "Destino"
        Me.destinoComprobanteCol.ReadOnly = True
        Me.destinoComprobanteCol.Width = 150
        Me.destinoComprobanteCol.Name = "destinoComprobanteCol"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "v_Estado"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Estado"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 80
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        '
        'dgvHRcomprobantesDetalle
        '
        Me.dgvHRcomprobantesDetalle.AllowUserToAddRows = False
        Me.dgvHRcomprobantesDetalle.AllowUserToDeleteRows = False
        Me.dgvHRcomprobantesDetalle.AllowUserToResizeRows = False
        Me.dgvHRcomprobantesDetalle.AutoGenerateColumns = False
        Me.dgvHRcomprobantesDetalle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHRcomprobantesDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHRcomprobantesDetalle.ReadOnly = True
        Me.dgvHRcomprobantesDetalle.RowHeadersVisible = False
        Me.dgvHRcomprobantesDetalle.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvHRcomprobantesDetalle.TabIndex = 204
        Me.dgvHRcomprobantesDetalle.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14})
        Me.dgvHRcomprobantesDetalle.Name = "dgvHRcomprobantesDetalle"
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "cantidad"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Cant."
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 60
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "producto_stk_id"
        Me.DataGridViewTextBoxColumn13.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.Width = 80
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn14.HeaderText = "Descripción"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        '
        'cmsHojaRuta
        '
        Me.cmsHojaRuta.Size = New System.Drawing.Size(261, 100)
        Me.cmsHojaRuta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnModificarHoja, Me.btnSIUT, Me.btnDespachar, Me.btnDeshacerCambios, Me.btnLiquidarHoja, Me.ToolStripSeparator3, Me.btnHojaCarga, Me.btnHojaDeComprobantes, Me.btnImprimirRemitos, Me.btnImprimirLiquidacion, Me.ToolStripSeparator4, Me.btnGenerarPtodInteres, Me.btnGenerarHojasRuta, Me.ToolStripSeparator5, Me.btnEliminarHojaDeRuta})
        Me.cmsHojaRuta.Name = "cmsHojaRuta"
        '
        'btnModificarHoja
        '
        Me.btnModificarHoja.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarHoja.Text = "Modificar Hoja de Ruta"
        Me.btnModificarHoja.Name = "btnModificarHoja"
        '
        'btnSIUT
        '
        Me.btnSIUT.Size = New System.Drawing.Size(260, 22)
        Me.btnSIUT.Text = "Enviar al SIUT"
        Me.btnSIUT.Name = "btnSIUT"
        '
        'btnDespachar
        '
        Me.btnDespachar.Size = New System.Drawing.Size(260, 22)
        Me.btnDespachar.Text = "Despachar"
        Me.btnDespachar.Name = "btnDespachar"
        '
        'btnDeshacerCambios
        '
        Me.btnDeshacerCambios.Size = New System.Drawing.Size(260, 22)
        Me.btnDeshacerCambios.Text = "Deshacer Despacho"
        Me.btnDeshacerCambios.Name = "btnDeshacerCambios"
        '
        'btnLiquidarHoja
        '
        Me.btnLiquidarHoja.Size = New System.Drawing.Size(260, 22)
        Me.btnLiquidarHoja.Text = "Liquidar"
        Me.btnLiquidarHoja.Name = "btnLiquidarHoja"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'btnHojaCarga
        '
        Me.btnHojaCarga.Size = New System.Drawing.Size(260, 22)
        Me.btnHojaCarga.Text = "Hoja de Carga de Productos"
        Me.btnHojaCarga.Name = "btnHojaCarga"
        '
        'btnHojaDeComprobantes
        '
        Me.btnHojaDeComprobantes.Size = New System.Drawing.Size(260, 22)
        Me.btnHojaDeComprobantes.Text = "Hoja de Comprobantes"
        Me.btnHojaDeComprobantes.Name = "btnHojaDeComprobantes"
        '
        'btnImprimirRemitos
        '
        Me.btnImprimirRemitos.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirRemitos.Text = "Imprimir Remitos"
        Me.btnImprimirRemitos.Name = "btnImprimirRemitos"
        '
        'btnImprimirLiquidacion
        '
        Me.btnImprimirLiquidacion.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirLiquidacion.Text = "Imprimir Liquidación"
        Me.btnImprimirLiquidacion.Name = "btnImprimirLiquidacion"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'btnGenerarPtodInteres
        '
        Me.btnGenerarPtodInteres.Size = New System.Drawing.Size(260, 22)
        Me.btnGenerarPtodInteres.Text = "Generar Puntos de Interés"
        Me.btnGenerarPtodInteres.Name = "btnGenerarPtodInteres"
        '
        'btnGenerarHojasRuta
        '
        Me.btnGenerarHojasRuta.Size = New System.Drawing.Size(260, 22)
        Me.btnGenerarHojasRuta.Text = "Generar Hojas de Ruta"
        Me.btnGenerarHojasRuta.Name = "btnGenerarHojasRuta"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'btnEliminarHojaDeRuta
        '
        Me.btnEliminarHojaDeRuta.Size = New System.Drawing.Size(260, 22)
        Me.btnEliminarHojaDeRuta.Text = "Eliminar Hoja de Ruta"
        Me.btnEliminarHojaDeRuta.Name = "btnEliminarHojaDeRuta"
        '
        'cmsOrdenEntrega
        '
        Me.cmsOrdenEntrega.Size = New System.Drawing.Size(261, 100)
        Me.cmsOrdenEntrega.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEntregarRemito, Me.btnEntregarCompleta, Me.btnImprimirOrden, Me.btnModificarOrden, Me.ToolStripSeparator6, Me.btnExportarOE})
        Me.cmsOrdenEntrega.Name = "cmsOrdenEntrega"
        '
        'btnEntregarRemito
        '
        Me.btnEntregarRemito.Size = New System.Drawing.Size(260, 22)
        Me.btnEntregarRemito.Text = "Entregar"
        Me.btnEntregarRemito.Name = "btnEntregarRemito"
        '
        'btnEntregarCompleta
        '
        Me.btnEntregarCompleta.Size = New System.Drawing.Size(260, 22)
        Me.btnEntregarCompleta.Text = "Entregar Completa"
        Me.btnEntregarCompleta.Name = "btnEntregarCompleta"
        '
        'btnImprimirOrden
        '
        Me.btnImprimirOrden.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirOrden.Text = "Imprimir Orden"
        Me.btnImprimirOrden.Name = "btnImprimirOrden"
        '
        'btnModificarOrden
        '
        Me.btnModificarOrden.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarOrden.Text = "Modificar Orden"
        Me.btnModificarOrden.Name = "btnModificarOrden"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'btnExportarOE
        '
        Me.btnExportarOE.Size = New System.Drawing.Size(260, 22)
        Me.btnExportarOE.Text = "Exportar a Excel"
        Me.btnExportarOE.Name = "btnExportarOE"
        '
        'cmsPedidos
        '
        Me.cmsPedidos.Size = New System.Drawing.Size(261, 100)
        Me.cmsPedidos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCambiarEstado, Me.ToolStripSeparator7, Me.btnPedidoARemio})
        Me.cmsPedidos.Name = "cmsPedidos"
        '
        'btnCambiarEstado
        '
        Me.btnCambiarEstado.Size = New System.Drawing.Size(260, 22)
        Me.btnCambiarEstado.Text = "Cambiar Estado"
        Me.btnCambiarEstado.Name = "btnCambiarEstado"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'btnPedidoARemio
        '
        Me.btnPedidoARemio.Size = New System.Drawing.Size(260, 22)
        Me.btnPedidoARemio.Text = "Generar Remito del Pedido"
        Me.btnPedidoARemio.Name = "btnPedidoARemio"
        '
        'FrmGestionSucursal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 700)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.MinimumSize = New System.Drawing.Size(900, 600)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "FrmGestionSucursal"
        Me.Text = "Gestión de Sucursal"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.tsAcciones.ResumeLayout(False)
        Me.tsAcciones.PerformLayout()
        Me.tabGestion.ResumeLayout(False)
        Me.tabGestion.PerformLayout()
        Me.tabReposicion.ResumeLayout(False)
        Me.tabReposicion.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.spltReposiciones.Panel1.ResumeLayout(False)
        Me.spltReposiciones.Panel1.PerformLayout()
        Me.spltReposiciones.Panel2.ResumeLayout(False)
        Me.spltReposiciones.Panel2.PerformLayout()
        CType(Me.spltReposiciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spltReposiciones.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvReposiciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDetalleRepo.ResumeLayout(False)
        Me.gbxDetalleRepo.PerformLayout()
        Me.splDetalleRemitoRepo.Panel1.ResumeLayout(False)
        Me.splDetalleRemitoRepo.Panel1.PerformLayout()
        Me.splDetalleRemitoRepo.Panel2.ResumeLayout(False)
        Me.splDetalleRemitoRepo.Panel2.PerformLayout()
        CType(Me.splDetalleRemitoRepo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splDetalleRemitoRepo.ResumeLayout(False)
        CType(Me.dgvRemitoLineaRepoAgrupado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRemitoMovimientoRepo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsReposiciones.ResumeLayout(False)
        Me.cmsReposiciones.PerformLayout()
        Me.cmdRepoLineas.ResumeLayout(False)
        Me.cmdRepoLineas.PerformLayout()
        Me.cmsRemitoRepoMovimientos.ResumeLayout(False)
        Me.cmsRemitoRepoMovimientos.PerformLayout()
        Me.tabVentas.ResumeLayout(False)
        Me.tabVentas.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.splitVentas.Panel1.ResumeLayout(False)
        Me.splitVentas.Panel1.PerformLayout()
        Me.splitVentas.Panel2.ResumeLayout(False)
        Me.splitVentas.Panel2.PerformLayout()
        CType(Me.splitVentas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitVentas.ResumeLayout(False)
        Me.gbxComprobantes.ResumeLayout(False)
        Me.gbxComprobantes.PerformLayout()
        CType(Me.foto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFacturasVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitVentasDetalle.Panel1.ResumeLayout(False)
        Me.splitVentasDetalle.Panel1.PerformLayout()
        Me.splitVentasDetalle.Panel2.ResumeLayout(False)
        Me.splitVentasDetalle.Panel2.PerformLayout()
        CType(Me.splitVentasDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitVentasDetalle.ResumeLayout(False)
        Me.gbxLineasCompras.ResumeLayout(False)
        Me.gbxLineasCompras.PerformLayout()
        CType(Me.dgvLineasFacturaVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPagos.ResumeLayout(False)
        Me.gbxPagos.PerformLayout()
        CType(Me.dgvPagosFacturaVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRemitos.ResumeLayout(False)
        Me.tabRemitos.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.miniToolStrip.ResumeLayout(False)
        Me.miniToolStrip.PerformLayout()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.gbxRemitos.ResumeLayout(False)
        Me.gbxRemitos.PerformLayout()
        CType(Me.dgvRemitos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDetalleRemito.ResumeLayout(False)
        Me.gbxDetalleRemito.PerformLayout()
        Me.splDetalleRemito.Panel1.ResumeLayout(False)
        Me.splDetalleRemito.Panel1.PerformLayout()
        Me.splDetalleRemito.Panel2.ResumeLayout(False)
        Me.splDetalleRemito.Panel2.PerformLayout()
        CType(Me.splDetalleRemito, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splDetalleRemito.ResumeLayout(False)
        CType(Me.dgvRemitoLineaAgrupado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRemitoMovimientos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsRemitos.ResumeLayout(False)
        Me.cmsRemitos.PerformLayout()
        Me.cmsRemitoLinea.ResumeLayout(False)
        Me.cmsRemitoLinea.PerformLayout()
        Me.tabHojaRuta.ResumeLayout(False)
        Me.tabHojaRuta.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.picHRLibres, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHRDespachadas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHRLiquidadas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.Panel2.PerformLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.dgvHojaRuta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitHRComprobantesDetalle.Panel1.ResumeLayout(False)
        Me.splitHRComprobantesDetalle.Panel1.PerformLayout()
        Me.splitHRComprobantesDetalle.Panel2.ResumeLayout(False)
        Me.splitHRComprobantesDetalle.Panel2.PerformLayout()
        CType(Me.splitHRComprobantesDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitHRComprobantesDetalle.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.dgvComprobantesHoja, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvHRcomprobantesDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsHojaRuta.ResumeLayout(False)
        Me.cmsHojaRuta.PerformLayout()
        Me.cmsOrdenEntrega.ResumeLayout(False)
        Me.cmsOrdenEntrega.PerformLayout()
        Me.cmsPedidos.ResumeLayout(False)
        Me.cmsPedidos.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
