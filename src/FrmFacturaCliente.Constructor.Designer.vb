Partial Class FrmFacturaCliente
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Cls = New ClsFacturaVta()
        bgsPagos = New BindingSource()
        ClsCob = New modTesoreria.ClsCobranzas()
        ClienteMayorista = False
        Redondeo = False
        soloPagos = False
        DlgVerAgrupacion = New modStock.DlgProductoStkDetalle(True, 0, False)
        cerrarPantalla = False
        filtrarPermisoDeposito = False
        permisoDeposito = modEntities.ClsEnumerados.PermisoDeposito.Todos
        InitializeComponent()
    End Sub

    Friend WithEvents lblTotalCuotas As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtLegajo As TextBox
    Friend WithEvents btnRefinanciacion As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents cbxDeposito As ComboBox
    Friend WithEvents btnModificarCliente As Button
    Friend WithEvents cbxFormaPago As ComboBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btnModificarPrecio As ToolStripMenuItem
    Friend WithEvents formapagoDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents ImportePesos As DataGridViewTextBoxColumn
    Friend WithEvents colVto As DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents loteDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents cuponDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents Conciliado As DataGridViewTextBoxColumn
    Friend WithEvents btnEliminarTodaLinea As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents lblError As Label
    Friend WithEvents btnDetalleCombo As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents btnUbicacion As Button
    Friend WithEvents pnlCuotas As Panel
    Friend WithEvents btnAddPago As Button
    Friend WithEvents nudCuotas As NumericUpDown
    Friend WithEvents Label11 As Label
    Friend WithEvents txtMonto As TextBox
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents btnVerAgrupacion As ToolStripMenuItem
    Friend WithEvents btnBuscarStockActual As ToolStripMenuItem
    Friend WithEvents ucBuscador As modTesoreria.GridFinder
    Friend WithEvents txtMontoMoneda As TextBox
    Friend WithEvents lblImporteMoneda As Label
    Friend WithEvents lblImporte As Label
    Friend WithEvents chkRetiroPosterior As CheckBox
    Friend WithEvents colCantidad As DataGridViewTextBoxColumn
    Friend WithEvents codBarra As DataGridViewTextBoxColumn
    Friend WithEvents colProdStkIds As DataGridViewTextBoxColumn
    Friend WithEvents descripcion As DataGridViewTextBoxColumn
    Friend WithEvents Precio As DataGridViewTextBoxColumn
    Friend WithEvents bonificacion As DataGridViewTextBoxColumn
    Friend WithEvents IVA As DataGridViewTextBoxColumn
    Friend WithEvents SubTotal As DataGridViewTextBoxColumn
    Friend WithEvents coldeposito As DataGridViewTextBoxColumn
    Friend WithEvents colDepositoOriginal As DataGridViewTextBoxColumn
    Friend WithEvents producto_id As DataGridViewTextBoxColumn
    Friend WithEvents trabajo_orden_id As DataGridViewTextBoxColumn
    Friend WithEvents promocion_linea_id As DataGridViewTextBoxColumn
    Friend WithEvents producto As DataGridViewTextBoxColumn
    Friend WithEvents v_deposito_id As DataGridViewTextBoxColumn
    Friend WithEvents colLstLineas As DataGridViewTextBoxColumn
End Class
