<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReposicion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmReposicion))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnConfirmar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.gbProducto = New System.Windows.Forms.GroupBox()
        Me.chkBuscarID = New System.Windows.Forms.CheckBox()
        Me.chkOrdenarDescendente = New System.Windows.Forms.CheckBox()
        Me.btnBuscarProducto = New System.Windows.Forms.Button()
        Me.dgvProductos = New System.Windows.Forms.DataGridView()
        Me.colEnStock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.v_cod_bar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DepositoDestinoColumnDgv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCosto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProdId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsLineas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitarLinea = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnVerAgrupacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBuscarStockActual = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxOrigen = New System.Windows.Forms.GroupBox()
        Me.lblDepositoOrigen = New System.Windows.Forms.Label()
        Me.btnBuscarDepositoOrigen = New System.Windows.Forms.Button()
        Me.cbxSectorOrigen = New System.Windows.Forms.ComboBox()
        Me.lblTotalProd = New System.Windows.Forms.Label()
        Me.lblValorRemito = New System.Windows.Forms.Label()
        Me.gbxDestino = New System.Windows.Forms.GroupBox()
        Me.lblDepositoDestino = New System.Windows.Forms.Label()
        Me.btnBuscarDepositoDestino = New System.Windows.Forms.Button()
        Me.cbxSectorDestino = New System.Windows.Forms.ComboBox()
        Me.lblNroReposicion = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ucBuscador = New modTesoreria.GridFinder()
        Me.lblObservaciones = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.gbProducto.SuspendLayout()
        CType(Me.dgvProductos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsLineas.SuspendLayout()
        Me.gbxOrigen.SuspendLayout()
        Me.gbxDestino.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnConfirmar
        '
        Me.btnConfirmar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConfirmar.Location = New System.Drawing.Point(448, 578)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(87, 23)
        Me.btnConfirmar.TabIndex = 3
        Me.btnConfirmar.Text = "Confirmar"
        Me.btnConfirmar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Location = New System.Drawing.Point(541, 578)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(87, 23)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'txtBuscar
        '
        Me.txtBuscar.Location = New System.Drawing.Point(64, 13)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(327, 21)
        Me.txtBuscar.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(7, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 153
        Me.Label13.Text = "Buscar:"
        '
        'gbProducto
        '
        Me.gbProducto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbProducto.Controls.Add(Me.chkBuscarID)
        Me.gbProducto.Controls.Add(Me.chkOrdenarDescendente)
        Me.gbProducto.Controls.Add(Me.btnBuscarProducto)
        Me.gbProducto.Controls.Add(Me.txtBuscar)
        Me.gbProducto.Controls.Add(Me.Label13)
        Me.gbProducto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbProducto.Location = New System.Drawing.Point(3, 125)
        Me.gbProducto.Name = "gbProducto"
        Me.gbProducto.Size = New System.Drawing.Size(636, 41)
        Me.gbProducto.TabIndex = 2
        Me.gbProducto.TabStop = False
        Me.gbProducto.Text = "Producto"
        '
        'chkBuscarID
        '
        Me.chkBuscarID.AutoSize = True
        Me.chkBuscarID.Checked = True
        Me.chkBuscarID.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBuscarID.Location = New System.Drawing.Point(428, 15)
        Me.chkBuscarID.Name = "chkBuscarID"
        Me.chkBuscarID.Size = New System.Drawing.Size(83, 17)
        Me.chkBuscarID.TabIndex = 154
        Me.chkBuscarID.Text = "Buscar ID"
        Me.chkBuscarID.UseVisualStyleBackColor = True
        '
        'chkOrdenarDescendente
        '
        Me.chkOrdenarDescendente.AutoSize = True
        Me.chkOrdenarDescendente.Location = New System.Drawing.Point(519, 15)
        Me.chkOrdenarDescendente.Name = "chkOrdenarDescendente"
        Me.chkOrdenarDescendente.Size = New System.Drawing.Size(109, 17)
        Me.chkOrdenarDescendente.TabIndex = 154
        Me.chkOrdenarDescendente.Text = "Ordenar Desc."
        Me.chkOrdenarDescendente.UseVisualStyleBackColor = True
        '
        'btnBuscarProducto
        '
        Me.btnBuscarProducto.Enabled = False
        Me.btnBuscarProducto.ForeColor = System.Drawing.Color.Black
        Me.btnBuscarProducto.Image = CType(resources.GetObject("btnBuscarProducto.Image"), System.Drawing.Image)
        Me.btnBuscarProducto.Location = New System.Drawing.Point(397, 11)
        Me.btnBuscarProducto.Name = "btnBuscarProducto"
        Me.btnBuscarProducto.Size = New System.Drawing.Size(24, 24)
        Me.btnBuscarProducto.TabIndex = 1
        Me.btnBuscarProducto.UseVisualStyleBackColor = True
        '
        'dgvProductos
        '
        Me.dgvProductos.AllowUserToAddRows = False
        Me.dgvProductos.AllowUserToDeleteRows = False
        Me.dgvProductos.AllowUserToOrderColumns = True
        Me.dgvProductos.AllowUserToResizeRows = False
        Me.dgvProductos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvProductos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.dgvProductos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Verdana", 8.25!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvProductos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvProductos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colEnStock, Me.colCantidad, Me.Descripcion, Me.v_cod_bar, Me.DepositoDestinoColumnDgv, Me.colCosto, Me.colProdId})
        Me.dgvProductos.ContextMenuStrip = Me.cmsLineas
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvProductos.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvProductos.Location = New System.Drawing.Point(3, 175)
        Me.dgvProductos.Name = "dgvProductos"
        Me.dgvProductos.ReadOnly = True
        Me.dgvProductos.RowHeadersVisible = False
        Me.dgvProductos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProductos.Size = New System.Drawing.Size(636, 301)
        Me.dgvProductos.TabIndex = 3
        '
        'colEnStock
        '
        Me.colEnStock.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colEnStock.DataPropertyName = "v_stock"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colEnStock.DefaultCellStyle = DataGridViewCellStyle2
        Me.colEnStock.HeaderText = "Stock"
        Me.colEnStock.Name = "colEnStock"
        Me.colEnStock.ReadOnly = True
        Me.colEnStock.Width = 64
        '
        'colCantidad
        '
        Me.colCantidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCantidad.DataPropertyName = "cantidad"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colCantidad.DefaultCellStyle = DataGridViewCellStyle3
        Me.colCantidad.HeaderText = "Cant"
        Me.colCantidad.Name = "colCantidad"
        Me.colCantidad.ReadOnly = True
        Me.colCantidad.Width = 59
        '
        'Descripcion
        '
        Me.Descripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Descripcion.DataPropertyName = "descripcion"
        Me.Descripcion.HeaderText = "Producto"
        Me.Descripcion.Name = "Descripcion"
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 82
        '
        'v_cod_bar
        '
        Me.v_cod_bar.DataPropertyName = "cod_bar"
        Me.v_cod_bar.HeaderText = "Cod. Barras"
        Me.v_cod_bar.Name = "v_cod_bar"
        Me.v_cod_bar.ReadOnly = True
        Me.v_cod_bar.Width = 120
        '
        'DepositoDestinoColumnDgv
        '
        Me.DepositoDestinoColumnDgv.DataPropertyName = "v_Deposito"
        Me.DepositoDestinoColumnDgv.HeaderText = "Deposito Origen"
        Me.DepositoDestinoColumnDgv.Name = "DepositoDestinoColumnDgv"
        Me.DepositoDestinoColumnDgv.ReadOnly = True
        Me.DepositoDestinoColumnDgv.Width = 130
        '
        'colCosto
        '
        Me.colCosto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCosto.DataPropertyName = "v_PrecioPublico"
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.colCosto.DefaultCellStyle = DataGridViewCellStyle4
        Me.colCosto.HeaderText = "Precio"
        Me.colCosto.Name = "colCosto"
        Me.colCosto.ReadOnly = True
        Me.colCosto.Width = 67
        '
        'colProdId
        '
        Me.colProdId.DataPropertyName = "producto_id"
        Me.colProdId.HeaderText = "producto_id"
        Me.colProdId.Name = "colProdId"
        Me.colProdId.ReadOnly = True
        Me.colProdId.Visible = False
        '
        'cmsLineas
        '
        Me.cmsLineas.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsLineas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuitarLinea, Me.btnVerAgrupacion, Me.btnBuscarStockActual})
        Me.cmsLineas.Name = "ContextMenuStrip1"
        Me.cmsLineas.Size = New System.Drawing.Size(183, 82)
        '
        'btnQuitarLinea
        '
        Me.btnQuitarLinea.Image = CType(resources.GetObject("btnQuitarLinea.Image"), System.Drawing.Image)
        Me.btnQuitarLinea.Name = "btnQuitarLinea"
        Me.btnQuitarLinea.Size = New System.Drawing.Size(182, 26)
        Me.btnQuitarLinea.Text = "Quitar"
        '
        'btnVerAgrupacion
        '
        Me.btnVerAgrupacion.Image = CType(resources.GetObject("btnVerAgrupacion.Image"), System.Drawing.Image)
        Me.btnVerAgrupacion.Name = "btnVerAgrupacion"
        Me.btnVerAgrupacion.Size = New System.Drawing.Size(182, 26)
        Me.btnVerAgrupacion.Text = "Ver Agrupación"
        '
        'btnBuscarStockActual
        '
        Me.btnBuscarStockActual.Name = "btnBuscarStockActual"
        Me.btnBuscarStockActual.Size = New System.Drawing.Size(182, 26)
        Me.btnBuscarStockActual.Text = "Buscar Stock Actual"
        '
        'gbxOrigen
        '
        Me.gbxOrigen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxOrigen.Controls.Add(Me.lblDepositoOrigen)
        Me.gbxOrigen.Controls.Add(Me.btnBuscarDepositoOrigen)
        Me.gbxOrigen.Controls.Add(Me.cbxSectorOrigen)
        Me.gbxOrigen.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.gbxOrigen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxOrigen.Location = New System.Drawing.Point(3, 35)
        Me.gbxOrigen.Name = "gbxOrigen"
        Me.gbxOrigen.Size = New System.Drawing.Size(305, 84)
        Me.gbxOrigen.TabIndex = 0
        Me.gbxOrigen.TabStop = False
        Me.gbxOrigen.Text = "Depósito Origen"
        '
        'lblDepositoOrigen
        '
        Me.lblDepositoOrigen.AutoSize = True
        Me.lblDepositoOrigen.BackColor = System.Drawing.Color.Transparent
        Me.lblDepositoOrigen.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepositoOrigen.ForeColor = System.Drawing.Color.White
        Me.lblDepositoOrigen.Location = New System.Drawing.Point(9, 53)
        Me.lblDepositoOrigen.Name = "lblDepositoOrigen"
        Me.lblDepositoOrigen.Size = New System.Drawing.Size(142, 16)
        Me.lblDepositoOrigen.TabIndex = 1
        Me.lblDepositoOrigen.Text = "Seleccione el Origen"
        '
        'btnBuscarDepositoOrigen
        '
        Me.btnBuscarDepositoOrigen.ForeColor = System.Drawing.Color.Black
        Me.btnBuscarDepositoOrigen.Image = CType(resources.GetObject("btnBuscarDepositoOrigen.Image"), System.Drawing.Image)
        Me.btnBuscarDepositoOrigen.Location = New System.Drawing.Point(275, 49)
        Me.btnBuscarDepositoOrigen.Name = "btnBuscarDepositoOrigen"
        Me.btnBuscarDepositoOrigen.Size = New System.Drawing.Size(24, 24)
        Me.btnBuscarDepositoOrigen.TabIndex = 2
        Me.btnBuscarDepositoOrigen.UseVisualStyleBackColor = True
        '
        'cbxSectorOrigen
        '
        Me.cbxSectorOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSectorOrigen.FormattingEnabled = True
        Me.cbxSectorOrigen.Location = New System.Drawing.Point(11, 20)
        Me.cbxSectorOrigen.Name = "cbxSectorOrigen"
        Me.cbxSectorOrigen.Size = New System.Drawing.Size(288, 21)
        Me.cbxSectorOrigen.TabIndex = 0
        '
        'lblTotalProd
        '
        Me.lblTotalProd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalProd.AutoSize = True
        Me.lblTotalProd.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalProd.ForeColor = System.Drawing.Color.Transparent
        Me.lblTotalProd.Location = New System.Drawing.Point(18, 552)
        Me.lblTotalProd.Name = "lblTotalProd"
        Me.lblTotalProd.Size = New System.Drawing.Size(147, 16)
        Me.lblTotalProd.TabIndex = 169
        Me.lblTotalProd.Text = "Cant.Productos: 25"
        '
        'lblValorRemito
        '
        Me.lblValorRemito.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblValorRemito.AutoSize = True
        Me.lblValorRemito.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorRemito.ForeColor = System.Drawing.Color.Transparent
        Me.lblValorRemito.Location = New System.Drawing.Point(18, 578)
        Me.lblValorRemito.Name = "lblValorRemito"
        Me.lblValorRemito.Size = New System.Drawing.Size(145, 16)
        Me.lblValorRemito.TabIndex = 170
        Me.lblValorRemito.Text = "Valor Total: 250,15"
        '
        'gbxDestino
        '
        Me.gbxDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDestino.Controls.Add(Me.lblDepositoDestino)
        Me.gbxDestino.Controls.Add(Me.btnBuscarDepositoDestino)
        Me.gbxDestino.Controls.Add(Me.cbxSectorDestino)
        Me.gbxDestino.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.gbxDestino.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxDestino.Location = New System.Drawing.Point(314, 35)
        Me.gbxDestino.Name = "gbxDestino"
        Me.gbxDestino.Size = New System.Drawing.Size(325, 84)
        Me.gbxDestino.TabIndex = 1
        Me.gbxDestino.TabStop = False
        Me.gbxDestino.Text = "Depósito Destino"
        '
        'lblDepositoDestino
        '
        Me.lblDepositoDestino.AutoSize = True
        Me.lblDepositoDestino.BackColor = System.Drawing.Color.Transparent
        Me.lblDepositoDestino.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepositoDestino.ForeColor = System.Drawing.Color.White
        Me.lblDepositoDestino.Location = New System.Drawing.Point(12, 53)
        Me.lblDepositoDestino.Name = "lblDepositoDestino"
        Me.lblDepositoDestino.Size = New System.Drawing.Size(149, 16)
        Me.lblDepositoDestino.TabIndex = 1
        Me.lblDepositoDestino.Text = "Seleccione el Destino"
        '
        'btnBuscarDepositoDestino
        '
        Me.btnBuscarDepositoDestino.ForeColor = System.Drawing.Color.Black
        Me.btnBuscarDepositoDestino.Image = CType(resources.GetObject("btnBuscarDepositoDestino.Image"), System.Drawing.Image)
        Me.btnBuscarDepositoDestino.Location = New System.Drawing.Point(290, 49)
        Me.btnBuscarDepositoDestino.Name = "btnBuscarDepositoDestino"
        Me.btnBuscarDepositoDestino.Size = New System.Drawing.Size(24, 24)
        Me.btnBuscarDepositoDestino.TabIndex = 2
        Me.btnBuscarDepositoDestino.UseVisualStyleBackColor = True
        '
        'cbxSectorDestino
        '
        Me.cbxSectorDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSectorDestino.FormattingEnabled = True
        Me.cbxSectorDestino.Location = New System.Drawing.Point(6, 20)
        Me.cbxSectorDestino.Name = "cbxSectorDestino"
        Me.cbxSectorDestino.Size = New System.Drawing.Size(308, 21)
        Me.cbxSectorDestino.TabIndex = 0
        '
        'lblNroReposicion
        '
        Me.lblNroReposicion.AutoSize = True
        Me.lblNroReposicion.BackColor = System.Drawing.Color.Transparent
        Me.lblNroReposicion.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNroReposicion.ForeColor = System.Drawing.Color.White
        Me.lblNroReposicion.Location = New System.Drawing.Point(54, 9)
        Me.lblNroReposicion.Name = "lblNroReposicion"
        Me.lblNroReposicion.Size = New System.Drawing.Size(111, 16)
        Me.lblNroReposicion.TabIndex = 176
        Me.lblNroReposicion.Text = "0001-00000001"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(16, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 13)
        Me.Label6.TabIndex = 174
        Me.Label6.Text = "Nro.:"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(262, 571)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 23)
        Me.Button1.TabIndex = 177
        Me.Button1.Text = "tar"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ucBuscador
        '
        Me.ucBuscador.Location = New System.Drawing.Point(152, 152)
        Me.ucBuscador.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucBuscador.Name = "ucBuscador"
        Me.ucBuscador.Size = New System.Drawing.Size(164, 67)
        Me.ucBuscador.TabIndex = 178
        '
        'lblObservaciones
        '
        Me.lblObservaciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblObservaciones.AutoSize = True
        Me.lblObservaciones.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObservaciones.ForeColor = System.Drawing.Color.Transparent
        Me.lblObservaciones.Location = New System.Drawing.Point(18, 515)
        Me.lblObservaciones.Name = "lblObservaciones"
        Me.lblObservaciones.Size = New System.Drawing.Size(121, 16)
        Me.lblObservaciones.TabIndex = 179
        Me.lblObservaciones.Text = "Observaciones:"
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObservaciones.Location = New System.Drawing.Point(145, 503)
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(494, 41)
        Me.txtObservaciones.TabIndex = 180
        '
        'FrmReposicion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(644, 609)
        Me.Controls.Add(Me.txtObservaciones)
        Me.Controls.Add(Me.lblObservaciones)
        Me.Controls.Add(Me.ucBuscador)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblNroReposicion)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.gbxDestino)
        Me.Controls.Add(Me.lblValorRemito)
        Me.Controls.Add(Me.lblTotalProd)
        Me.Controls.Add(Me.btnConfirmar)
        Me.Controls.Add(Me.dgvProductos)
        Me.Controls.Add(Me.gbxOrigen)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.gbProducto)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(660, 606)
        Me.Name = "FrmReposicion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reposición"
        Me.gbProducto.ResumeLayout(False)
        Me.gbProducto.PerformLayout()
        CType(Me.dgvProductos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsLineas.ResumeLayout(False)
        Me.gbxOrigen.ResumeLayout(False)
        Me.gbxOrigen.PerformLayout()
        Me.gbxDestino.ResumeLayout(False)
        Me.gbxDestino.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnConfirmar As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents txtBuscar As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents gbProducto As GroupBox
    Friend WithEvents btnBuscarProducto As Button
    Friend WithEvents dgvProductos As DataGridView
    Friend WithEvents cmsLineas As ContextMenuStrip
    Friend WithEvents btnQuitarLinea As ToolStripMenuItem
    Friend WithEvents gbxOrigen As GroupBox
    Friend WithEvents lblValorRemito As Label
    Friend WithEvents lblTotalProd As Label
    Friend WithEvents cbxSectorOrigen As ComboBox
    Friend WithEvents gbxDestino As GroupBox
    Friend WithEvents cbxSectorDestino As ComboBox
    Friend WithEvents lblNroReposicion As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents lblDepositoOrigen As Label
    Friend WithEvents btnBuscarDepositoOrigen As Button
    Friend WithEvents lblDepositoDestino As Label
    Friend WithEvents btnBuscarDepositoDestino As Button
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents btnVerAgrupacion As ToolStripMenuItem
    Friend WithEvents btnBuscarStockActual As ToolStripMenuItem
    Friend WithEvents ucBuscador As modTesoreria.GridFinder
    Friend WithEvents colEnStock As DataGridViewTextBoxColumn
    Friend WithEvents colCantidad As DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As DataGridViewTextBoxColumn
    Friend WithEvents v_cod_bar As DataGridViewTextBoxColumn
    Friend WithEvents DepositoDestinoColumnDgv As DataGridViewTextBoxColumn
    Friend WithEvents colCosto As DataGridViewTextBoxColumn
    Friend WithEvents colProdId As DataGridViewTextBoxColumn
    Friend WithEvents txtObservaciones As TextBox
    Friend WithEvents lblObservaciones As Label
    Friend WithEvents chkOrdenarDescendente As CheckBox
    Friend WithEvents chkBuscarID As CheckBox
End Class
