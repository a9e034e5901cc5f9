<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgMovimiento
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgMovimiento))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvMovimientos = New System.Windows.Forms.DataGridView()
        Me.colCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFechaHora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEstado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMotivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProducto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDeposito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnVerRemito = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnVerAgrupacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxCriterios = New System.Windows.Forms.ComboBox()
        Me.gbxFiltros = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblStock = New System.Windows.Forms.Label()
        Me.lblEgreso = New System.Windows.Forms.Label()
        Me.lblIngreso = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgvCriteriosBusqueda = New System.Windows.Forms.DataGridView()
        Me.colCriterio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBtnRem = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.btnAddCriterio = New System.Windows.Forms.Button()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.txtFiltrarResultados = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        CType(Me.dgvMovimientos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.gbxFiltros.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvCriteriosBusqueda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvMovimientos
        '
        Me.dgvMovimientos.AllowUserToAddRows = False
        Me.dgvMovimientos.AllowUserToDeleteRows = False
        Me.dgvMovimientos.AllowUserToOrderColumns = True
        Me.dgvMovimientos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMovimientos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.dgvMovimientos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvMovimientos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMovimientos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCantidad, Me.colFechaHora, Me.colEstado, Me.colMotivo, Me.colUsuario, Me.colProducto, Me.colDeposito})
        Me.dgvMovimientos.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(156, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(36, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(105, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMovimientos.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMovimientos.Location = New System.Drawing.Point(10, 33)
        Me.dgvMovimientos.Name = "dgvMovimientos"
        Me.dgvMovimientos.ReadOnly = True
        Me.dgvMovimientos.RowHeadersVisible = False
        Me.dgvMovimientos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMovimientos.Size = New System.Drawing.Size(771, 339)
        Me.dgvMovimientos.TabIndex = 1
        '
        'colCantidad
        '
        Me.colCantidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCantidad.DataPropertyName = "cantidad"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colCantidad.DefaultCellStyle = DataGridViewCellStyle1
        Me.colCantidad.HeaderText = "#"
        Me.colCantidad.Name = "colCantidad"
        Me.colCantidad.ReadOnly = True
        Me.colCantidad.Width = 41
        '
        'colFechaHora
        '
        Me.colFechaHora.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colFechaHora.DataPropertyName = "fechahora"
        Me.colFechaHora.HeaderText = "Fecha Hora"
        Me.colFechaHora.Name = "colFechaHora"
        Me.colFechaHora.ReadOnly = True
        Me.colFechaHora.Width = 96
        '
        'colEstado
        '
        Me.colEstado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colEstado.DataPropertyName = "vEstadoNombre"
        Me.colEstado.HeaderText = "Estado"
        Me.colEstado.Name = "colEstado"
        Me.colEstado.ReadOnly = True
        Me.colEstado.Width = 70
        '
        'colMotivo
        '
        Me.colMotivo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colMotivo.DataPropertyName = "v_MotivoMasEntidad"
        Me.colMotivo.HeaderText = "Motivo"
        Me.colMotivo.Name = "colMotivo"
        Me.colMotivo.ReadOnly = True
        Me.colMotivo.Width = 69
        '
        'colUsuario
        '
        Me.colUsuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colUsuario.DataPropertyName = "v_Usuario"
        Me.colUsuario.HeaderText = "Usuario"
        Me.colUsuario.Name = "colUsuario"
        Me.colUsuario.ReadOnly = True
        Me.colUsuario.Width = 75
        '
        'colProducto
        '
        Me.colProducto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colProducto.DataPropertyName = "v_ProdStk"
        Me.colProducto.HeaderText = "Producto"
        Me.colProducto.Name = "colProducto"
        Me.colProducto.ReadOnly = True
        Me.colProducto.Visible = False
        '
        'colDeposito
        '
        Me.colDeposito.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDeposito.DataPropertyName = "vDepositoSucursal"
        Me.colDeposito.HeaderText = "Depósito"
        Me.colDeposito.Name = "colDeposito"
        Me.colDeposito.ReadOnly = True
        Me.colDeposito.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnVerAgrupacion, Me.btnVerRemito})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(157, 70)
        '
        'btnVerRemito
        '
        Me.btnVerRemito.Image = CType(resources.GetObject("btnVerRemito.Image"), System.Drawing.Image)
        Me.btnVerRemito.Name = "btnVerRemito"
        Me.btnVerRemito.Size = New System.Drawing.Size(156, 22)
        Me.btnVerRemito.Text = "Ver Remito"
        '
        'btnVerAgrupacion
        '
        Me.btnVerAgrupacion.Name = "btnVerAgrupacion"
        Me.btnVerAgrupacion.Size = New System.Drawing.Size(156, 22)
        Me.btnVerAgrupacion.Text = "Ver Agrupación"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Gray
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(10, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Criterios Seleccionados"
        '
        'cbxCriterios
        '
        Me.cbxCriterios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCriterios.FormattingEnabled = True
        Me.cbxCriterios.Location = New System.Drawing.Point(10, 22)
        Me.cbxCriterios.Name = "cbxCriterios"
        Me.cbxCriterios.Size = New System.Drawing.Size(143, 21)
        Me.cbxCriterios.TabIndex = 8
        '
        'gbxFiltros
        '
        Me.gbxFiltros.BackColor = System.Drawing.Color.Silver
        Me.gbxFiltros.Controls.Add(Me.TableLayoutPanel1)
        Me.gbxFiltros.Controls.Add(Me.dgvCriteriosBusqueda)
        Me.gbxFiltros.Controls.Add(Me.Label1)
        Me.gbxFiltros.Controls.Add(Me.cbxCriterios)
        Me.gbxFiltros.Controls.Add(Me.btnAddCriterio)
        Me.gbxFiltros.Controls.Add(Me.btnBuscar)
        Me.gbxFiltros.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxFiltros.ForeColor = System.Drawing.Color.FromArgb(CType(CType(156, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.gbxFiltros.Location = New System.Drawing.Point(0, 0)
        Me.gbxFiltros.Name = "gbxFiltros"
        Me.gbxFiltros.Size = New System.Drawing.Size(784, 183)
        Me.gbxFiltros.TabIndex = 0
        Me.gbxFiltros.TabStop = False
        Me.gbxFiltros.Text = "Búsqueda por Criterios y Filtros"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblStock, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEgreso, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIngreso, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(531, 124)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(247, 52)
        Me.TableLayoutPanel1.TabIndex = 23
        Me.TableLayoutPanel1.Visible = False
        '
        'lblStock
        '
        Me.lblStock.AutoSize = True
        Me.lblStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStock.Location = New System.Drawing.Point(165, 26)
        Me.lblStock.Name = "lblStock"
        Me.lblStock.Size = New System.Drawing.Size(79, 26)
        Me.lblStock.TabIndex = 5
        Me.lblStock.Text = "Ingreso"
        Me.lblStock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEgreso
        '
        Me.lblEgreso.AutoSize = True
        Me.lblEgreso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEgreso.Location = New System.Drawing.Point(84, 26)
        Me.lblEgreso.Name = "lblEgreso"
        Me.lblEgreso.Size = New System.Drawing.Size(75, 26)
        Me.lblEgreso.TabIndex = 4
        Me.lblEgreso.Text = "Ingreso"
        Me.lblEgreso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIngreso
        '
        Me.lblIngreso.AutoSize = True
        Me.lblIngreso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIngreso.Location = New System.Drawing.Point(3, 26)
        Me.lblIngreso.Name = "lblIngreso"
        Me.lblIngreso.Size = New System.Drawing.Size(75, 26)
        Me.lblIngreso.TabIndex = 3
        Me.lblIngreso.Text = "Ingreso"
        Me.lblIngreso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Location = New System.Drawing.Point(165, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Stock"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(84, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Egreso"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Ingreso"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvCriteriosBusqueda
        '
        Me.dgvCriteriosBusqueda.AllowUserToAddRows = False
        Me.dgvCriteriosBusqueda.AllowUserToDeleteRows = False
        Me.dgvCriteriosBusqueda.BackgroundColor = System.Drawing.Color.Silver
        Me.dgvCriteriosBusqueda.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvCriteriosBusqueda.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCriteriosBusqueda.ColumnHeadersVisible = False
        Me.dgvCriteriosBusqueda.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCriterio, Me.colBtnRem})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(156, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(36, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(156, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(36, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCriteriosBusqueda.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvCriteriosBusqueda.Location = New System.Drawing.Point(10, 95)
        Me.dgvCriteriosBusqueda.Name = "dgvCriteriosBusqueda"
        Me.dgvCriteriosBusqueda.ReadOnly = True
        Me.dgvCriteriosBusqueda.RowHeadersVisible = False
        Me.dgvCriteriosBusqueda.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvCriteriosBusqueda.Size = New System.Drawing.Size(515, 83)
        Me.dgvCriteriosBusqueda.TabIndex = 22
        '
        'colCriterio
        '
        Me.colCriterio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCriterio.DataPropertyName = "vTipoValor"
        Me.colCriterio.HeaderText = "Filtro"
        Me.colCriterio.Name = "colCriterio"
        Me.colCriterio.ReadOnly = True
        Me.colCriterio.Width = 5
        '
        'colBtnRem
        '
        Me.colBtnRem.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colBtnRem.HeaderText = ""
        Me.colBtnRem.Name = "colBtnRem"
        Me.colBtnRem.ReadOnly = True
        Me.colBtnRem.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colBtnRem.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colBtnRem.Width = 50
        '
        'btnAddCriterio
        '
        Me.btnAddCriterio.Image = CType(resources.GetObject("btnAddCriterio.Image"), System.Drawing.Image)
        Me.btnAddCriterio.Location = New System.Drawing.Point(13, 49)
        Me.btnAddCriterio.Name = "btnAddCriterio"
        Me.btnAddCriterio.Size = New System.Drawing.Size(44, 23)
        Me.btnAddCriterio.TabIndex = 9
        Me.btnAddCriterio.UseVisualStyleBackColor = True
        '
        'btnBuscar
        '
        Me.btnBuscar.Enabled = False
        Me.btnBuscar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscar.ForeColor = System.Drawing.Color.Black
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuscar.Location = New System.Drawing.Point(531, 95)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(75, 23)
        Me.btnBuscar.TabIndex = 16
        Me.btnBuscar.Text = "Buscar"
        Me.btnBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'txtFiltrarResultados
        '
        Me.txtFiltrarResultados.Location = New System.Drawing.Point(63, 6)
        Me.txtFiltrarResultados.Name = "txtFiltrarResultados"
        Me.txtFiltrarResultados.Size = New System.Drawing.Size(187, 21)
        Me.txtFiltrarResultados.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Gray
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(20, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Fitrar"
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.Enabled = False
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(688, 2)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(84, 25)
        Me.btnExcel.TabIndex = 172
        Me.btnExcel.Text = "Exportar"
        Me.btnExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.gbxFiltros)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnExcel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvMovimientos)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtFiltrarResultados)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 562)
        Me.SplitContainer1.SplitterDistance = 183
        Me.SplitContainer1.TabIndex = 22
        '
        'DlgMovimiento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(156, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "DlgMovimiento"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Movimientos"
        CType(Me.dgvMovimientos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.gbxFiltros.ResumeLayout(False)
        Me.gbxFiltros.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgvCriteriosBusqueda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvMovimientos As DataGridView
    Friend WithEvents btnBuscar As Button
    Friend WithEvents cbxCriterios As ComboBox
    Friend WithEvents gbxFiltros As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnAddCriterio As Button
    Friend WithEvents dgvCriteriosBusqueda As DataGridView
    Friend WithEvents colCriterio As DataGridViewTextBoxColumn
    Friend WithEvents colBtnRem As DataGridViewButtonColumn
    Friend WithEvents btnExcel As Button
    Friend WithEvents txtFiltrarResultados As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblStock As Label
    Friend WithEvents lblEgreso As Label
    Friend WithEvents lblIngreso As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents colCantidad As DataGridViewTextBoxColumn
    Friend WithEvents colFechaHora As DataGridViewTextBoxColumn
    Friend WithEvents colEstado As DataGridViewTextBoxColumn
    Friend WithEvents colMotivo As DataGridViewTextBoxColumn
    Friend WithEvents colUsuario As DataGridViewTextBoxColumn
    Friend WithEvents colProducto As DataGridViewTextBoxColumn
    Friend WithEvents colDeposito As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents btnVerRemito As ToolStripMenuItem
    Friend WithEvents btnVerAgrupacion As ToolStripMenuItem
End Class
