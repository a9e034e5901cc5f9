' Layout of FrmGestionCliente: the form's code files declare its controls; this file creates them,
' places them and releases them (InitializeComponent and Dispose).
Partial Class FrmGestionCliente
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
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tablaSaldos = New System.Windows.Forms.TableLayoutPanel()
        Me.btnModificarCliente = New System.Windows.Forms.Button()
        Me.tablaSaldos2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCtaCte = New System.Windows.Forms.Label()
        Me.lblSenia = New System.Windows.Forms.Label()
        Me.lblCredFav = New System.Windows.Forms.Label()
        Me.lblCtaCteValor = New System.Windows.Forms.Label()
        Me.lblSeniaValor = New System.Windows.Forms.Label()
        Me.lblCredFavorValor = New System.Windows.Forms.Label()
        Me.lblComproPlataforma = New System.Windows.Forms.Label()
        Me.tabGestion = New System.Windows.Forms.TabControl()
        Me.tbpVentas = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtpDesdeVenta = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dtpHastaVenta = New System.Windows.Forms.DateTimePicker()
        Me.btnBuscarCompra = New System.Windows.Forms.Button()
        Me.btnExportarExcelFacturas = New System.Windows.Forms.Button()
        Me.chkPrefacturaAnuladas = New System.Windows.Forms.CheckBox()
        Me.lblSumaCuotas = New System.Windows.Forms.Label()
        Me.tsFactura = New System.Windows.Forms.ToolStrip()
        Me.btnAgregarFactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAgregarPrefactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrefactura = New System.Windows.Forms.ToolStripButton()
        Me.tsdFactura = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnAgregarFacturaPrueba = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFacturaMayorista = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFacturaMay = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFacturaPruebaMay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnNotaDebitoConcepto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNotaCreditoConcepto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNotaDebitoConceptoPrueba = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNotaCreditoConceptoPrueba = New System.Windows.Forms.ToolStripMenuItem()
        Me.tstpModificarCuotas = New System.Windows.Forms.ToolStrip()
        Me.toolModificarCuotas = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnModificarCuotasConciliadas = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarCuotasPrueba = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnModificarConvenioPorLote = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCorregirPagosFactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.splitVentaPrefactura = New System.Windows.Forms.SplitContainer()
        Me.splitVentas = New System.Windows.Forms.SplitContainer()
        Me.gbxComprobantes = New System.Windows.Forms.GroupBox()
        Me.dgvFacturas = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEstado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuotaImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeuda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFechaUltCobro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUltLiq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFacRendiRpta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLegajo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UsuarioNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SucursalNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCAE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.observacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdicionales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxLineasCompras = New System.Windows.Forms.GroupBox()
        Me.foto = New System.Windows.Forms.PictureBox()
        Me.dgvFacturaLineas = New System.Windows.Forms.DataGridView()
        Me.Cantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codBarra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFacLinProdStkIds = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepositoOriginalFl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Precio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bonificacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IVA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.producto_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.trabajo_orden_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.promocion_linea_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.producto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEsComboFacturaLinea = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.splitPrefactura = New System.Windows.Forms.SplitContainer()
        Me.gbxPrefactura = New System.Windows.Forms.GroupBox()
        Me.dgvPrefactura = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRegistro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPrefModificaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPagoPrefactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTarea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColConciliado = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colObservaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemitoImpreso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxPrefacturaLinea = New System.Windows.Forms.GroupBox()
        Me.dgvPrefacturaLineas = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPrefLinProdStkIds = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.deposito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepositoOriginal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEsComboPreFactura = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmsFacturas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnVerCuentaComprobante = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnVerCuentaComprobantesN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnImprimirFactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirRemito = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirRemitoSinValor = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirRemitoFactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirChequera = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAnularFactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNotaCredito = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNotaDeCréditoPorConcepto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNotaDeDébito = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEliminarFactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnReasiento = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnModificarConvenio = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnificarConvenioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarFormaPago = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRevertirCuotas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostrarLosMesesSiguientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnModifLegajo = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarTarjeta = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificarFechaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarTipoFactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificarNumeroDeFacturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificarVendedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarObservaciones = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsFacturaLineas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnFLVerAgrupacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFLCambiarIDProdStk = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsPrefactura = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnFacturarPrefactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFacturarPrefacturaPrueba = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarPrefactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnImprimirRemitoPF = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirRemitoSVPF = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimirRemitoPrefacturaModificaciones = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAnularPrefactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEliminarPrefactura = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsPrefacturaLinea = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnPrefLinVerAgrupacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbpCuenta = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpDesdeCuenta = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpHastaCuenta = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbxTipoEstdoCuenta = New System.Windows.Forms.ComboBox()
        Me.btnBuscarCuenta = New System.Windows.Forms.Button()
        Me.lblEmpresa = New System.Windows.Forms.Label()
        Me.cbxEmpresa = New System.Windows.Forms.ComboBox()
        Me.rvCuenta = New Telerik.ReportViewer.WinForms.ReportViewer()
        Me.tbpRecibos = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtpDesdeRecibo = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpHastaRecibo = New System.Windows.Forms.DateTimePicker()
        Me.btnBuscarRecibo = New System.Windows.Forms.Button()
        Me.btnExportarExcelRecibos = New System.Windows.Forms.Button()
        Me.tsRecibo = New System.Windows.Forms.ToolStrip()
        Me.tsbRecibo = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnNuevoRecibo = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNuevoReciboPrueba = New System.Windows.Forms.ToolStripMenuItem()
        Me.splitRecibos = New System.Windows.Forms.SplitContainer()
        Me.gbxRecibo = New System.Windows.Forms.GroupBox()
        Me.dgvRecibos = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCobrador = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.anulado = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.splitReciboDetalle = New System.Windows.Forms.SplitContainer()
        Me.gbxReciboLn = New System.Windows.Forms.GroupBox()
        Me.dgvReciboLinea = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxReciboPagos = New System.Windows.Forms.GroupBox()
        Me.dgvPagosRecibo = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsRecibos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ReImprimirReciboToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAnularRecibo = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEliminarRecibo = New System.Windows.Forms.ToolStripMenuItem()
        Me.CobranzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsRemitos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnEntregado = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnReimprimirRemito = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsReimprimirPresup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnReimprimirPresupuesto = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbpComunicaciones = New System.Windows.Forms.TabPage()
        Me.spcComunicaciones = New System.Windows.Forms.SplitContainer()
        Me.pbxComAnt = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpComDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpComHasta = New System.Windows.Forms.DateTimePicker()
        Me.pbxComSig = New System.Windows.Forms.PictureBox()
        Me.btnComBuscar = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtContenidoCom = New System.Windows.Forms.TextBox()
        Me.btnComNueva = New System.Windows.Forms.Button()
        Me.dgvComunicacion = New System.Windows.Forms.DataGridView()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Inicia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Categoria = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.spcDialogos = New System.Windows.Forms.SplitContainer()
        Me.pnlDialogos = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lklCrearTarea = New System.Windows.Forms.LinkLabel()
        Me.lklVerTareas = New System.Windows.Forms.LinkLabel()
        Me.btnResponder = New System.Windows.Forms.Button()
        Me.pnlResponder = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cbxRespEstado = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbxRespMotivo = New System.Windows.Forms.ComboBox()
        Me.cbxContacto = New System.Windows.Forms.CheckBox()
        Me.btnRespBuscar = New System.Windows.Forms.Button()
        Me.lblRespEntidad = New System.Windows.Forms.Label()
        Me.txtRespObservac = New System.Windows.Forms.TextBox()
        Me.pbxStar1 = New System.Windows.Forms.PictureBox()
        Me.pbxStar2 = New System.Windows.Forms.PictureBox()
        Me.pbxStar3 = New System.Windows.Forms.PictureBox()
        Me.pbxStar4 = New System.Windows.Forms.PictureBox()
        Me.btnRespEnviar = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Panel1.SuspendLayout()
        Me.tablaSaldos.SuspendLayout()
        Me.tablaSaldos2.SuspendLayout()
        Me.tabGestion.SuspendLayout()
        Me.tbpVentas.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tsFactura.SuspendLayout()
        Me.tstpModificarCuotas.SuspendLayout()
        CType(Me.splitVentaPrefactura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitVentaPrefactura.Panel1.SuspendLayout()
        Me.splitVentaPrefactura.Panel2.SuspendLayout()
        Me.splitVentaPrefactura.SuspendLayout()
        CType(Me.splitVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitVentas.Panel1.SuspendLayout()
        Me.splitVentas.Panel2.SuspendLayout()
        Me.splitVentas.SuspendLayout()
        Me.gbxComprobantes.SuspendLayout()
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxLineasCompras.SuspendLayout()
        CType(Me.foto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFacturaLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitPrefactura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitPrefactura.Panel1.SuspendLayout()
        Me.splitPrefactura.Panel2.SuspendLayout()
        Me.splitPrefactura.SuspendLayout()
        Me.gbxPrefactura.SuspendLayout()
        CType(Me.dgvPrefactura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPrefacturaLinea.SuspendLayout()
        CType(Me.dgvPrefacturaLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsFacturas.SuspendLayout()
        Me.cmsFacturaLineas.SuspendLayout()
        Me.cmsPrefactura.SuspendLayout()
        Me.cmsPrefacturaLinea.SuspendLayout()
        Me.tbpCuenta.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tbpRecibos.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.tsRecibo.SuspendLayout()
        CType(Me.splitRecibos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitRecibos.Panel1.SuspendLayout()
        Me.splitRecibos.Panel2.SuspendLayout()
        Me.splitRecibos.SuspendLayout()
        Me.gbxRecibo.SuspendLayout()
        CType(Me.dgvRecibos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitReciboDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitReciboDetalle.Panel1.SuspendLayout()
        Me.splitReciboDetalle.Panel2.SuspendLayout()
        Me.splitReciboDetalle.SuspendLayout()
        Me.gbxReciboLn.SuspendLayout()
        CType(Me.dgvReciboLinea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxReciboPagos.SuspendLayout()
        CType(Me.dgvPagosRecibo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsRecibos.SuspendLayout()
        Me.cmsRemitos.SuspendLayout()
        Me.cmsReimprimirPresup.SuspendLayout()
        Me.tbpComunicaciones.SuspendLayout()
        CType(Me.spcComunicaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcComunicaciones.Panel1.SuspendLayout()
        Me.spcComunicaciones.Panel2.SuspendLayout()
        Me.spcComunicaciones.SuspendLayout()
        CType(Me.pbxComAnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxComSig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvComunicacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcDialogos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcDialogos.Panel1.SuspendLayout()
        Me.spcDialogos.Panel2.SuspendLayout()
        Me.spcDialogos.SuspendLayout()
        Me.pnlDialogos.SuspendLayout()
        Me.pnlResponder.SuspendLayout()
        CType(Me.pbxStar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxStar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxStar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxStar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel1.Size = New System.Drawing.Size(1264, 62)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Controls.Add(Me.tablaSaldos)
        Me.Panel1.Name = "Panel1"
        '
        'tablaSaldos
        '
        Me.tablaSaldos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablaSaldos.Location = New System.Drawing.Point(3, 3)
        Me.tablaSaldos.Size = New System.Drawing.Size(1258, 56)
        Me.tablaSaldos.TabIndex = 0
        Me.tablaSaldos.ColumnCount = 3
        Me.tablaSaldos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tablaSaldos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 620.0!))
        Me.tablaSaldos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tablaSaldos.RowCount = 1
        Me.tablaSaldos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tablaSaldos.Controls.Add(Me.btnModificarCliente, 0, 0)
        Me.tablaSaldos.Controls.Add(Me.tablaSaldos2, 1, 0)
        Me.tablaSaldos.Controls.Add(Me.lblComproPlataforma, 2, 0)
        Me.tablaSaldos.Name = "tablaSaldos"
        '
        'btnModificarCliente
        '
        Me.btnModificarCliente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnModificarCliente.Location = New System.Drawing.Point(3, 3)
        Me.btnModificarCliente.Size = New System.Drawing.Size(144, 50)
        Me.btnModificarCliente.TabIndex = 0
        Me.btnModificarCliente.Text = "Modificar Cliente"
        Me.btnModificarCliente.UseVisualStyleBackColor = True
        Me.btnModificarCliente.Name = "btnModificarCliente"
        '
        'tablaSaldos2
        '
        Me.tablaSaldos2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Single
        Me.tablaSaldos2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablaSaldos2.Location = New System.Drawing.Point(153, 3)
        Me.tablaSaldos2.Size = New System.Drawing.Size(614, 50)
        Me.tablaSaldos2.TabIndex = 1
        Me.tablaSaldos2.ColumnCount = 3
        Me.tablaSaldos2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tablaSaldos2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tablaSaldos2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tablaSaldos2.RowCount = 2
        Me.tablaSaldos2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.tablaSaldos2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tablaSaldos2.Controls.Add(Me.lblCtaCte, 0, 0)
        Me.tablaSaldos2.Controls.Add(Me.lblSenia, 1, 0)
        Me.tablaSaldos2.Controls.Add(Me.lblCredFav, 2, 0)
        Me.tablaSaldos2.Controls.Add(Me.lblCtaCteValor, 0, 1)
        Me.tablaSaldos2.Controls.Add(Me.lblSeniaValor, 1, 1)
        Me.tablaSaldos2.Controls.Add(Me.lblCredFavorValor, 2, 1)
        Me.tablaSaldos2.Name = "tablaSaldos2"
        '
        'lblCtaCte
        '
        Me.lblCtaCte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCtaCte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtaCte.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCtaCte.Size = New System.Drawing.Size(204, 16)
        Me.lblCtaCte.Text = "Cuenta Corriente"
        Me.lblCtaCte.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCtaCte.Name = "lblCtaCte"
        '
        'lblSenia
        '
        Me.lblSenia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSenia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSenia.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSenia.Size = New System.Drawing.Size(204, 16)
        Me.lblSenia.Text = "Señas / Anticipos"
        Me.lblSenia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSenia.Name = "lblSenia"
        '
        'lblCredFav
        '
        Me.lblCredFav.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCredFav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredFav.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCredFav.Size = New System.Drawing.Size(204, 16)
        Me.lblCredFav.Text = "Crédito a Favor"
        Me.lblCredFav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCredFav.Name = "lblCredFav"
        '
        'lblCtaCteValor
        '
        Me.lblCtaCteValor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCtaCteValor.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCtaCteValor.Size = New System.Drawing.Size(204, 32)
        Me.lblCtaCteValor.Text = "$ 0,00"
        Me.lblCtaCteValor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCtaCteValor.Name = "lblCtaCteValor"
        '
        'lblSeniaValor
        '
        Me.lblSeniaValor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSeniaValor.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSeniaValor.Size = New System.Drawing.Size(204, 32)
        Me.lblSeniaValor.Text = "$ 0,00"
        Me.lblSeniaValor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSeniaValor.Name = "lblSeniaValor"
        '
        'lblCredFavorValor
        '
        Me.lblCredFavorValor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCredFavorValor.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCredFavorValor.Size = New System.Drawing.Size(204, 32)
        Me.lblCredFavorValor.Text = "$ 0,00"
        Me.lblCredFavorValor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCredFavorValor.Name = "lblCredFavorValor"
        '
        'lblComproPlataforma
        '
        Me.lblComproPlataforma.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComproPlataforma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComproPlataforma.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblComproPlataforma.Location = New System.Drawing.Point(773, 0)
        Me.lblComproPlataforma.Size = New System.Drawing.Size(482, 56)
        Me.lblComproPlataforma.Text = "Cliente con contrato activo en la plataforma"
        Me.lblComproPlataforma.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblComproPlataforma.Visible = False
        Me.lblComproPlataforma.Name = "lblComproPlataforma"
        '
        'tabGestion
        '
        Me.tabGestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGestion.Location = New System.Drawing.Point(0, 62)
        Me.tabGestion.SelectedIndex = 0
        Me.tabGestion.Size = New System.Drawing.Size(1264, 638)
        Me.tabGestion.TabIndex = 1
        Me.tabGestion.Controls.Add(Me.tbpVentas)
        Me.tabGestion.Controls.Add(Me.tbpCuenta)
        Me.tabGestion.Controls.Add(Me.tbpRecibos)
        Me.tabGestion.Controls.Add(Me.tbpComunicaciones)
        Me.tabGestion.Name = "tabGestion"
        '
        'tbpVentas
        '
        Me.tbpVentas.Location = New System.Drawing.Point(4, 22)
        Me.tbpVentas.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpVentas.Size = New System.Drawing.Size(1256, 612)
        Me.tbpVentas.TabIndex = 0
        Me.tbpVentas.Text = "Ventas"
        Me.tbpVentas.UseVisualStyleBackColor = True
        Me.tbpVentas.Controls.Add(Me.splitVentaPrefactura)
        Me.tbpVentas.Controls.Add(Me.Panel2)
        Me.tbpVentas.Name = "tbpVentas"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Size = New System.Drawing.Size(1250, 78)
        Me.Panel2.TabIndex = 0
        Me.Panel2.Controls.Add(Me.tsFactura)
        Me.Panel2.Controls.Add(Me.tstpModificarCuotas)
        Me.Panel2.Controls.Add(Me.lblSumaCuotas)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Name = "Panel2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Size = New System.Drawing.Size(420, 78)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Buscar Comprobantes"
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.dtpDesdeVenta)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.dtpHastaVenta)
        Me.GroupBox1.Controls.Add(Me.btnBuscarCompra)
        Me.GroupBox1.Controls.Add(Me.btnExportarExcelFacturas)
        Me.GroupBox1.Controls.Add(Me.chkPrefacturaAnuladas)
        Me.GroupBox1.Name = "GroupBox1"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 24)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Desde:"
        Me.Label11.Name = "Label11"
        '
        'dtpDesdeVenta
        '
        Me.dtpDesdeVenta.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDesdeVenta.Location = New System.Drawing.Point(54, 20)
        Me.dtpDesdeVenta.Size = New System.Drawing.Size(105, 20)
        Me.dtpDesdeVenta.TabIndex = 16
        Me.dtpDesdeVenta.Name = "dtpDesdeVenta"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(168, 24)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Hasta:"
        Me.Label10.Name = "Label10"
        '
        'dtpHastaVenta
        '
        Me.dtpHastaVenta.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpHastaVenta.Location = New System.Drawing.Point(212, 20)
        Me.dtpHastaVenta.Size = New System.Drawing.Size(105, 20)
        Me.dtpHastaVenta.TabIndex = 18
        Me.dtpHastaVenta.Name = "dtpHastaVenta"
        '
        'btnBuscarCompra
        '
        Me.btnBuscarCompra.Location = New System.Drawing.Point(326, 17)
        Me.btnBuscarCompra.Size = New System.Drawing.Size(80, 26)
        Me.btnBuscarCompra.TabIndex = 19
        Me.btnBuscarCompra.Text = "Buscar"
        Me.btnBuscarCompra.UseVisualStyleBackColor = True
        Me.btnBuscarCompra.Name = "btnBuscarCompra"
        '
        'btnExportarExcelFacturas
        '
        Me.btnExportarExcelFacturas.Location = New System.Drawing.Point(10, 48)
        Me.btnExportarExcelFacturas.Size = New System.Drawing.Size(110, 26)
        Me.btnExportarExcelFacturas.TabIndex = 20
        Me.btnExportarExcelFacturas.Text = "Exportar a Excel"
        Me.btnExportarExcelFacturas.UseVisualStyleBackColor = True
        Me.btnExportarExcelFacturas.Name = "btnExportarExcelFacturas"
        '
        'chkPrefacturaAnuladas
        '
        Me.chkPrefacturaAnuladas.AutoSize = True
        Me.chkPrefacturaAnuladas.Location = New System.Drawing.Point(130, 53)
        Me.chkPrefacturaAnuladas.Size = New System.Drawing.Size(150, 17)
        Me.chkPrefacturaAnuladas.TabIndex = 6
        Me.chkPrefacturaAnuladas.Text = "Ver prefacturas anuladas"
        Me.chkPrefacturaAnuladas.UseVisualStyleBackColor = True
        Me.chkPrefacturaAnuladas.Name = "chkPrefacturaAnuladas"
        '
        'lblSumaCuotas
        '
        Me.lblSumaCuotas.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblSumaCuotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumaCuotas.Location = New System.Drawing.Point(1100, 0)
        Me.lblSumaCuotas.Size = New System.Drawing.Size(150, 78)
        Me.lblSumaCuotas.Text = "TOTAL CUOTAS"
        Me.lblSumaCuotas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSumaCuotas.Name = "lblSumaCuotas"
        '
        'tsFactura
        '
        Me.tsFactura.Dock = System.Windows.Forms.DockStyle.None
        Me.tsFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsFactura.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsFactura.Location = New System.Drawing.Point(426, 12)
        Me.tsFactura.Size = New System.Drawing.Size(380, 25)
        Me.tsFactura.TabIndex = 1
        Me.tsFactura.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregarFactura, Me.btnAgregarPrefactura, Me.btnPrefactura, Me.tsdFactura})
        Me.tsFactura.Name = "tsFactura"
        '
        'btnAgregarFactura
        '
        Me.btnAgregarFactura.Size = New System.Drawing.Size(260, 22)
        Me.btnAgregarFactura.Text = "Factura (F2)"
        Me.btnAgregarFactura.Name = "btnAgregarFactura"
        '
        'btnAgregarPrefactura
        '
        Me.btnAgregarPrefactura.Size = New System.Drawing.Size(260, 22)
        Me.btnAgregarPrefactura.Text = "Prefactura (F3)"
        Me.btnAgregarPrefactura.Name = "btnAgregarPrefactura"
        '
        'btnPrefactura
        '
        Me.btnPrefactura.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPrefactura.Size = New System.Drawing.Size(67, 22)
        Me.btnPrefactura.Text = "Prefactura"
        Me.btnPrefactura.Visible = False
        Me.btnPrefactura.Name = "btnPrefactura"
        '
        'tsdFactura
        '
        Me.tsdFactura.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsdFactura.Size = New System.Drawing.Size(130, 22)
        Me.tsdFactura.Text = "Otros Comprobantes"
        Me.tsdFactura.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregarFacturaPrueba, Me.btnFacturaMayorista, Me.ToolStripSeparator7, Me.btnNotaDebitoConcepto, Me.btnNotaCreditoConcepto, Me.btnNotaDebitoConceptoPrueba, Me.btnNotaCreditoConceptoPrueba})
        Me.tsdFactura.Name = "tsdFactura"
        '
        'btnAgregarFacturaPrueba
        '
        Me.btnAgregarFacturaPrueba.Size = New System.Drawing.Size(260, 22)
        Me.btnAgregarFacturaPrueba.Text = "Factura de Prueba"
        Me.btnAgregarFacturaPrueba.Name = "btnAgregarFacturaPrueba"
        '
        'btnFacturaMayorista
        '
        Me.btnFacturaMayorista.Size = New System.Drawing.Size(260, 22)
        Me.btnFacturaMayorista.Text = "Factura Mayorista"
        Me.btnFacturaMayorista.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFacturaMay, Me.btnFacturaPruebaMay})
        Me.btnFacturaMayorista.Name = "btnFacturaMayorista"
        '
        'btnFacturaMay
        '
        Me.btnFacturaMay.Size = New System.Drawing.Size(260, 22)
        Me.btnFacturaMay.Text = "Factura"
        Me.btnFacturaMay.Name = "btnFacturaMay"
        '
        'btnFacturaPruebaMay
        '
        Me.btnFacturaPruebaMay.Size = New System.Drawing.Size(260, 22)
        Me.btnFacturaPruebaMay.Text = "Factura de Prueba"
        Me.btnFacturaPruebaMay.Name = "btnFacturaPruebaMay"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'btnNotaDebitoConcepto
        '
        Me.btnNotaDebitoConcepto.Size = New System.Drawing.Size(260, 22)
        Me.btnNotaDebitoConcepto.Text = "Nota de Débito por Concepto"
        Me.btnNotaDebitoConcepto.Name = "btnNotaDebitoConcepto"
        '
        'btnNotaCreditoConcepto
        '
        Me.btnNotaCreditoConcepto.Size = New System.Drawing.Size(260, 22)
        Me.btnNotaCreditoConcepto.Text = "Nota de Crédito por Concepto"
        Me.btnNotaCreditoConcepto.Name = "btnNotaCreditoConcepto"
        '
        'btnNotaDebitoConceptoPrueba
        '
        Me.btnNotaDebitoConceptoPrueba.Size = New System.Drawing.Size(260, 22)
        Me.btnNotaDebitoConceptoPrueba.Text = "Nota de Débito por Concepto (Prueba)"
        Me.btnNotaDebitoConceptoPrueba.Name = "btnNotaDebitoConceptoPrueba"
        '
        'btnNotaCreditoConceptoPrueba
        '
        Me.btnNotaCreditoConceptoPrueba.Size = New System.Drawing.Size(260, 22)
        Me.btnNotaCreditoConceptoPrueba.Text = "Nota de Crédito por Concepto (Prueba)"
        Me.btnNotaCreditoConceptoPrueba.Name = "btnNotaCreditoConceptoPrueba"
        '
        'tstpModificarCuotas
        '
        Me.tstpModificarCuotas.Dock = System.Windows.Forms.DockStyle.None
        Me.tstpModificarCuotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tstpModificarCuotas.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tstpModificarCuotas.Location = New System.Drawing.Point(426, 44)
        Me.tstpModificarCuotas.Size = New System.Drawing.Size(200, 25)
        Me.tstpModificarCuotas.TabIndex = 2
        Me.tstpModificarCuotas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolModificarCuotas})
        Me.tstpModificarCuotas.Name = "tstpModificarCuotas"
        '
        'toolModificarCuotas
        '
        Me.toolModificarCuotas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolModificarCuotas.Size = New System.Drawing.Size(120, 22)
        Me.toolModificarCuotas.Text = "Cuotas y Convenios"
        Me.toolModificarCuotas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnModificarCuotasConciliadas, Me.btnModificarCuotasPrueba, Me.ToolStripSeparator8, Me.btnModificarConvenioPorLote, Me.btnCorregirPagosFactura})
        Me.toolModificarCuotas.Name = "toolModificarCuotas"
        '
        'btnModificarCuotasConciliadas
        '
        Me.btnModificarCuotasConciliadas.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarCuotasConciliadas.Text = "Modificar Cuotas"
        Me.btnModificarCuotasConciliadas.Name = "btnModificarCuotasConciliadas"
        '
        'btnModificarCuotasPrueba
        '
        Me.btnModificarCuotasPrueba.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarCuotasPrueba.Text = "Modificar Cuotas (Prueba)"
        Me.btnModificarCuotasPrueba.Name = "btnModificarCuotasPrueba"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'btnModificarConvenioPorLote
        '
        Me.btnModificarConvenioPorLote.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarConvenioPorLote.Text = "Actualizar Convenios por Lote"
        Me.btnModificarConvenioPorLote.Name = "btnModificarConvenioPorLote"
        '
        'btnCorregirPagosFactura
        '
        Me.btnCorregirPagosFactura.Size = New System.Drawing.Size(260, 22)
        Me.btnCorregirPagosFactura.Text = "Corregir Pagos de Facturas"
        Me.btnCorregirPagosFactura.Name = "btnCorregirPagosFactura"
        '
        'splitVentaPrefactura
        '
        Me.splitVentaPrefactura.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitVentaPrefactura.Location = New System.Drawing.Point(3, 81)
        Me.splitVentaPrefactura.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitVentaPrefactura.Size = New System.Drawing.Size(1250, 528)
        Me.splitVentaPrefactura.SplitterDistance = 350
        Me.splitVentaPrefactura.TabIndex = 1
        Me.splitVentaPrefactura.Panel1.Controls.Add(Me.splitVentas)
        Me.splitVentaPrefactura.Panel2.Controls.Add(Me.splitPrefactura)
        Me.splitVentaPrefactura.Name = "splitVentaPrefactura"
        '
        'splitVentas
        '
        Me.splitVentas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitVentas.Location = New System.Drawing.Point(0, 0)
        Me.splitVentas.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitVentas.Size = New System.Drawing.Size(1250, 360)
        Me.splitVentas.SplitterDistance = 210
        Me.splitVentas.TabIndex = 0
        Me.splitVentas.Panel1.Controls.Add(Me.gbxComprobantes)
        Me.splitVentas.Panel2.Controls.Add(Me.gbxLineasCompras)
        Me.splitVentas.Name = "splitVentas"
        '
        'gbxComprobantes
        '
        Me.gbxComprobantes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxComprobantes.Location = New System.Drawing.Point(0, 0)
        Me.gbxComprobantes.Size = New System.Drawing.Size(1250, 210)
        Me.gbxComprobantes.TabIndex = 0
        Me.gbxComprobantes.TabStop = False
        Me.gbxComprobantes.Text = "Comprobantes"
        Me.gbxComprobantes.Controls.Add(Me.dgvFacturas)
        Me.gbxComprobantes.Name = "gbxComprobantes"
        '
        'dgvFacturas
        '
        Me.dgvFacturas.AllowUserToAddRows = False
        Me.dgvFacturas.AllowUserToDeleteRows = False
        Me.dgvFacturas.AllowUserToResizeRows = False
        Me.dgvFacturas.AutoGenerateColumns = False
        Me.dgvFacturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFacturas.ContextMenuStrip = Me.cmsFacturas
        Me.dgvFacturas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFacturas.ReadOnly = True
        Me.dgvFacturas.RowHeadersVisible = False
        Me.dgvFacturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFacturas.TabIndex = 47
        Me.dgvFacturas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn4, Me.colRemito, Me.totalDataGridView, Me.colEstado, Me.colPago, Me.colCuotas, Me.colCuotaImporte, Me.colDeuda, Me.colFechaUltCobro, Me.colUltLiq, Me.colFacRendiRpta, Me.colLegajo, Me.UsuarioNombre, Me.SucursalNombre, Me.colCAE, Me.observacion, Me.colAdicionales})
        Me.dgvFacturas.Name = "dgvFacturas"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "fecha"
        DataGridViewCellStyle1.Format = "d"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn5.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 75
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "v_PrefijoTipoNro"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Comprobante"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 150
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'colRemito
        '
        Me.colRemito.DataPropertyName = ""
        Me.colRemito.HeaderText = "Remito"
        Me.colRemito.ReadOnly = True
        Me.colRemito.Width = 100
        Me.colRemito.Name = "colRemito"
        Me.colRemito.Visible = False
        '
        'totalDataGridView
        '
        Me.totalDataGridView.DataPropertyName = "v_TotalFactura"
        DataGridViewCellStyle2.Format = "C2"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.totalDataGridView.DefaultCellStyle = DataGridViewCellStyle2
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
        'colPago
        '
        Me.colPago.DataPropertyName = "vDetalleFormaPago"
        Me.colPago.HeaderText = "Forma de Pago"
        Me.colPago.ReadOnly = True
        Me.colPago.Width = 150
        Me.colPago.Name = "colPago"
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
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colCuotaImporte.DefaultCellStyle = DataGridViewCellStyle3
        Me.colCuotaImporte.HeaderText = "Importe Cuota"
        Me.colCuotaImporte.ReadOnly = True
        Me.colCuotaImporte.Width = 90
        Me.colCuotaImporte.Name = "colCuotaImporte"
        '
        'colDeuda
        '
        Me.colDeuda.DataPropertyName = "v_DeudaTotal"
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colDeuda.DefaultCellStyle = DataGridViewCellStyle4
        Me.colDeuda.HeaderText = "Deuda"
        Me.colDeuda.ReadOnly = True
        Me.colDeuda.Width = 90
        Me.colDeuda.Name = "colDeuda"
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
        'colUltLiq
        '
        Me.colUltLiq.DataPropertyName = ""
        Me.colUltLiq.HeaderText = "Última Liquidación"
        Me.colUltLiq.ReadOnly = True
        Me.colUltLiq.Width = 90
        Me.colUltLiq.Name = "colUltLiq"
        Me.colUltLiq.Visible = False
        '
        'colFacRendiRpta
        '
        Me.colFacRendiRpta.DataPropertyName = ""
        Me.colFacRendiRpta.HeaderText = "Respuesta Rendición"
        Me.colFacRendiRpta.ReadOnly = True
        Me.colFacRendiRpta.Width = 120
        Me.colFacRendiRpta.Name = "colFacRendiRpta"
        Me.colFacRendiRpta.Visible = False
        '
        'colLegajo
        '
        Me.colLegajo.DataPropertyName = "ticket_proforma"
        Me.colLegajo.HeaderText = "Legajo"
        Me.colLegajo.ReadOnly = True
        Me.colLegajo.Width = 70
        Me.colLegajo.Name = "colLegajo"
        '
        'UsuarioNombre
        '
        Me.UsuarioNombre.DataPropertyName = "UsuarioNombre"
        Me.UsuarioNombre.HeaderText = "Vendedor"
        Me.UsuarioNombre.ReadOnly = True
        Me.UsuarioNombre.Width = 110
        Me.UsuarioNombre.Name = "UsuarioNombre"
        '
        'SucursalNombre
        '
        Me.SucursalNombre.DataPropertyName = "SucursalNombre"
        Me.SucursalNombre.HeaderText = "Sucursal"
        Me.SucursalNombre.ReadOnly = True
        Me.SucursalNombre.Width = 110
        Me.SucursalNombre.Name = "SucursalNombre"
        '
        'colCAE
        '
        Me.colCAE.DataPropertyName = "v_CAE"
        Me.colCAE.HeaderText = "CAE"
        Me.colCAE.ReadOnly = True
        Me.colCAE.Width = 110
        Me.colCAE.Name = "colCAE"
        '
        'observacion
        '
        Me.observacion.DataPropertyName = "observacion"
        Me.observacion.HeaderText = "Observación"
        Me.observacion.ReadOnly = True
        Me.observacion.Width = 200
        Me.observacion.Name = "observacion"
        '
        'colAdicionales
        '
        Me.colAdicionales.DataPropertyName = ""
        Me.colAdicionales.HeaderText = "Adicionales"
        Me.colAdicionales.ReadOnly = True
        Me.colAdicionales.Width = 200
        Me.colAdicionales.Name = "colAdicionales"
        Me.colAdicionales.Visible = False
        '
        'gbxLineasCompras
        '
        Me.gbxLineasCompras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxLineasCompras.Location = New System.Drawing.Point(0, 0)
        Me.gbxLineasCompras.Size = New System.Drawing.Size(1250, 146)
        Me.gbxLineasCompras.TabIndex = 0
        Me.gbxLineasCompras.TabStop = False
        Me.gbxLineasCompras.Text = "Items de la Factura Nro: "
        Me.gbxLineasCompras.Controls.Add(Me.foto)
        Me.gbxLineasCompras.Controls.Add(Me.dgvFacturaLineas)
        Me.gbxLineasCompras.Name = "gbxLineasCompras"
        '
        'foto
        '
        Me.foto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.foto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.foto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.foto.Location = New System.Drawing.Point(1086, 16)
        Me.foto.Size = New System.Drawing.Size(160, 126)
        Me.foto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.foto.TabIndex = 1
        Me.foto.TabStop = False
        Me.foto.Visible = False
        Me.foto.Name = "foto"
        '
        'dgvFacturaLineas
        '
        Me.dgvFacturaLineas.AllowUserToAddRows = False
        Me.dgvFacturaLineas.AllowUserToDeleteRows = False
        Me.dgvFacturaLineas.AllowUserToResizeRows = False
        Me.dgvFacturaLineas.AutoGenerateColumns = False
        Me.dgvFacturaLineas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFacturaLineas.ContextMenuStrip = Me.cmsFacturaLineas
        Me.dgvFacturaLineas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFacturaLineas.ReadOnly = True
        Me.dgvFacturaLineas.RowHeadersVisible = False
        Me.dgvFacturaLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFacturaLineas.TabIndex = 68
        Me.dgvFacturaLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Cantidad, Me.codBarra, Me.colFacLinProdStkIds, Me.descripcion, Me.colDepositoOriginalFl, Me.Precio, Me.SubTotal, Me.bonificacion, Me.IVA, Me.producto_id, Me.trabajo_orden_id, Me.promocion_linea_id, Me.producto, Me.colEsComboFacturaLinea})
        Me.dgvFacturaLineas.Name = "dgvFacturaLineas"
        '
        'Cantidad
        '
        Me.Cantidad.DataPropertyName = "cant"
        Me.Cantidad.HeaderText = "#"
        Me.Cantidad.ReadOnly = True
        Me.Cantidad.Width = 40
        Me.Cantidad.Name = "Cantidad"
        '
        'codBarra
        '
        Me.codBarra.DataPropertyName = "cod_bar"
        Me.codBarra.HeaderText = "Código"
        Me.codBarra.ReadOnly = True
        Me.codBarra.Width = 90
        Me.codBarra.Name = "codBarra"
        '
        'colFacLinProdStkIds
        '
        Me.colFacLinProdStkIds.DataPropertyName = "vProductoStkIDs"
        Me.colFacLinProdStkIds.HeaderText = "ID"
        Me.colFacLinProdStkIds.ReadOnly = True
        Me.colFacLinProdStkIds.Width = 130
        Me.colFacLinProdStkIds.Name = "colFacLinProdStkIds"
        '
        'descripcion
        '
        Me.descripcion.DataPropertyName = "descripcion"
        Me.descripcion.HeaderText = "Descripción"
        Me.descripcion.ReadOnly = True
        Me.descripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.descripcion.Name = "descripcion"
        '
        'colDepositoOriginalFl
        '
        Me.colDepositoOriginalFl.DataPropertyName = "depositoOriginal"
        Me.colDepositoOriginalFl.HeaderText = "Depósito"
        Me.colDepositoOriginalFl.ReadOnly = True
        Me.colDepositoOriginalFl.Width = 120
        Me.colDepositoOriginalFl.Name = "colDepositoOriginalFl"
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
        'SubTotal
        '
        Me.SubTotal.DataPropertyName = "v_Subtotal"
        DataGridViewCellStyle7.Format = "C2"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SubTotal.DefaultCellStyle = DataGridViewCellStyle7
        Me.SubTotal.HeaderText = "Sub Total"
        Me.SubTotal.ReadOnly = True
        Me.SubTotal.Width = 90
        Me.SubTotal.Name = "SubTotal"
        '
        'bonificacion
        '
        Me.bonificacion.DataPropertyName = "bonificacion"
        DataGridViewCellStyle8.Format = "C2"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.bonificacion.DefaultCellStyle = DataGridViewCellStyle8
        Me.bonificacion.HeaderText = "Bonif."
        Me.bonificacion.ReadOnly = True
        Me.bonificacion.Width = 80
        Me.bonificacion.Name = "bonificacion"
        '
        'IVA
        '
        Me.IVA.DataPropertyName = "vImporteIva"
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.IVA.DefaultCellStyle = DataGridViewCellStyle9
        Me.IVA.HeaderText = "I.V.A."
        Me.IVA.ReadOnly = True
        Me.IVA.Visible = False
        Me.IVA.Width = 70
        Me.IVA.Name = "IVA"
        '
        'producto_id
        '
        Me.producto_id.DataPropertyName = "producto_id"
        Me.producto_id.HeaderText = "producto_id"
        Me.producto_id.ReadOnly = True
        Me.producto_id.Visible = False
        Me.producto_id.Name = "producto_id"
        '
        'trabajo_orden_id
        '
        Me.trabajo_orden_id.DataPropertyName = "orden_id"
        Me.trabajo_orden_id.HeaderText = "orden_id"
        Me.trabajo_orden_id.ReadOnly = True
        Me.trabajo_orden_id.Visible = False
        Me.trabajo_orden_id.Name = "trabajo_orden_id"
        '
        'promocion_linea_id
        '
        Me.promocion_linea_id.DataPropertyName = "promocion_linea_id"
        Me.promocion_linea_id.HeaderText = "promocion_linea_id"
        Me.promocion_linea_id.ReadOnly = True
        Me.promocion_linea_id.Visible = False
        Me.promocion_linea_id.Name = "promocion_linea_id"
        '
        'producto
        '
        Me.producto.DataPropertyName = "Producto"
        Me.producto.HeaderText = "producto"
        Me.producto.ReadOnly = True
        Me.producto.Visible = False
        Me.producto.Name = "producto"
        '
        'colEsComboFacturaLinea
        '
        Me.colEsComboFacturaLinea.DataPropertyName = "v_EsCombo"
        Me.colEsComboFacturaLinea.HeaderText = "Combo"
        Me.colEsComboFacturaLinea.ReadOnly = True
        Me.colEsComboFacturaLinea.Width = 50
        Me.colEsComboFacturaLinea.Name = "colEsComboFacturaLinea"
        '
        'splitPrefactura
        '
        Me.splitPrefactura.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitPrefactura.Location = New System.Drawing.Point(0, 0)
        Me.splitPrefactura.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitPrefactura.Size = New System.Drawing.Size(1250, 178)
        Me.splitPrefactura.SplitterDistance = 90
        Me.splitPrefactura.TabIndex = 0
        Me.splitPrefactura.Panel1.Controls.Add(Me.gbxPrefactura)
        Me.splitPrefactura.Panel2.Controls.Add(Me.gbxPrefacturaLinea)
        Me.splitPrefactura.Name = "splitPrefactura"
        '
        'gbxPrefactura
        '
        Me.gbxPrefactura.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxPrefactura.Location = New System.Drawing.Point(0, 0)
        Me.gbxPrefactura.Size = New System.Drawing.Size(1250, 90)
        Me.gbxPrefactura.TabIndex = 0
        Me.gbxPrefactura.TabStop = False
        Me.gbxPrefactura.Text = "Prefacturas"
        Me.gbxPrefactura.Controls.Add(Me.dgvPrefactura)
        Me.gbxPrefactura.Name = "gbxPrefactura"
        '
        'dgvPrefactura
        '
        Me.dgvPrefactura.AllowUserToAddRows = False
        Me.dgvPrefactura.AllowUserToDeleteRows = False
        Me.dgvPrefactura.AllowUserToResizeRows = False
        Me.dgvPrefactura.AutoGenerateColumns = False
        Me.dgvPrefactura.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrefactura.ContextMenuStrip = Me.cmsPrefactura
        Me.dgvPrefactura.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPrefactura.ReadOnly = True
        Me.dgvPrefactura.RowHeadersVisible = False
        Me.dgvPrefactura.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPrefactura.TabIndex = 85
        Me.dgvPrefactura.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.colSucursal, Me.ColTotal, Me.colRegistro, Me.colPrefModificaciones, Me.colPagoPrefactura, Me.colTarea, Me.ColConciliado, Me.colObservaciones, Me.colRemitoImpreso})
        Me.dgvPrefactura.Name = "dgvPrefactura"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "fecha"
        DataGridViewCellStyle10.Format = "d"
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn7.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 75
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "v_PrefijoNro"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Nro. Prefactura"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 110
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "v_VendedorAyN"
        Me.DataGridViewTextBoxColumn10.HeaderText = "Vendedor"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 130
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "ticket_proforma"
        Me.DataGridViewTextBoxColumn11.HeaderText = "Legajo"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Width = 70
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        '
        'colSucursal
        '
        Me.colSucursal.DataPropertyName = ""
        Me.colSucursal.HeaderText = "Sucursal"
        Me.colSucursal.ReadOnly = True
        Me.colSucursal.Width = 110
        Me.colSucursal.Name = "colSucursal"
        Me.colSucursal.Visible = False
        '
        'ColTotal
        '
        Me.ColTotal.DataPropertyName = "v_Total"
        DataGridViewCellStyle11.Format = "C2"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColTotal.DefaultCellStyle = DataGridViewCellStyle11
        Me.ColTotal.HeaderText = "Total"
        Me.ColTotal.ReadOnly = True
        Me.ColTotal.Width = 90
        Me.ColTotal.Name = "ColTotal"
        '
        'colRegistro
        '
        Me.colRegistro.DataPropertyName = ""
        Me.colRegistro.HeaderText = "Registró"
        Me.colRegistro.ReadOnly = True
        Me.colRegistro.Width = 150
        Me.colRegistro.Name = "colRegistro"
        Me.colRegistro.Visible = False
        '
        'colPrefModificaciones
        '
        Me.colPrefModificaciones.DataPropertyName = ""
        Me.colPrefModificaciones.HeaderText = "Modificaciones"
        Me.colPrefModificaciones.ReadOnly = True
        Me.colPrefModificaciones.Width = 150
        Me.colPrefModificaciones.Name = "colPrefModificaciones"
        Me.colPrefModificaciones.Visible = False
        '
        'colPagoPrefactura
        '
        Me.colPagoPrefactura.DataPropertyName = "vDetallePagos"
        Me.colPagoPrefactura.HeaderText = "Pagos"
        Me.colPagoPrefactura.ReadOnly = True
        Me.colPagoPrefactura.Width = 150
        Me.colPagoPrefactura.Name = "colPagoPrefactura"
        '
        'colTarea
        '
        Me.colTarea.DataPropertyName = ""
        Me.colTarea.HeaderText = "Tarea"
        Me.colTarea.ReadOnly = True
        Me.colTarea.Width = 120
        Me.colTarea.Name = "colTarea"
        Me.colTarea.Visible = False
        '
        'ColConciliado
        '
        Me.ColConciliado.DataPropertyName = "conciliado"
        Me.ColConciliado.HeaderText = "Conciliado"
        Me.ColConciliado.ReadOnly = True
        Me.ColConciliado.Width = 65
        Me.ColConciliado.Name = "ColConciliado"
        '
        'colObservaciones
        '
        Me.colObservaciones.DataPropertyName = "observaciones"
        Me.colObservaciones.HeaderText = "Observaciones"
        Me.colObservaciones.ReadOnly = True
        Me.colObservaciones.Width = 200
        Me.colObservaciones.Name = "colObservaciones"
        '
        'colRemitoImpreso
        '
        Me.colRemitoImpreso.DataPropertyName = ""
        Me.colRemitoImpreso.HeaderText = "Remito Impreso"
        Me.colRemitoImpreso.ReadOnly = True
        Me.colRemitoImpreso.Width = 100
        Me.colRemitoImpreso.Name = "colRemitoImpreso"
        Me.colRemitoImpreso.Visible = False
        '
        'gbxPrefacturaLinea
        '
        Me.gbxPrefacturaLinea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxPrefacturaLinea.Location = New System.Drawing.Point(0, 0)
        Me.gbxPrefacturaLinea.Size = New System.Drawing.Size(1250, 84)
        Me.gbxPrefacturaLinea.TabIndex = 0
        Me.gbxPrefacturaLinea.TabStop = False
        Me.gbxPrefacturaLinea.Text = "Detalle Prefactura"
        Me.gbxPrefacturaLinea.Controls.Add(Me.dgvPrefacturaLineas)
        Me.gbxPrefacturaLinea.Name = "gbxPrefacturaLinea"
        '
        'dgvPrefacturaLineas
        '
        Me.dgvPrefacturaLineas.AllowUserToAddRows = False
        Me.dgvPrefacturaLineas.AllowUserToDeleteRows = False
        Me.dgvPrefacturaLineas.AllowUserToResizeRows = False
        Me.dgvPrefacturaLineas.AutoGenerateColumns = False
        Me.dgvPrefacturaLineas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrefacturaLineas.ContextMenuStrip = Me.cmsPrefacturaLinea
        Me.dgvPrefacturaLineas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPrefacturaLineas.ReadOnly = True
        Me.dgvPrefacturaLineas.RowHeadersVisible = False
        Me.dgvPrefacturaLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPrefacturaLineas.TabIndex = 100
        Me.dgvPrefacturaLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn12, Me.colPrefLinProdStkIds, Me.DataGridViewTextBoxColumn13, Me.deposito, Me.colDepositoOriginal, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.colEsComboPreFactura})
        Me.dgvPrefacturaLineas.Name = "dgvPrefacturaLineas"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "cant"
        Me.DataGridViewTextBoxColumn3.HeaderText = "#"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 40
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "cod_bar"
        Me.DataGridViewTextBoxColumn12.HeaderText = "Código"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.Width = 90
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        '
        'colPrefLinProdStkIds
        '
        Me.colPrefLinProdStkIds.DataPropertyName = "vProductoStkIDs"
        Me.colPrefLinProdStkIds.HeaderText = "ID"
        Me.colPrefLinProdStkIds.ReadOnly = True
        Me.colPrefLinProdStkIds.Width = 130
        Me.colPrefLinProdStkIds.Name = "colPrefLinProdStkIds"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn13.HeaderText = "Descripción"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        '
        'deposito
        '
        Me.deposito.DataPropertyName = "deposito"
        Me.deposito.HeaderText = "Depósito"
        Me.deposito.ReadOnly = True
        Me.deposito.Width = 120
        Me.deposito.Name = "deposito"
        '
        'colDepositoOriginal
        '
        Me.colDepositoOriginal.DataPropertyName = "depositoOriginal"
        Me.colDepositoOriginal.HeaderText = "Depósito Original"
        Me.colDepositoOriginal.ReadOnly = True
        Me.colDepositoOriginal.Visible = False
        Me.colDepositoOriginal.Width = 120
        Me.colDepositoOriginal.Name = "colDepositoOriginal"
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "precio"
        DataGridViewCellStyle12.Format = "C2"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn14.HeaderText = "Precio"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.Width = 90
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "bonificacion"
        DataGridViewCellStyle13.Format = "C2"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn24.HeaderText = "Bonif."
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Width = 80
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "vImporteIva"
        DataGridViewCellStyle14.Format = "N2"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn16.HeaderText = "I.V.A."
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Visible = False
        Me.DataGridViewTextBoxColumn16.Width = 70
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "v_Subtotal"
        DataGridViewCellStyle15.Format = "C2"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn22.HeaderText = "Sub Total"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.Width = 90
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "producto_id"
        Me.DataGridViewTextBoxColumn25.HeaderText = "producto_id"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Visible = False
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "orden_id"
        Me.DataGridViewTextBoxColumn26.HeaderText = "orden_id"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.Visible = False
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "promocion_linea_id"
        Me.DataGridViewTextBoxColumn27.HeaderText = "promocion_linea_id"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.Visible = False
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "Producto"
        Me.DataGridViewTextBoxColumn28.HeaderText = "producto"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        Me.DataGridViewTextBoxColumn28.Visible = False
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        '
        'colEsComboPreFactura
        '
        Me.colEsComboPreFactura.DataPropertyName = "v_EsCombo"
        Me.colEsComboPreFactura.HeaderText = "Combo"
        Me.colEsComboPreFactura.ReadOnly = True
        Me.colEsComboPreFactura.Width = 50
        Me.colEsComboPreFactura.Name = "colEsComboPreFactura"
        '
        'cmsFacturas
        '
        Me.cmsFacturas.Size = New System.Drawing.Size(261, 100)
        Me.cmsFacturas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnVerCuentaComprobante, Me.btnVerCuentaComprobantesN, Me.ToolStripSeparator1, Me.btnImprimirFactura, Me.btnImprimirRemito, Me.btnImprimirRemitoSinValor, Me.btnImprimirRemitoFactura, Me.btnImprimirChequera, Me.ToolStripSeparator4, Me.btnAnularFactura, Me.btnNotaCredito, Me.btnNotaDeCréditoPorConcepto, Me.btnNotaDeDébito, Me.btnEliminarFactura, Me.btnReasiento, Me.ToolStripSeparator5, Me.btnModificarConvenio, Me.UnificarConvenioToolStripMenuItem, Me.btnModificarFormaPago, Me.btnRevertirCuotas, Me.MostrarLosMesesSiguientesToolStripMenuItem, Me.ToolStripSeparator6, Me.btnModifLegajo, Me.btnModificarTarjeta, Me.ModificarFechaToolStripMenuItem, Me.btnModificarTipoFactura, Me.ModificarNumeroDeFacturaToolStripMenuItem, Me.ModificarVendedorToolStripMenuItem, Me.btnModificarObservaciones, Me.ToolStripSeparator9})
        Me.cmsFacturas.Name = "cmsFacturas"
        '
        'btnVerCuentaComprobante
        '
        Me.btnVerCuentaComprobante.Size = New System.Drawing.Size(260, 22)
        Me.btnVerCuentaComprobante.Text = "Ver Estado de Cuenta de los Comprobantes"
        Me.btnVerCuentaComprobante.Name = "btnVerCuentaComprobante"
        '
        'btnVerCuentaComprobantesN
        '
        Me.btnVerCuentaComprobantesN.Size = New System.Drawing.Size(260, 22)
        Me.btnVerCuentaComprobantesN.Text = "Ver Estado de Cuenta de los Comprobantes (Versión Nueva)"
        Me.btnVerCuentaComprobantesN.Name = "btnVerCuentaComprobantesN"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'btnImprimirFactura
        '
        Me.btnImprimirFactura.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirFactura.Text = "Imprimir Factura"
        Me.btnImprimirFactura.Name = "btnImprimirFactura"
        '
        'btnImprimirRemito
        '
        Me.btnImprimirRemito.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirRemito.Text = "Imprimir Comprobante"
        Me.btnImprimirRemito.Name = "btnImprimirRemito"
        '
        'btnImprimirRemitoSinValor
        '
        Me.btnImprimirRemitoSinValor.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirRemitoSinValor.Text = "Imprimir Remito sin Valores"
        Me.btnImprimirRemitoSinValor.Name = "btnImprimirRemitoSinValor"
        '
        'btnImprimirRemitoFactura
        '
        Me.btnImprimirRemitoFactura.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirRemitoFactura.Text = "Imprimir Remito de Distribución"
        Me.btnImprimirRemitoFactura.Name = "btnImprimirRemitoFactura"
        '
        'btnImprimirChequera
        '
        Me.btnImprimirChequera.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirChequera.Text = "Imprimir Chequera"
        Me.btnImprimirChequera.Name = "btnImprimirChequera"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'btnAnularFactura
        '
        Me.btnAnularFactura.Size = New System.Drawing.Size(260, 22)
        Me.btnAnularFactura.Text = "Anular Comprobante"
        Me.btnAnularFactura.Name = "btnAnularFactura"
        '
        'btnNotaCredito
        '
        Me.btnNotaCredito.Size = New System.Drawing.Size(260, 22)
        Me.btnNotaCredito.Text = "Nota de Crédito"
        Me.btnNotaCredito.Name = "btnNotaCredito"
        '
        'btnNotaDeCréditoPorConcepto
        '
        Me.btnNotaDeCréditoPorConcepto.Size = New System.Drawing.Size(260, 22)
        Me.btnNotaDeCréditoPorConcepto.Text = "Nota de Crédito por Concepto"
        Me.btnNotaDeCréditoPorConcepto.Name = "btnNotaDeCréditoPorConcepto"
        '
        'btnNotaDeDébito
        '
        Me.btnNotaDeDébito.Size = New System.Drawing.Size(260, 22)
        Me.btnNotaDeDébito.Text = "Nota de Débito"
        Me.btnNotaDeDébito.Name = "btnNotaDeDébito"
        '
        'btnEliminarFactura
        '
        Me.btnEliminarFactura.Size = New System.Drawing.Size(260, 22)
        Me.btnEliminarFactura.Text = "Eliminar Factura"
        Me.btnEliminarFactura.Name = "btnEliminarFactura"
        '
        'btnReasiento
        '
        Me.btnReasiento.Size = New System.Drawing.Size(260, 22)
        Me.btnReasiento.Text = "Rehacer Asiento"
        Me.btnReasiento.Name = "btnReasiento"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'btnModificarConvenio
        '
        Me.btnModificarConvenio.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarConvenio.Text = "Modificar Convenio"
        Me.btnModificarConvenio.Name = "btnModificarConvenio"
        '
        'UnificarConvenioToolStripMenuItem
        '
        Me.UnificarConvenioToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.UnificarConvenioToolStripMenuItem.Text = "Unificar Convenios"
        Me.UnificarConvenioToolStripMenuItem.Name = "UnificarConvenioToolStripMenuItem"
        '
        'btnModificarFormaPago
        '
        Me.btnModificarFormaPago.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarFormaPago.Text = "Modificar Pagos"
        Me.btnModificarFormaPago.Name = "btnModificarFormaPago"
        '
        'btnRevertirCuotas
        '
        Me.btnRevertirCuotas.Size = New System.Drawing.Size(260, 22)
        Me.btnRevertirCuotas.Text = "Revertir Cuotas Debitadas"
        Me.btnRevertirCuotas.Name = "btnRevertirCuotas"
        '
        'MostrarLosMesesSiguientesToolStripMenuItem
        '
        Me.MostrarLosMesesSiguientesToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.MostrarLosMesesSiguientesToolStripMenuItem.Text = "Mover Vencimientos a un Mes Siguiente"
        Me.MostrarLosMesesSiguientesToolStripMenuItem.Name = "MostrarLosMesesSiguientesToolStripMenuItem"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'btnModifLegajo
        '
        Me.btnModifLegajo.Size = New System.Drawing.Size(260, 22)
        Me.btnModifLegajo.Text = "Modificar Legajo"
        Me.btnModifLegajo.Name = "btnModifLegajo"
        '
        'btnModificarTarjeta
        '
        Me.btnModificarTarjeta.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarTarjeta.Text = "Modificar Nro. Tarjeta"
        Me.btnModificarTarjeta.Name = "btnModificarTarjeta"
        '
        'ModificarFechaToolStripMenuItem
        '
        Me.ModificarFechaToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ModificarFechaToolStripMenuItem.Text = "Modificar Fecha"
        Me.ModificarFechaToolStripMenuItem.Name = "ModificarFechaToolStripMenuItem"
        '
        'btnModificarTipoFactura
        '
        Me.btnModificarTipoFactura.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarTipoFactura.Text = "Modificar Tipo de Factura"
        Me.btnModificarTipoFactura.Name = "btnModificarTipoFactura"
        '
        'ModificarNumeroDeFacturaToolStripMenuItem
        '
        Me.ModificarNumeroDeFacturaToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ModificarNumeroDeFacturaToolStripMenuItem.Text = "Modificar Número de Factura"
        Me.ModificarNumeroDeFacturaToolStripMenuItem.Name = "ModificarNumeroDeFacturaToolStripMenuItem"
        '
        'ModificarVendedorToolStripMenuItem
        '
        Me.ModificarVendedorToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ModificarVendedorToolStripMenuItem.Text = "Modificar Vendedor"
        Me.ModificarVendedorToolStripMenuItem.Name = "ModificarVendedorToolStripMenuItem"
        '
        'btnModificarObservaciones
        '
        Me.btnModificarObservaciones.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarObservaciones.Text = "Modificar Observaciones"
        Me.btnModificarObservaciones.Name = "btnModificarObservaciones"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'cmsFacturaLineas
        '
        Me.cmsFacturaLineas.Size = New System.Drawing.Size(261, 100)
        Me.cmsFacturaLineas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFLVerAgrupacion, Me.btnFLCambiarIDProdStk})
        Me.cmsFacturaLineas.Name = "cmsFacturaLineas"
        '
        'btnFLVerAgrupacion
        '
        Me.btnFLVerAgrupacion.Size = New System.Drawing.Size(260, 22)
        Me.btnFLVerAgrupacion.Text = "Ver Unidades de Stock"
        Me.btnFLVerAgrupacion.Name = "btnFLVerAgrupacion"
        '
        'btnFLCambiarIDProdStk
        '
        Me.btnFLCambiarIDProdStk.Size = New System.Drawing.Size(260, 22)
        Me.btnFLCambiarIDProdStk.Text = "Cambiar Unidades de Stock"
        Me.btnFLCambiarIDProdStk.Name = "btnFLCambiarIDProdStk"
        '
        'cmsPrefactura
        '
        Me.cmsPrefactura.Size = New System.Drawing.Size(261, 100)
        Me.cmsPrefactura.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFacturarPrefactura, Me.btnFacturarPrefacturaPrueba, Me.btnModificarPrefactura, Me.ToolStripSeparator2, Me.btnImprimirRemitoPF, Me.btnImprimirRemitoSVPF, Me.btnImprimirRemitoPrefacturaModificaciones, Me.ToolStripSeparator3, Me.btnAnularPrefactura, Me.btnEliminarPrefactura})
        Me.cmsPrefactura.Name = "cmsPrefactura"
        '
        'btnFacturarPrefactura
        '
        Me.btnFacturarPrefactura.Size = New System.Drawing.Size(260, 22)
        Me.btnFacturarPrefactura.Text = "Facturar"
        Me.btnFacturarPrefactura.Name = "btnFacturarPrefactura"
        '
        'btnFacturarPrefacturaPrueba
        '
        Me.btnFacturarPrefacturaPrueba.Size = New System.Drawing.Size(260, 22)
        Me.btnFacturarPrefacturaPrueba.Text = "Facturar (Prueba)"
        Me.btnFacturarPrefacturaPrueba.Name = "btnFacturarPrefacturaPrueba"
        '
        'btnModificarPrefactura
        '
        Me.btnModificarPrefactura.Size = New System.Drawing.Size(260, 22)
        Me.btnModificarPrefactura.Text = "Modificar Prefactura"
        Me.btnModificarPrefactura.Name = "btnModificarPrefactura"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'btnImprimirRemitoPF
        '
        Me.btnImprimirRemitoPF.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirRemitoPF.Text = "Imprimir Prefactura"
        Me.btnImprimirRemitoPF.Name = "btnImprimirRemitoPF"
        '
        'btnImprimirRemitoSVPF
        '
        Me.btnImprimirRemitoSVPF.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirRemitoSVPF.Text = "Imprimir Remito sin Valores"
        Me.btnImprimirRemitoSVPF.Name = "btnImprimirRemitoSVPF"
        '
        'btnImprimirRemitoPrefacturaModificaciones
        '
        Me.btnImprimirRemitoPrefacturaModificaciones.Size = New System.Drawing.Size(260, 22)
        Me.btnImprimirRemitoPrefacturaModificaciones.Text = "Imprimir Remito de Distribución"
        Me.btnImprimirRemitoPrefacturaModificaciones.Name = "btnImprimirRemitoPrefacturaModificaciones"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(257, 6)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'btnAnularPrefactura
        '
        Me.btnAnularPrefactura.Size = New System.Drawing.Size(260, 22)
        Me.btnAnularPrefactura.Text = "Anular Prefactura"
        Me.btnAnularPrefactura.Name = "btnAnularPrefactura"
        '
        'btnEliminarPrefactura
        '
        Me.btnEliminarPrefactura.Size = New System.Drawing.Size(260, 22)
        Me.btnEliminarPrefactura.Text = "Eliminar Prefactura"
        Me.btnEliminarPrefactura.Name = "btnEliminarPrefactura"
        '
        'cmsPrefacturaLinea
        '
        Me.cmsPrefacturaLinea.Size = New System.Drawing.Size(261, 100)
        Me.cmsPrefacturaLinea.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrefLinVerAgrupacion})
        Me.cmsPrefacturaLinea.Name = "cmsPrefacturaLinea"
        '
        'btnPrefLinVerAgrupacion
        '
        Me.btnPrefLinVerAgrupacion.Size = New System.Drawing.Size(260, 22)
        Me.btnPrefLinVerAgrupacion.Text = "Ver Unidades de Stock"
        Me.btnPrefLinVerAgrupacion.Name = "btnPrefLinVerAgrupacion"
        '
        'tbpCuenta
        '
        Me.tbpCuenta.Location = New System.Drawing.Point(4, 22)
        Me.tbpCuenta.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCuenta.Size = New System.Drawing.Size(1256, 612)
        Me.tbpCuenta.TabIndex = 0
        Me.tbpCuenta.Text = "Cuenta"
        Me.tbpCuenta.UseVisualStyleBackColor = True
        Me.tbpCuenta.Controls.Add(Me.rvCuenta)
        Me.tbpCuenta.Controls.Add(Me.GroupBox3)
        Me.tbpCuenta.Name = "tbpCuenta"
        '
        'GroupBox3
        '
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Size = New System.Drawing.Size(1250, 56)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Estado de Cuenta"
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.dtpDesdeCuenta)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.dtpHastaCuenta)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cbxTipoEstdoCuenta)
        Me.GroupBox3.Controls.Add(Me.btnBuscarCuenta)
        Me.GroupBox3.Controls.Add(Me.lblEmpresa)
        Me.GroupBox3.Controls.Add(Me.cbxEmpresa)
        Me.GroupBox3.Name = "GroupBox3"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 25)
        Me.Label8.TabIndex = 165
        Me.Label8.Text = "Desde:"
        Me.Label8.Name = "Label8"
        '
        'dtpDesdeCuenta
        '
        Me.dtpDesdeCuenta.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDesdeCuenta.Location = New System.Drawing.Point(54, 21)
        Me.dtpDesdeCuenta.Size = New System.Drawing.Size(105, 20)
        Me.dtpDesdeCuenta.TabIndex = 166
        Me.dtpDesdeCuenta.Name = "dtpDesdeCuenta"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(168, 25)
        Me.Label3.TabIndex = 167
        Me.Label3.Text = "Hasta:"
        Me.Label3.Name = "Label3"
        '
        'dtpHastaCuenta
        '
        Me.dtpHastaCuenta.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpHastaCuenta.Location = New System.Drawing.Point(212, 21)
        Me.dtpHastaCuenta.Size = New System.Drawing.Size(105, 20)
        Me.dtpHastaCuenta.TabIndex = 168
        Me.dtpHastaCuenta.Name = "dtpHastaCuenta"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(326, 25)
        Me.Label4.TabIndex = 169
        Me.Label4.Text = "Versión:"
        Me.Label4.Name = "Label4"
        '
        'cbxTipoEstdoCuenta
        '
        Me.cbxTipoEstdoCuenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoEstdoCuenta.FormattingEnabled = True
        Me.cbxTipoEstdoCuenta.Items.AddRange(New Object() {"Version Anterior", "Version Nueva"})
        Me.cbxTipoEstdoCuenta.Location = New System.Drawing.Point(378, 21)
        Me.cbxTipoEstdoCuenta.Size = New System.Drawing.Size(130, 21)
        Me.cbxTipoEstdoCuenta.TabIndex = 170
        Me.cbxTipoEstdoCuenta.Name = "cbxTipoEstdoCuenta"
        '
        'btnBuscarCuenta
        '
        Me.btnBuscarCuenta.Location = New System.Drawing.Point(518, 18)
        Me.btnBuscarCuenta.Size = New System.Drawing.Size(80, 26)
        Me.btnBuscarCuenta.TabIndex = 171
        Me.btnBuscarCuenta.Text = "Buscar"
        Me.btnBuscarCuenta.UseVisualStyleBackColor = True
        Me.btnBuscarCuenta.Name = "btnBuscarCuenta"
        '
        'lblEmpresa
        '
        Me.lblEmpresa.AutoSize = True
        Me.lblEmpresa.Location = New System.Drawing.Point(612, 25)
        Me.lblEmpresa.TabIndex = 172
        Me.lblEmpresa.Text = "Empresa:"
        Me.lblEmpresa.Name = "lblEmpresa"
        '
        'cbxEmpresa
        '
        Me.cbxEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxEmpresa.FormattingEnabled = True
        Me.cbxEmpresa.Location = New System.Drawing.Point(668, 21)
        Me.cbxEmpresa.Size = New System.Drawing.Size(220, 21)
        Me.cbxEmpresa.TabIndex = 173
        Me.cbxEmpresa.Name = "cbxEmpresa"
        '
        'rvCuenta
        '
        Me.rvCuenta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rvCuenta.Location = New System.Drawing.Point(3, 59)
        Me.rvCuenta.Size = New System.Drawing.Size(1250, 550)
        Me.rvCuenta.TabIndex = 1
        Me.rvCuenta.Name = "rvCuenta"
        '
        'tbpRecibos
        '
        Me.tbpRecibos.Location = New System.Drawing.Point(4, 22)
        Me.tbpRecibos.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpRecibos.Size = New System.Drawing.Size(1256, 612)
        Me.tbpRecibos.TabIndex = 0
        Me.tbpRecibos.Text = "Recibos"
        Me.tbpRecibos.UseVisualStyleBackColor = True
        Me.tbpRecibos.Controls.Add(Me.splitRecibos)
        Me.tbpRecibos.Controls.Add(Me.GroupBox8)
        Me.tbpRecibos.Name = "tbpRecibos"
        '
        'GroupBox8
        '
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox8.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox8.Size = New System.Drawing.Size(1250, 56)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Buscar Recibos"
        Me.GroupBox8.Controls.Add(Me.tsRecibo)
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.Controls.Add(Me.dtpDesdeRecibo)
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.dtpHastaRecibo)
        Me.GroupBox8.Controls.Add(Me.btnBuscarRecibo)
        Me.GroupBox8.Controls.Add(Me.btnExportarExcelRecibos)
        Me.GroupBox8.Name = "GroupBox8"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 25)
        Me.Label7.TabIndex = 177
        Me.Label7.Text = "Desde:"
        Me.Label7.Name = "Label7"
        '
        'dtpDesdeRecibo
        '
        Me.dtpDesdeRecibo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDesdeRecibo.Location = New System.Drawing.Point(54, 21)
        Me.dtpDesdeRecibo.Size = New System.Drawing.Size(105, 20)
        Me.dtpDesdeRecibo.TabIndex = 178
        Me.dtpDesdeRecibo.Name = "dtpDesdeRecibo"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(168, 25)
        Me.Label6.TabIndex = 179
        Me.Label6.Text = "Hasta:"
        Me.Label6.Name = "Label6"
        '
        'dtpHastaRecibo
        '
        Me.dtpHastaRecibo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpHastaRecibo.Location = New System.Drawing.Point(212, 21)
        Me.dtpHastaRecibo.Size = New System.Drawing.Size(105, 20)
        Me.dtpHastaRecibo.TabIndex = 180
        Me.dtpHastaRecibo.Name = "dtpHastaRecibo"
        '
        'btnBuscarRecibo
        '
        Me.btnBuscarRecibo.Location = New System.Drawing.Point(326, 18)
        Me.btnBuscarRecibo.Size = New System.Drawing.Size(80, 26)
        Me.btnBuscarRecibo.TabIndex = 181
        Me.btnBuscarRecibo.Text = "Buscar"
        Me.btnBuscarRecibo.UseVisualStyleBackColor = True
        Me.btnBuscarRecibo.Name = "btnBuscarRecibo"
        '
        'btnExportarExcelRecibos
        '
        Me.btnExportarExcelRecibos.Location = New System.Drawing.Point(412, 18)
        Me.btnExportarExcelRecibos.Size = New System.Drawing.Size(110, 26)
        Me.btnExportarExcelRecibos.TabIndex = 182
        Me.btnExportarExcelRecibos.Text = "Exportar a Excel"
        Me.btnExportarExcelRecibos.UseVisualStyleBackColor = True
        Me.btnExportarExcelRecibos.Name = "btnExportarExcelRecibos"
        '
        'tsRecibo
        '
        Me.tsRecibo.Dock = System.Windows.Forms.DockStyle.None
        Me.tsRecibo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsRecibo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsRecibo.Location = New System.Drawing.Point(534, 19)
        Me.tsRecibo.Size = New System.Drawing.Size(120, 25)
        Me.tsRecibo.TabIndex = 6
        Me.tsRecibo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbRecibo})
        Me.tsRecibo.Name = "tsRecibo"
        '
        'tsbRecibo
        '
        Me.tsbRecibo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbRecibo.Size = New System.Drawing.Size(90, 22)
        Me.tsbRecibo.Text = "Nuevo Recibo"
        Me.tsbRecibo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuevoRecibo, Me.btnNuevoReciboPrueba})
        Me.tsbRecibo.Name = "tsbRecibo"
        '
        'btnNuevoRecibo
        '
        Me.btnNuevoRecibo.Size = New System.Drawing.Size(260, 22)
        Me.btnNuevoRecibo.Text = "Recibo"
        Me.btnNuevoRecibo.Name = "btnNuevoRecibo"
        '
        'btnNuevoReciboPrueba
        '
        Me.btnNuevoReciboPrueba.Size = New System.Drawing.Size(260, 22)
        Me.btnNuevoReciboPrueba.Text = "Recibo de Prueba"
        Me.btnNuevoReciboPrueba.Name = "btnNuevoReciboPrueba"
        '
        'splitRecibos
        '
        Me.splitRecibos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitRecibos.Location = New System.Drawing.Point(3, 59)
        Me.splitRecibos.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitRecibos.Size = New System.Drawing.Size(1250, 550)
        Me.splitRecibos.SplitterDistance = 300
        Me.splitRecibos.TabIndex = 1
        Me.splitRecibos.Panel1.Controls.Add(Me.gbxRecibo)
        Me.splitRecibos.Panel2.Controls.Add(Me.splitReciboDetalle)
        Me.splitRecibos.Name = "splitRecibos"
        '
        'gbxRecibo
        '
        Me.gbxRecibo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxRecibo.Location = New System.Drawing.Point(0, 0)
        Me.gbxRecibo.Size = New System.Drawing.Size(1250, 300)
        Me.gbxRecibo.TabIndex = 0
        Me.gbxRecibo.TabStop = False
        Me.gbxRecibo.Text = "Recibos"
        Me.gbxRecibo.Controls.Add(Me.dgvRecibos)
        Me.gbxRecibo.Name = "gbxRecibo"
        '
        'dgvRecibos
        '
        Me.dgvRecibos.AllowUserToAddRows = False
        Me.dgvRecibos.AllowUserToDeleteRows = False
        Me.dgvRecibos.AllowUserToResizeRows = False
        Me.dgvRecibos.AutoGenerateColumns = False
        Me.dgvRecibos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRecibos.ContextMenuStrip = Me.cmsRecibos
        Me.dgvRecibos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRecibos.ReadOnly = True
        Me.dgvRecibos.RowHeadersVisible = False
        Me.dgvRecibos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRecibos.TabIndex = 189
        Me.dgvRecibos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn20, Me.colCobrador, Me.DataGridViewTextBoxColumn23, Me.anulado})
        Me.dgvRecibos.Name = "dgvRecibos"
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "fechahora"
        DataGridViewCellStyle16.Format = "g"
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn18.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.Width = 110
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "nro_recibo"
        Me.DataGridViewTextBoxColumn17.HeaderText = "Nro. Recibo"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.Width = 110
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = ""
        Me.DataGridViewTextBoxColumn19.HeaderText = "Sucursal"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Width = 120
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Visible = False
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "v_total"
        DataGridViewCellStyle17.Format = "C2"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn21.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.Width = 100
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = ""
        Me.DataGridViewTextBoxColumn20.HeaderText = "Usuario"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Width = 130
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Visible = False
        '
        'colCobrador
        '
        Me.colCobrador.DataPropertyName = ""
        Me.colCobrador.HeaderText = "Cobrador"
        Me.colCobrador.ReadOnly = True
        Me.colCobrador.Width = 130
        Me.colCobrador.Name = "colCobrador"
        Me.colCobrador.Visible = False
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "observaciones"
        Me.DataGridViewTextBoxColumn23.HeaderText = "Observaciones"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        Me.DataGridViewTextBoxColumn23.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        '
        'anulado
        '
        Me.anulado.DataPropertyName = "anulado"
        Me.anulado.HeaderText = "Anulado"
        Me.anulado.ReadOnly = True
        Me.anulado.Width = 60
        Me.anulado.Name = "anulado"
        '
        'splitReciboDetalle
        '
        Me.splitReciboDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitReciboDetalle.Location = New System.Drawing.Point(0, 0)
        Me.splitReciboDetalle.Size = New System.Drawing.Size(1250, 246)
        Me.splitReciboDetalle.SplitterDistance = 700
        Me.splitReciboDetalle.TabIndex = 0
        Me.splitReciboDetalle.Panel1.Controls.Add(Me.gbxReciboLn)
        Me.splitReciboDetalle.Panel2.Controls.Add(Me.gbxReciboPagos)
        Me.splitReciboDetalle.Name = "splitReciboDetalle"
        '
        'gbxReciboLn
        '
        Me.gbxReciboLn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxReciboLn.Location = New System.Drawing.Point(0, 0)
        Me.gbxReciboLn.Size = New System.Drawing.Size(700, 246)
        Me.gbxReciboLn.TabIndex = 0
        Me.gbxReciboLn.TabStop = False
        Me.gbxReciboLn.Text = "Items del Recibo Nro: "
        Me.gbxReciboLn.Controls.Add(Me.dgvReciboLinea)
        Me.gbxReciboLn.Name = "gbxReciboLn"
        '
        'dgvReciboLinea
        '
        Me.dgvReciboLinea.AllowUserToAddRows = False
        Me.dgvReciboLinea.AllowUserToDeleteRows = False
        Me.dgvReciboLinea.AllowUserToResizeRows = False
        Me.dgvReciboLinea.AutoGenerateColumns = False
        Me.dgvReciboLinea.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReciboLinea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvReciboLinea.ReadOnly = True
        Me.dgvReciboLinea.RowHeadersVisible = False
        Me.dgvReciboLinea.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvReciboLinea.TabIndex = 200
        Me.dgvReciboLinea.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn1})
        Me.dgvReciboLinea.Name = "dgvReciboLinea"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "comprobante"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Comprobante"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "cuota"
        Me.DataGridViewTextBoxColumn15.HeaderText = "Cuota"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Width = 60
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "importe"
        DataGridViewCellStyle18.Format = "C2"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn1.HeaderText = "Importe"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 100
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'gbxReciboPagos
        '
        Me.gbxReciboPagos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxReciboPagos.Location = New System.Drawing.Point(0, 0)
        Me.gbxReciboPagos.Size = New System.Drawing.Size(546, 246)
        Me.gbxReciboPagos.TabIndex = 0
        Me.gbxReciboPagos.TabStop = False
        Me.gbxReciboPagos.Text = "Pagos del Recibo Nro: "
        Me.gbxReciboPagos.Controls.Add(Me.dgvPagosRecibo)
        Me.gbxReciboPagos.Name = "gbxReciboPagos"
        '
        'dgvPagosRecibo
        '
        Me.dgvPagosRecibo.AllowUserToAddRows = False
        Me.dgvPagosRecibo.AllowUserToDeleteRows = False
        Me.dgvPagosRecibo.AllowUserToResizeRows = False
        Me.dgvPagosRecibo.AutoGenerateColumns = False
        Me.dgvPagosRecibo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPagosRecibo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPagosRecibo.ReadOnly = True
        Me.dgvPagosRecibo.RowHeadersVisible = False
        Me.dgvPagosRecibo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPagosRecibo.TabIndex = 205
        Me.dgvPagosRecibo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn6})
        Me.dgvPagosRecibo.Name = "dgvPagosRecibo"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "vFormaPago"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Forma de Pago"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "importe"
        DataGridViewCellStyle19.Format = "C2"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn6.HeaderText = "Importe"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 100
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'cmsRecibos
        '
        Me.cmsRecibos.Size = New System.Drawing.Size(261, 100)
        Me.cmsRecibos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReImprimirReciboToolStripMenuItem, Me.btnAnularRecibo, Me.btnEliminarRecibo, Me.CobranzaToolStripMenuItem})
        Me.cmsRecibos.Name = "cmsRecibos"
        '
        'ReImprimirReciboToolStripMenuItem
        '
        Me.ReImprimirReciboToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ReImprimirReciboToolStripMenuItem.Text = "Reimprimir Recibo"
        Me.ReImprimirReciboToolStripMenuItem.Name = "ReImprimirReciboToolStripMenuItem"
        '
        'btnAnularRecibo
        '
        Me.btnAnularRecibo.Size = New System.Drawing.Size(260, 22)
        Me.btnAnularRecibo.Text = "Anular Recibo"
        Me.btnAnularRecibo.Name = "btnAnularRecibo"
        '
        'btnEliminarRecibo
        '
        Me.btnEliminarRecibo.Size = New System.Drawing.Size(260, 22)
        Me.btnEliminarRecibo.Text = "Eliminar Recibo"
        Me.btnEliminarRecibo.Name = "btnEliminarRecibo"
        '
        'CobranzaToolStripMenuItem
        '
        Me.CobranzaToolStripMenuItem.Visible = False
        Me.CobranzaToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.CobranzaToolStripMenuItem.Text = "Cobranza"
        Me.CobranzaToolStripMenuItem.Name = "CobranzaToolStripMenuItem"
        '
        'cmsRemitos
        '
        Me.cmsRemitos.Size = New System.Drawing.Size(261, 100)
        Me.cmsRemitos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEntregado, Me.btnReimprimirRemito})
        Me.cmsRemitos.Name = "cmsRemitos"
        '
        'btnEntregado
        '
        Me.btnEntregado.Size = New System.Drawing.Size(260, 22)
        Me.btnEntregado.Text = "Entregado"
        Me.btnEntregado.Name = "btnEntregado"
        '
        'btnReimprimirRemito
        '
        Me.btnReimprimirRemito.Size = New System.Drawing.Size(260, 22)
        Me.btnReimprimirRemito.Text = "Reimprimir Remito"
        Me.btnReimprimirRemito.Name = "btnReimprimirRemito"
        '
        'cmsReimprimirPresup
        '
        Me.cmsReimprimirPresup.Size = New System.Drawing.Size(261, 100)
        Me.cmsReimprimirPresup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnReimprimirPresupuesto})
        Me.cmsReimprimirPresup.Name = "cmsReimprimirPresup"
        '
        'btnReimprimirPresupuesto
        '
        Me.btnReimprimirPresupuesto.Size = New System.Drawing.Size(260, 22)
        Me.btnReimprimirPresupuesto.Text = "Reimprimir Presupuesto"
        Me.btnReimprimirPresupuesto.Name = "btnReimprimirPresupuesto"
        '
        'tbpComunicaciones
        '
        Me.tbpComunicaciones.Location = New System.Drawing.Point(4, 22)
        Me.tbpComunicaciones.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpComunicaciones.Size = New System.Drawing.Size(1256, 612)
        Me.tbpComunicaciones.TabIndex = 0
        Me.tbpComunicaciones.Text = "Comunicaciones"
        Me.tbpComunicaciones.UseVisualStyleBackColor = True
        Me.tbpComunicaciones.Controls.Add(Me.spcComunicaciones)
        Me.tbpComunicaciones.Name = "tbpComunicaciones"
        '
        'spcComunicaciones
        '
        Me.spcComunicaciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcComunicaciones.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcComunicaciones.Location = New System.Drawing.Point(3, 3)
        Me.spcComunicaciones.Size = New System.Drawing.Size(1250, 606)
        Me.spcComunicaciones.SplitterDistance = 480
        Me.spcComunicaciones.TabIndex = 0
        Me.spcComunicaciones.Panel1.Controls.Add(Me.dgvComunicacion)
        Me.spcComunicaciones.Panel1.Controls.Add(Me.pbxComAnt)
        Me.spcComunicaciones.Panel1.Controls.Add(Me.Label1)
        Me.spcComunicaciones.Panel1.Controls.Add(Me.dtpComDesde)
        Me.spcComunicaciones.Panel1.Controls.Add(Me.Label2)
        Me.spcComunicaciones.Panel1.Controls.Add(Me.dtpComHasta)
        Me.spcComunicaciones.Panel1.Controls.Add(Me.pbxComSig)
        Me.spcComunicaciones.Panel1.Controls.Add(Me.btnComBuscar)
        Me.spcComunicaciones.Panel1.Controls.Add(Me.Label22)
        Me.spcComunicaciones.Panel1.Controls.Add(Me.txtContenidoCom)
        Me.spcComunicaciones.Panel1.Controls.Add(Me.btnComNueva)
        Me.spcComunicaciones.Panel2.Controls.Add(Me.spcDialogos)
        Me.spcComunicaciones.Name = "spcComunicaciones"
        '
        'pbxComAnt
        '
        Me.pbxComAnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxComAnt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxComAnt.Location = New System.Drawing.Point(3, 8)
        Me.pbxComAnt.Size = New System.Drawing.Size(20, 20)
        Me.pbxComAnt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxComAnt.TabIndex = 0
        Me.pbxComAnt.TabStop = False
        Me.pbxComAnt.Name = "pbxComAnt"
        Me.ToolTip1.SetToolTip(Me.pbxComAnt, "Mes anterior")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 11)
        Me.Label1.TabIndex = 221
        Me.Label1.Text = "Desde:"
        Me.Label1.Name = "Label1"
        '
        'dtpComDesde
        '
        Me.dtpComDesde.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpComDesde.Location = New System.Drawing.Point(68, 7)
        Me.dtpComDesde.Size = New System.Drawing.Size(100, 20)
        Me.dtpComDesde.TabIndex = 222
        Me.dtpComDesde.Name = "dtpComDesde"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(174, 11)
        Me.Label2.TabIndex = 223
        Me.Label2.Text = "Hasta:"
        Me.Label2.Name = "Label2"
        '
        'dtpComHasta
        '
        Me.dtpComHasta.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpComHasta.Location = New System.Drawing.Point(214, 7)
        Me.dtpComHasta.Size = New System.Drawing.Size(100, 20)
        Me.dtpComHasta.TabIndex = 224
        Me.dtpComHasta.Name = "dtpComHasta"
        '
        'pbxComSig
        '
        Me.pbxComSig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxComSig.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxComSig.Location = New System.Drawing.Point(318, 8)
        Me.pbxComSig.Size = New System.Drawing.Size(20, 20)
        Me.pbxComSig.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxComSig.TabIndex = 5
        Me.pbxComSig.TabStop = False
        Me.pbxComSig.Name = "pbxComSig"
        Me.ToolTip1.SetToolTip(Me.pbxComSig, "Mes siguiente")
        '
        'btnComBuscar
        '
        Me.btnComBuscar.Location = New System.Drawing.Point(344, 5)
        Me.btnComBuscar.Size = New System.Drawing.Size(75, 26)
        Me.btnComBuscar.TabIndex = 226
        Me.btnComBuscar.Text = "Buscar"
        Me.btnComBuscar.UseVisualStyleBackColor = True
        Me.btnComBuscar.Name = "btnComBuscar"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(3, 42)
        Me.Label22.TabIndex = 227
        Me.Label22.Text = "Contenido:"
        Me.Label22.Name = "Label22"
        '
        'txtContenidoCom
        '
        Me.txtContenidoCom.Location = New System.Drawing.Point(68, 38)
        Me.txtContenidoCom.Size = New System.Drawing.Size(270, 20)
        Me.txtContenidoCom.TabIndex = 8
        Me.txtContenidoCom.Name = "txtContenidoCom"
        '
        'btnComNueva
        '
        Me.btnComNueva.Location = New System.Drawing.Point(344, 35)
        Me.btnComNueva.Size = New System.Drawing.Size(75, 26)
        Me.btnComNueva.TabIndex = 229
        Me.btnComNueva.Text = "Nueva"
        Me.btnComNueva.UseVisualStyleBackColor = True
        Me.btnComNueva.Name = "btnComNueva"
        '
        'dgvComunicacion
        '
        Me.dgvComunicacion.AllowUserToAddRows = False
        Me.dgvComunicacion.AllowUserToDeleteRows = False
        Me.dgvComunicacion.AllowUserToResizeRows = False
        Me.dgvComunicacion.AutoGenerateColumns = False
        Me.dgvComunicacion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvComunicacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvComunicacion.ReadOnly = True
        Me.dgvComunicacion.RowHeadersVisible = False
        Me.dgvComunicacion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvComunicacion.Dock = System.Windows.Forms.DockStyle.None
        Me.dgvComunicacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvComunicacion.Location = New System.Drawing.Point(3, 68)
        Me.dgvComunicacion.MultiSelect = False
        Me.dgvComunicacion.Size = New System.Drawing.Size(474, 535)
        Me.dgvComunicacion.TabIndex = 230
        Me.dgvComunicacion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Fecha, Me.Inicia, Me.Categoria, Me.Estado})
        Me.dgvComunicacion.Name = "dgvComunicacion"
        '
        'Fecha
        '
        Me.Fecha.DataPropertyName = "fecha_hora"
        DataGridViewCellStyle20.Format = "g"
        Me.Fecha.DefaultCellStyle = DataGridViewCellStyle20
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 110
        Me.Fecha.Name = "Fecha"
        '
        'Inicia
        '
        Me.Inicia.DataPropertyName = ""
        Me.Inicia.HeaderText = "Inicia"
        Me.Inicia.ReadOnly = True
        Me.Inicia.Width = 90
        Me.Inicia.Name = "Inicia"
        Me.Inicia.Visible = False
        '
        'Categoria
        '
        Me.Categoria.DataPropertyName = "vCategoria"
        Me.Categoria.HeaderText = "Categoría"
        Me.Categoria.ReadOnly = True
        Me.Categoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Categoria.Name = "Categoria"
        '
        'Estado
        '
        Me.Estado.DataPropertyName = "vEstado"
        Me.Estado.HeaderText = "Estado"
        Me.Estado.ReadOnly = True
        Me.Estado.Width = 90
        Me.Estado.Name = "Estado"
        '
        'spcDialogos
        '
        Me.spcDialogos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcDialogos.Location = New System.Drawing.Point(0, 0)
        Me.spcDialogos.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.spcDialogos.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.spcDialogos.Size = New System.Drawing.Size(766, 606)
        Me.spcDialogos.SplitterDistance = 380
        Me.spcDialogos.TabIndex = 0
        Me.spcDialogos.Panel1.Controls.Add(Me.pnlDialogos)
        Me.spcDialogos.Panel2.Controls.Add(Me.btnResponder)
        Me.spcDialogos.Panel2.Controls.Add(Me.pnlResponder)
        Me.spcDialogos.Name = "spcDialogos"
        '
        'pnlDialogos
        '
        Me.pnlDialogos.AutoScroll = True
        Me.pnlDialogos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDialogos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDialogos.Location = New System.Drawing.Point(0, 0)
        Me.pnlDialogos.Size = New System.Drawing.Size(766, 380)
        Me.pnlDialogos.TabIndex = 0
        Me.pnlDialogos.Controls.Add(Me.Label12)
        Me.pnlDialogos.Controls.Add(Me.Label13)
        Me.pnlDialogos.Controls.Add(Me.Label14)
        Me.pnlDialogos.Controls.Add(Me.Label16)
        Me.pnlDialogos.Controls.Add(Me.Label18)
        Me.pnlDialogos.Controls.Add(Me.Label15)
        Me.pnlDialogos.Controls.Add(Me.Button2)
        Me.pnlDialogos.Controls.Add(Me.lklCrearTarea)
        Me.pnlDialogos.Controls.Add(Me.lklVerTareas)
        Me.pnlDialogos.Name = "pnlDialogos"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 10)
        Me.Label12.TabIndex = 237
        Me.Label12.Text = "Para:"
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(48, 10)
        Me.Label13.TabIndex = 238
        Me.Label13.Text = "(entidad)"
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 30)
        Me.Label14.TabIndex = 239
        Me.Label14.Text = "(fecha y hora)"
        Me.Label14.Name = "Label14"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(120, 30)
        Me.Label16.TabIndex = 240
        Me.Label16.Text = "(usuario)"
        Me.Label16.Name = "Label16"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(230, 30)
        Me.Label18.TabIndex = 241
        Me.Label18.Text = "(motivo)"
        Me.Label18.Name = "Label18"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 52)
        Me.Label15.TabIndex = 242
        Me.Label15.Text = "(observaciones)"
        Me.Label15.Name = "Label15"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(10, 76)
        Me.Button2.Size = New System.Drawing.Size(90, 24)
        Me.Button2.TabIndex = 243
        Me.Button2.Text = "Responder"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Name = "Button2"
        '
        'lklCrearTarea
        '
        Me.lklCrearTarea.AutoSize = True
        Me.lklCrearTarea.Location = New System.Drawing.Point(110, 81)
        Me.lklCrearTarea.Size = New System.Drawing.Size(62, 13)
        Me.lklCrearTarea.TabIndex = 7
        Me.lklCrearTarea.TabStop = True
        Me.lklCrearTarea.Text = "Crear tarea"
        Me.lklCrearTarea.Name = "lklCrearTarea"
        '
        'lklVerTareas
        '
        Me.lklVerTareas.AutoSize = True
        Me.lklVerTareas.Location = New System.Drawing.Point(184, 81)
        Me.lklVerTareas.Size = New System.Drawing.Size(57, 13)
        Me.lklVerTareas.TabIndex = 8
        Me.lklVerTareas.TabStop = True
        Me.lklVerTareas.Text = "Ver tareas"
        Me.lklVerTareas.Name = "lklVerTareas"
        '
        'btnResponder
        '
        Me.btnResponder.Location = New System.Drawing.Point(676, 3)
        Me.btnResponder.Size = New System.Drawing.Size(86, 26)
        Me.btnResponder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResponder.TabIndex = 246
        Me.btnResponder.Text = "Agregar"
        Me.btnResponder.UseVisualStyleBackColor = True
        Me.btnResponder.Name = "btnResponder"
        '
        'pnlResponder
        '
        Me.pnlResponder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlResponder.Enabled = False
        Me.pnlResponder.Location = New System.Drawing.Point(0, 0)
        Me.pnlResponder.Size = New System.Drawing.Size(766, 222)
        Me.pnlResponder.TabIndex = 1
        Me.pnlResponder.Controls.Add(Me.Label17)
        Me.pnlResponder.Controls.Add(Me.cbxRespEstado)
        Me.pnlResponder.Controls.Add(Me.Label19)
        Me.pnlResponder.Controls.Add(Me.cbxRespMotivo)
        Me.pnlResponder.Controls.Add(Me.cbxContacto)
        Me.pnlResponder.Controls.Add(Me.btnRespBuscar)
        Me.pnlResponder.Controls.Add(Me.lblRespEntidad)
        Me.pnlResponder.Controls.Add(Me.txtRespObservac)
        Me.pnlResponder.Controls.Add(Me.pbxStar1)
        Me.pnlResponder.Controls.Add(Me.pbxStar2)
        Me.pnlResponder.Controls.Add(Me.pbxStar3)
        Me.pnlResponder.Controls.Add(Me.pbxStar4)
        Me.pnlResponder.Controls.Add(Me.btnRespEnviar)
        Me.pnlResponder.Name = "pnlResponder"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 9)
        Me.Label17.TabIndex = 248
        Me.Label17.Text = "Estado:"
        Me.Label17.Name = "Label17"
        '
        'cbxRespEstado
        '
        Me.cbxRespEstado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxRespEstado.FormattingEnabled = True
        Me.cbxRespEstado.Location = New System.Drawing.Point(54, 5)
        Me.cbxRespEstado.Size = New System.Drawing.Size(130, 21)
        Me.cbxRespEstado.TabIndex = 249
        Me.cbxRespEstado.Name = "cbxRespEstado"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(192, 9)
        Me.Label19.TabIndex = 250
        Me.Label19.Text = "Motivo:"
        Me.Label19.Name = "Label19"
        '
        'cbxRespMotivo
        '
        Me.cbxRespMotivo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxRespMotivo.FormattingEnabled = True
        Me.cbxRespMotivo.Location = New System.Drawing.Point(240, 5)
        Me.cbxRespMotivo.Size = New System.Drawing.Size(426, 21)
        Me.cbxRespMotivo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxRespMotivo.TabIndex = 251
        Me.cbxRespMotivo.Name = "cbxRespMotivo"
        '
        'cbxContacto
        '
        Me.cbxContacto.AutoSize = True
        Me.cbxContacto.Location = New System.Drawing.Point(6, 36)
        Me.cbxContacto.Size = New System.Drawing.Size(95, 17)
        Me.cbxContacto.TabIndex = 4
        Me.cbxContacto.Text = "Otro contacto"
        Me.cbxContacto.UseVisualStyleBackColor = True
        Me.cbxContacto.Name = "cbxContacto"
        '
        'btnRespBuscar
        '
        Me.btnRespBuscar.Location = New System.Drawing.Point(110, 32)
        Me.btnRespBuscar.Size = New System.Drawing.Size(80, 24)
        Me.btnRespBuscar.Enabled = False
        Me.btnRespBuscar.TabIndex = 253
        Me.btnRespBuscar.Text = "Buscar..."
        Me.btnRespBuscar.UseVisualStyleBackColor = True
        Me.btnRespBuscar.Name = "btnRespBuscar"
        '
        'lblRespEntidad
        '
        Me.lblRespEntidad.AutoSize = True
        Me.lblRespEntidad.Location = New System.Drawing.Point(198, 38)
        Me.lblRespEntidad.TabIndex = 254
        Me.lblRespEntidad.Text = ""
        Me.lblRespEntidad.Name = "lblRespEntidad"
        '
        'txtRespObservac
        '
        Me.txtRespObservac.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRespObservac.Location = New System.Drawing.Point(6, 62)
        Me.txtRespObservac.Multiline = True
        Me.txtRespObservac.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRespObservac.Size = New System.Drawing.Size(754, 120)
        Me.txtRespObservac.TabIndex = 7
        Me.txtRespObservac.Name = "txtRespObservac"
        '
        'pbxStar1
        '
        Me.pbxStar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbxStar1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxStar1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxStar1.Location = New System.Drawing.Point(6, 190)
        Me.pbxStar1.Size = New System.Drawing.Size(20, 20)
        Me.pbxStar1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxStar1.TabIndex = 8
        Me.pbxStar1.TabStop = False
        Me.pbxStar1.Name = "pbxStar1"
        Me.ToolTip1.SetToolTip(Me.pbxStar1, "Mala")
        '
        'pbxStar2
        '
        Me.pbxStar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbxStar2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxStar2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxStar2.Location = New System.Drawing.Point(30, 190)
        Me.pbxStar2.Size = New System.Drawing.Size(20, 20)
        Me.pbxStar2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxStar2.TabIndex = 9
        Me.pbxStar2.TabStop = False
        Me.pbxStar2.Name = "pbxStar2"
        Me.ToolTip1.SetToolTip(Me.pbxStar2, "Regular")
        '
        'pbxStar3
        '
        Me.pbxStar3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbxStar3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxStar3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxStar3.Location = New System.Drawing.Point(54, 190)
        Me.pbxStar3.Size = New System.Drawing.Size(20, 20)
        Me.pbxStar3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxStar3.TabIndex = 10
        Me.pbxStar3.TabStop = False
        Me.pbxStar3.Name = "pbxStar3"
        Me.ToolTip1.SetToolTip(Me.pbxStar3, "Buena")
        '
        'pbxStar4
        '
        Me.pbxStar4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbxStar4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxStar4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxStar4.Location = New System.Drawing.Point(78, 190)
        Me.pbxStar4.Size = New System.Drawing.Size(20, 20)
        Me.pbxStar4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxStar4.TabIndex = 11
        Me.pbxStar4.TabStop = False
        Me.pbxStar4.Name = "pbxStar4"
        Me.ToolTip1.SetToolTip(Me.pbxStar4, "Muy Buena")
        '
        'btnRespEnviar
        '
        Me.btnRespEnviar.Location = New System.Drawing.Point(674, 188)
        Me.btnRespEnviar.Size = New System.Drawing.Size(86, 26)
        Me.btnRespEnviar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRespEnviar.TabIndex = 260
        Me.btnRespEnviar.Text = "Enviar"
        Me.btnRespEnviar.UseVisualStyleBackColor = True
        Me.btnRespEnviar.Name = "btnRespEnviar"
        '
        'ToolTip1
        '
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FrmGestionCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 700)
        Me.Controls.Add(Me.tabGestion)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(900, 600)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "FrmGestionCliente"
        Me.Text = "Gestión del Cliente"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tablaSaldos.ResumeLayout(False)
        Me.tablaSaldos.PerformLayout()
        Me.tablaSaldos2.ResumeLayout(False)
        Me.tablaSaldos2.PerformLayout()
        Me.tabGestion.ResumeLayout(False)
        Me.tabGestion.PerformLayout()
        Me.tbpVentas.ResumeLayout(False)
        Me.tbpVentas.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tsFactura.ResumeLayout(False)
        Me.tsFactura.PerformLayout()
        Me.tstpModificarCuotas.ResumeLayout(False)
        Me.tstpModificarCuotas.PerformLayout()
        Me.splitVentaPrefactura.Panel1.ResumeLayout(False)
        Me.splitVentaPrefactura.Panel1.PerformLayout()
        Me.splitVentaPrefactura.Panel2.ResumeLayout(False)
        Me.splitVentaPrefactura.Panel2.PerformLayout()
        CType(Me.splitVentaPrefactura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitVentaPrefactura.ResumeLayout(False)
        Me.splitVentas.Panel1.ResumeLayout(False)
        Me.splitVentas.Panel1.PerformLayout()
        Me.splitVentas.Panel2.ResumeLayout(False)
        Me.splitVentas.Panel2.PerformLayout()
        CType(Me.splitVentas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitVentas.ResumeLayout(False)
        Me.gbxComprobantes.ResumeLayout(False)
        Me.gbxComprobantes.PerformLayout()
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxLineasCompras.ResumeLayout(False)
        Me.gbxLineasCompras.PerformLayout()
        CType(Me.foto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFacturaLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitPrefactura.Panel1.ResumeLayout(False)
        Me.splitPrefactura.Panel1.PerformLayout()
        Me.splitPrefactura.Panel2.ResumeLayout(False)
        Me.splitPrefactura.Panel2.PerformLayout()
        CType(Me.splitPrefactura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitPrefactura.ResumeLayout(False)
        Me.gbxPrefactura.ResumeLayout(False)
        Me.gbxPrefactura.PerformLayout()
        CType(Me.dgvPrefactura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPrefacturaLinea.ResumeLayout(False)
        Me.gbxPrefacturaLinea.PerformLayout()
        CType(Me.dgvPrefacturaLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsFacturas.ResumeLayout(False)
        Me.cmsFacturas.PerformLayout()
        Me.cmsFacturaLineas.ResumeLayout(False)
        Me.cmsFacturaLineas.PerformLayout()
        Me.cmsPrefactura.ResumeLayout(False)
        Me.cmsPrefactura.PerformLayout()
        Me.cmsPrefacturaLinea.ResumeLayout(False)
        Me.cmsPrefacturaLinea.PerformLayout()
        Me.tbpCuenta.ResumeLayout(False)
        Me.tbpCuenta.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tbpRecibos.ResumeLayout(False)
        Me.tbpRecibos.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.tsRecibo.ResumeLayout(False)
        Me.tsRecibo.PerformLayout()
        Me.splitRecibos.Panel1.ResumeLayout(False)
        Me.splitRecibos.Panel1.PerformLayout()
        Me.splitRecibos.Panel2.ResumeLayout(False)
        Me.splitRecibos.Panel2.PerformLayout()
        CType(Me.splitRecibos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitRecibos.ResumeLayout(False)
        Me.gbxRecibo.ResumeLayout(False)
        Me.gbxRecibo.PerformLayout()
        CType(Me.dgvRecibos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitReciboDetalle.Panel1.ResumeLayout(False)
        Me.splitReciboDetalle.Panel1.PerformLayout()
        Me.splitReciboDetalle.Panel2.ResumeLayout(False)
        Me.splitReciboDetalle.Panel2.PerformLayout()
        CType(Me.splitReciboDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitReciboDetalle.ResumeLayout(False)
        Me.gbxReciboLn.ResumeLayout(False)
        Me.gbxReciboLn.PerformLayout()
        CType(Me.dgvReciboLinea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxReciboPagos.ResumeLayout(False)
        Me.gbxReciboPagos.PerformLayout()
        CType(Me.dgvPagosRecibo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsRecibos.ResumeLayout(False)
        Me.cmsRecibos.PerformLayout()
        Me.cmsRemitos.ResumeLayout(False)
        Me.cmsRemitos.PerformLayout()
        Me.cmsReimprimirPresup.ResumeLayout(False)
        Me.cmsReimprimirPresup.PerformLayout()
        Me.tbpComunicaciones.ResumeLayout(False)
        Me.tbpComunicaciones.PerformLayout()
        Me.spcComunicaciones.Panel1.ResumeLayout(False)
        Me.spcComunicaciones.Panel1.PerformLayout()
        Me.spcComunicaciones.Panel2.ResumeLayout(False)
        Me.spcComunicaciones.Panel2.PerformLayout()
        CType(Me.spcComunicaciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcComunicaciones.ResumeLayout(False)
        CType(Me.pbxComAnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxComSig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvComunicacion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcDialogos.Panel1.ResumeLayout(False)
        Me.spcDialogos.Panel1.PerformLayout()
        Me.spcDialogos.Panel2.ResumeLayout(False)
        Me.spcDialogos.Panel2.PerformLayout()
        CType(Me.spcDialogos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcDialogos.ResumeLayout(False)
        Me.pnlDialogos.ResumeLayout(False)
        Me.pnlDialogos.PerformLayout()
        Me.pnlResponder.ResumeLayout(False)
        Me.pnlResponder.PerformLayout()
        CType(Me.pbxStar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxStar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxStar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxStar4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
