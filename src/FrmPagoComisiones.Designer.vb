<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPagoComisiones
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPagoComisiones))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvVentasFormasPago = New System.Windows.Forms.DataGridView()
        Me.colFormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotalFormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotalRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFPagoComisionProc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFPagoComisionImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFormaPagoId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.cbxSeleccionFecha = New System.Windows.Forms.ToolStripComboBox()
        Me.lblDesde = New System.Windows.Forms.ToolStripLabel()
        Me.lblHasta = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cbxVendedor = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cbxPeriodoComision = New System.Windows.Forms.ToolStripComboBox()
        Me.btnBuscar = New System.Windows.Forms.ToolStripButton()
        Me.dgvVentasCombo = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colComboComisionPorc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColComboComisionImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProductoId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvGastos = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsGasto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAgregarGasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuitarGasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnConfirmar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.splVentas = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFacturacionMovil = New System.Windows.Forms.Label()
        Me.lblFactMovilLeyenda = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTotalFacturado = New System.Windows.Forms.Label()
        Me.lblAnticiposAnteriores = New System.Windows.Forms.Label()
        Me.lbl = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTotalComisiones = New System.Windows.Forms.Label()
        Me.lblTotalGastos = New System.Windows.Forms.Label()
        Me.lblAnticipos = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTotalPago = New System.Windows.Forms.TextBox()
        Me.splPrincipal = New System.Windows.Forms.SplitContainer()
        Me.btnRecalcular = New System.Windows.Forms.Button()
        CType(Me.dgvVentasFormasPago, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvVentasCombo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvGastos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsGasto.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.splVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splVentas.Panel1.SuspendLayout()
        Me.splVentas.Panel2.SuspendLayout()
        Me.splVentas.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.splPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splPrincipal.Panel1.SuspendLayout()
        Me.splPrincipal.Panel2.SuspendLayout()
        Me.splPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvVentasFormasPago
        '
        Me.dgvVentasFormasPago.AllowUserToAddRows = False
        Me.dgvVentasFormasPago.AllowUserToDeleteRows = False
        Me.dgvVentasFormasPago.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvVentasFormasPago.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVentasFormasPago.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFormaPago, Me.colTotalFormaPago, Me.colTotalRef, Me.colTotal, Me.colFPagoComisionProc, Me.colFPagoComisionImp, Me.colFormaPagoId})
        Me.dgvVentasFormasPago.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvVentasFormasPago.Location = New System.Drawing.Point(0, 0)
        Me.dgvVentasFormasPago.Name = "dgvVentasFormasPago"
        Me.dgvVentasFormasPago.ReadOnly = True
        Me.dgvVentasFormasPago.RowHeadersVisible = False
        Me.dgvVentasFormasPago.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvVentasFormasPago.Size = New System.Drawing.Size(540, 245)
        Me.dgvVentasFormasPago.TabIndex = 0
        '
        'colFormaPago
        '
        Me.colFormaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colFormaPago.DataPropertyName = "descripcion"
        Me.colFormaPago.HeaderText = "Forma Pago"
        Me.colFormaPago.Name = "colFormaPago"
        Me.colFormaPago.ReadOnly = True
        Me.colFormaPago.Width = 89
        '
        'colTotalFormaPago
        '
        Me.colTotalFormaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colTotalFormaPago.DataPropertyName = "totalFpago"
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.colTotalFormaPago.DefaultCellStyle = DataGridViewCellStyle4
        Me.colTotalFormaPago.HeaderText = "Tot. F.Pago"
        Me.colTotalFormaPago.Name = "colTotalFormaPago"
        Me.colTotalFormaPago.ReadOnly = True
        Me.colTotalFormaPago.Width = 88
        '
        'colTotalRef
        '
        Me.colTotalRef.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colTotalRef.DataPropertyName = "totalRefinanciado"
        DataGridViewCellStyle5.Format = "C2"
        Me.colTotalRef.DefaultCellStyle = DataGridViewCellStyle5
        Me.colTotalRef.HeaderText = "Tot. Ref."
        Me.colTotalRef.Name = "colTotalRef"
        Me.colTotalRef.ReadOnly = True
        Me.colTotalRef.Width = 74
        '
        'colTotal
        '
        Me.colTotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colTotal.DataPropertyName = "totalAComisionar"
        DataGridViewCellStyle1.Format = "C2"
        Me.colTotal.DefaultCellStyle = DataGridViewCellStyle1
        Me.colTotal.HeaderText = "Total"
        Me.colTotal.Name = "colTotal"
        Me.colTotal.ReadOnly = True
        Me.colTotal.Width = 56
        '
        'colFPagoComisionProc
        '
        Me.colFPagoComisionProc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colFPagoComisionProc.DataPropertyName = "comisionPorcentaje"
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = "0,00"
        Me.colFPagoComisionProc.DefaultCellStyle = DataGridViewCellStyle2
        Me.colFPagoComisionProc.HeaderText = "C->%"
        Me.colFPagoComisionProc.Name = "colFPagoComisionProc"
        Me.colFPagoComisionProc.ReadOnly = True
        Me.colFPagoComisionProc.Width = 56
        '
        'colFPagoComisionImp
        '
        Me.colFPagoComisionImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colFPagoComisionImp.DataPropertyName = "comisionImporte"
        DataGridViewCellStyle3.Format = "C2"
        Me.colFPagoComisionImp.DefaultCellStyle = DataGridViewCellStyle3
        Me.colFPagoComisionImp.HeaderText = "C->$"
        Me.colFPagoComisionImp.Name = "colFPagoComisionImp"
        Me.colFPagoComisionImp.ReadOnly = True
        Me.colFPagoComisionImp.Width = 54
        '
        'colFormaPagoId
        '
        Me.colFormaPagoId.DataPropertyName = "ID"
        Me.colFormaPagoId.HeaderText = "forma_pago_id"
        Me.colFormaPagoId.Name = "colFormaPagoId"
        Me.colFormaPagoId.ReadOnly = True
        Me.colFormaPagoId.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cbxSeleccionFecha, Me.lblDesde, Me.lblHasta, Me.ToolStripSeparator1, Me.cbxVendedor, Me.ToolStripLabel1, Me.cbxPeriodoComision, Me.btnBuscar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(998, 33)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cbxSeleccionFecha
        '
        Me.cbxSeleccionFecha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSeleccionFecha.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxSeleccionFecha.Items.AddRange(New Object() {"Esta Semana", "La Semana Pasada", "Este Mes", "Este Año", "Personalizar..."})
        Me.cbxSeleccionFecha.Name = "cbxSeleccionFecha"
        Me.cbxSeleccionFecha.Size = New System.Drawing.Size(150, 33)
        '
        'lblDesde
        '
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(42, 30)
        Me.lblDesde.Text = "Desde:"
        '
        'lblHasta
        '
        Me.lblHasta.Margin = New System.Windows.Forms.Padding(5)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Size = New System.Drawing.Size(40, 23)
        Me.lblHasta.Text = "Hasta:"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(5)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'cbxVendedor
        '
        Me.cbxVendedor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbxVendedor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxVendedor.Margin = New System.Windows.Forms.Padding(5)
        Me.cbxVendedor.Name = "cbxVendedor"
        Me.cbxVendedor.Size = New System.Drawing.Size(250, 23)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(51, 30)
        Me.ToolStripLabel1.Text = "Período:"
        '
        'cbxPeriodoComision
        '
        Me.cbxPeriodoComision.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPeriodoComision.Name = "cbxPeriodoComision"
        Me.cbxPeriodoComision.Size = New System.Drawing.Size(121, 33)
        '
        'btnBuscar
        '
        Me.btnBuscar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBuscar.Margin = New System.Windows.Forms.Padding(5)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(23, 23)
        '
        'dgvVentasCombo
        '
        Me.dgvVentasCombo.AllowUserToAddRows = False
        Me.dgvVentasCombo.AllowUserToDeleteRows = False
        Me.dgvVentasCombo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvVentasCombo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVentasCombo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.colComboComisionPorc, Me.ColComboComisionImp, Me.colProductoId})
        Me.dgvVentasCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvVentasCombo.Location = New System.Drawing.Point(0, 0)
        Me.dgvVentasCombo.Name = "dgvVentasCombo"
        Me.dgvVentasCombo.ReadOnly = True
        Me.dgvVentasCombo.RowHeadersVisible = False
        Me.dgvVentasCombo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvVentasCombo.Size = New System.Drawing.Size(454, 245)
        Me.dgvVentasCombo.TabIndex = 4
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Combo"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 65
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "totalAComisionar"
        DataGridViewCellStyle8.Format = "C2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn2.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 56
        '
        'colComboComisionPorc
        '
        Me.colComboComisionPorc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colComboComisionPorc.DataPropertyName = "comisionPorcentaje"
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = "0,00"
        Me.colComboComisionPorc.DefaultCellStyle = DataGridViewCellStyle9
        Me.colComboComisionPorc.HeaderText = "C->%"
        Me.colComboComisionPorc.Name = "colComboComisionPorc"
        Me.colComboComisionPorc.ReadOnly = True
        Me.colComboComisionPorc.Width = 56
        '
        'ColComboComisionImp
        '
        Me.ColComboComisionImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ColComboComisionImp.DataPropertyName = "comisionImporte"
        DataGridViewCellStyle6.Format = "C2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.ColComboComisionImp.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColComboComisionImp.HeaderText = "C->$"
        Me.ColComboComisionImp.Name = "ColComboComisionImp"
        Me.ColComboComisionImp.ReadOnly = True
        Me.ColComboComisionImp.Width = 54
        '
        'colProductoId
        '
        Me.colProductoId.DataPropertyName = "ID"
        Me.colProductoId.HeaderText = "producto_id"
        Me.colProductoId.Name = "colProductoId"
        Me.colProductoId.ReadOnly = True
        Me.colProductoId.Visible = False
        '
        'dgvGastos
        '
        Me.dgvGastos.AllowUserToAddRows = False
        Me.dgvGastos.AllowUserToDeleteRows = False
        Me.dgvGastos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvGastos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGastos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.dgvGastos.ContextMenuStrip = Me.cmsGasto
        Me.dgvGastos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvGastos.Location = New System.Drawing.Point(0, 0)
        Me.dgvGastos.Name = "dgvGastos"
        Me.dgvGastos.ReadOnly = True
        Me.dgvGastos.RowHeadersVisible = False
        Me.dgvGastos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGastos.Size = New System.Drawing.Size(540, 150)
        Me.dgvGastos.TabIndex = 5
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Gasto"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "precio"
        DataGridViewCellStyle7.Format = "C2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn6.HeaderText = "Importe"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 67
        '
        'cmsGasto
        '
        Me.cmsGasto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregarGasto, Me.btnQuitarGasto})
        Me.cmsGasto.Name = "cmsGasto"
        Me.cmsGasto.Size = New System.Drawing.Size(150, 48)
        '
        'btnAgregarGasto
        '
        Me.btnAgregarGasto.Name = "btnAgregarGasto"
        Me.btnAgregarGasto.Size = New System.Drawing.Size(149, 22)
        Me.btnAgregarGasto.Text = "Agregar Gasto"
        '
        'btnQuitarGasto
        '
        Me.btnQuitarGasto.Name = "btnQuitarGasto"
        Me.btnQuitarGasto.Size = New System.Drawing.Size(149, 22)
        Me.btnQuitarGasto.Text = "Quitar Gasto"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancelar, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnConfirmar, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(813, 491)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 29)
        Me.TableLayoutPanel1.TabIndex = 172
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Location = New System.Drawing.Point(88, 3)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(79, 23)
        Me.btnCancelar.TabIndex = 18
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnConfirmar
        '
        Me.btnConfirmar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConfirmar.Enabled = False
        Me.btnConfirmar.Location = New System.Drawing.Point(3, 3)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(79, 23)
        Me.btnConfirmar.TabIndex = 17
        Me.btnConfirmar.Text = "Confirmar"
        Me.btnConfirmar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(275, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 46)
        Me.Label1.TabIndex = 173
        Me.Label1.Text = "Anticipos"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splVentas
        '
        Me.splVentas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splVentas.Location = New System.Drawing.Point(0, 0)
        Me.splVentas.Name = "splVentas"
        '
        'splVentas.Panel1
        '
        Me.splVentas.Panel1.Controls.Add(Me.dgvVentasFormasPago)
        '
        'splVentas.Panel2
        '
        Me.splVentas.Panel2.Controls.Add(Me.dgvVentasCombo)
        Me.splVentas.Size = New System.Drawing.Size(998, 245)
        Me.splVentas.SplitterDistance = 540
        Me.splVentas.TabIndex = 175
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvGastos)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer1.Size = New System.Drawing.Size(998, 150)
        Me.SplitContainer1.SplitterDistance = 540
        Me.SplitContainer1.TabIndex = 176
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblFacturacionMovil, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblFactMovilLeyenda, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblTotalFacturado, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblAnticiposAnteriores, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lbl, 2, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(454, 150)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'lblFacturacionMovil
        '
        Me.lblFacturacionMovil.AutoSize = True
        Me.lblFacturacionMovil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFacturacionMovil.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFacturacionMovil.Location = New System.Drawing.Point(184, 100)
        Me.lblFacturacionMovil.Name = "lblFacturacionMovil"
        Me.lblFacturacionMovil.Size = New System.Drawing.Size(152, 50)
        Me.lblFacturacionMovil.TabIndex = 180
        Me.lblFacturacionMovil.Text = "Anticipos Anteriores"
        Me.lblFacturacionMovil.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFactMovilLeyenda
        '
        Me.lblFactMovilLeyenda.AutoSize = True
        Me.lblFactMovilLeyenda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFactMovilLeyenda.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFactMovilLeyenda.Location = New System.Drawing.Point(184, 0)
        Me.lblFactMovilLeyenda.Name = "lblFactMovilLeyenda"
        Me.lblFactMovilLeyenda.Size = New System.Drawing.Size(152, 100)
        Me.lblFactMovilLeyenda.TabIndex = 180
        Me.lblFactMovilLeyenda.Text = "Facturación Móvil"
        Me.lblFactMovilLeyenda.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(175, 100)
        Me.Label5.TabIndex = 175
        Me.Label5.Text = "Facturación Vendedor"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTotalFacturado
        '
        Me.lblTotalFacturado.AutoSize = True
        Me.lblTotalFacturado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalFacturado.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFacturado.Location = New System.Drawing.Point(3, 100)
        Me.lblTotalFacturado.Name = "lblTotalFacturado"
        Me.lblTotalFacturado.Size = New System.Drawing.Size(175, 50)
        Me.lblTotalFacturado.TabIndex = 174
        Me.lblTotalFacturado.Text = "total facturado"
        Me.lblTotalFacturado.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAnticiposAnteriores
        '
        Me.lblAnticiposAnteriores.AutoSize = True
        Me.lblAnticiposAnteriores.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAnticiposAnteriores.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnticiposAnteriores.Location = New System.Drawing.Point(342, 100)
        Me.lblAnticiposAnteriores.Name = "lblAnticiposAnteriores"
        Me.lblAnticiposAnteriores.Size = New System.Drawing.Size(109, 50)
        Me.lblAnticiposAnteriores.TabIndex = 175
        Me.lblAnticiposAnteriores.Text = "anticipos ant"
        Me.lblAnticiposAnteriores.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl.Location = New System.Drawing.Point(342, 0)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(109, 100)
        Me.lbl.TabIndex = 173
        Me.lbl.Text = "Anticipos Anteriores"
        Me.lbl.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.675!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.665!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.665!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.665!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.665!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalComisiones, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalGastos, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAnticipos, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotal, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTotalPago, 4, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 441)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 59.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 41.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(684, 79)
        Me.TableLayoutPanel2.TabIndex = 177
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 46)
        Me.Label2.TabIndex = 174
        Me.Label2.Text = "Total Comisiones"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(139, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 46)
        Me.Label3.TabIndex = 173
        Me.Label3.Text = "Total Gastos"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalComisiones
        '
        Me.lblTotalComisiones.AutoSize = True
        Me.lblTotalComisiones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalComisiones.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalComisiones.Location = New System.Drawing.Point(3, 46)
        Me.lblTotalComisiones.Name = "lblTotalComisiones"
        Me.lblTotalComisiones.Size = New System.Drawing.Size(130, 33)
        Me.lblTotalComisiones.TabIndex = 175
        Me.lblTotalComisiones.Text = "Label5"
        Me.lblTotalComisiones.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalGastos
        '
        Me.lblTotalGastos.AutoSize = True
        Me.lblTotalGastos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalGastos.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalGastos.Location = New System.Drawing.Point(139, 46)
        Me.lblTotalGastos.Name = "lblTotalGastos"
        Me.lblTotalGastos.Size = New System.Drawing.Size(130, 33)
        Me.lblTotalGastos.TabIndex = 175
        Me.lblTotalGastos.Text = "Label5"
        Me.lblTotalGastos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnticipos
        '
        Me.lblAnticipos.AutoSize = True
        Me.lblAnticipos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAnticipos.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnticipos.Location = New System.Drawing.Point(275, 46)
        Me.lblAnticipos.Name = "lblAnticipos"
        Me.lblAnticipos.Size = New System.Drawing.Size(130, 33)
        Me.lblAnticipos.TabIndex = 175
        Me.lblAnticipos.Text = "Label5"
        Me.lblAnticipos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(411, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 46)
        Me.Label4.TabIndex = 175
        Me.Label4.Text = "Total"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(411, 46)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(130, 33)
        Me.lblTotal.TabIndex = 175
        Me.lblTotal.Text = "Total"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(547, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(134, 46)
        Me.Label6.TabIndex = 175
        Me.Label6.Text = "A Pagar"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTotalPago
        '
        Me.txtTotalPago.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTotalPago.Location = New System.Drawing.Point(547, 49)
        Me.txtTotalPago.Name = "txtTotalPago"
        Me.txtTotalPago.Size = New System.Drawing.Size(134, 20)
        Me.txtTotalPago.TabIndex = 176
        '
        'splPrincipal
        '
        Me.splPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splPrincipal.Location = New System.Drawing.Point(0, 36)
        Me.splPrincipal.Name = "splPrincipal"
        Me.splPrincipal.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splPrincipal.Panel1
        '
        Me.splPrincipal.Panel1.Controls.Add(Me.splVentas)
        '
        'splPrincipal.Panel2
        '
        Me.splPrincipal.Panel2.Controls.Add(Me.SplitContainer1)
        Me.splPrincipal.Size = New System.Drawing.Size(998, 399)
        Me.splPrincipal.SplitterDistance = 245
        Me.splPrincipal.TabIndex = 178
        '
        'btnRecalcular
        '
        Me.btnRecalcular.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRecalcular.Image = CType(resources.GetObject("btnRecalcular.Image"), System.Drawing.Image)
        Me.btnRecalcular.Location = New System.Drawing.Point(702, 490)
        Me.btnRecalcular.Name = "btnRecalcular"
        Me.btnRecalcular.Size = New System.Drawing.Size(31, 20)
        Me.btnRecalcular.TabIndex = 179
        Me.btnRecalcular.UseVisualStyleBackColor = True
        '
        'FrmPagoComisiones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(998, 532)
        Me.Controls.Add(Me.btnRecalcular)
        Me.Controls.Add(Me.splPrincipal)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "FrmPagoComisiones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pago Comisiones Vendedores"
        CType(Me.dgvVentasFormasPago, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvVentasCombo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvGastos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsGasto.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.splVentas.Panel1.ResumeLayout(False)
        Me.splVentas.Panel2.ResumeLayout(False)
        CType(Me.splVentas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splVentas.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.splPrincipal.Panel1.ResumeLayout(False)
        Me.splPrincipal.Panel2.ResumeLayout(False)
        CType(Me.splPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splPrincipal.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvVentasFormasPago As DataGridView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents lblDesde As ToolStripLabel
    Friend WithEvents lblHasta As ToolStripLabel
    Friend WithEvents btnBuscar As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents cbxVendedor As ToolStripComboBox
    Friend WithEvents dgvVentasCombo As DataGridView
    Friend WithEvents dgvGastos As DataGridView
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnCancelar As Button
    Friend WithEvents btnConfirmar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents splVentas As SplitContainer
    Friend WithEvents cmsGasto As ContextMenuStrip
    Friend WithEvents btnAgregarGasto As ToolStripMenuItem
    Friend WithEvents btnQuitarGasto As ToolStripMenuItem
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents cbxSeleccionFecha As ToolStripComboBox
    Friend WithEvents colFormaPago As DataGridViewTextBoxColumn
    Friend WithEvents colTotalFormaPago As DataGridViewTextBoxColumn
    Friend WithEvents colTotalRef As DataGridViewTextBoxColumn
    Friend WithEvents colTotal As DataGridViewTextBoxColumn
    Friend WithEvents colFPagoComisionProc As DataGridViewTextBoxColumn
    Friend WithEvents colFPagoComisionImp As DataGridViewTextBoxColumn
    Friend WithEvents colFormaPagoId As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents colComboComisionPorc As DataGridViewTextBoxColumn
    Friend WithEvents ColComboComisionImp As DataGridViewTextBoxColumn
    Friend WithEvents colProductoId As DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lbl As Label
    Friend WithEvents lblTotalComisiones As Label
    Friend WithEvents lblTotalGastos As Label
    Friend WithEvents lblAnticipos As Label
    Friend WithEvents splPrincipal As SplitContainer
    Friend WithEvents Label4 As Label
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents cbxPeriodoComision As ToolStripComboBox
    Friend WithEvents txtTotalPago As TextBox
    Friend WithEvents btnRecalcular As Button
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents Label6 As Label
    Friend WithEvents lblTotal As Label
    Friend WithEvents lblAnticiposAnteriores As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents lblTotalFacturado As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblFacturacionMovil As Label
    Friend WithEvents lblFactMovilLeyenda As Label
End Class
