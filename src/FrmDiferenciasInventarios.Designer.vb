<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDiferenciasInventarios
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDiferenciasInventarios))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmsDepositos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnRealizarControlDeposito = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxFiltros = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.btnNuevoInventario = New System.Windows.Forms.Button()
        Me.dgvInventarioDepositos = New System.Windows.Forms.DataGridView()
        Me.ColFechaHora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepDeposito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepRegistrado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvDiferencias = New System.Windows.Forms.DataGridView()
        Me.colDifProducto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepSistema = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepFisico = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepFechaCorreccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepSituacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepError = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepSolucion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvNotifError = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvNotifCoord = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.cbxDepositos = New System.Windows.Forms.ComboBox()
        Me.splitPrincipal = New System.Windows.Forms.SplitContainer()
        Me.cmsDepositos.SuspendLayout()
        Me.gbxFiltros.SuspendLayout()
        CType(Me.dgvInventarioDepositos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDiferencias, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitPrincipal.Panel1.SuspendLayout()
        Me.splitPrincipal.Panel2.SuspendLayout()
        Me.splitPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsDepositos
        '
        Me.cmsDepositos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRealizarControlDeposito})
        Me.cmsDepositos.Name = "cmsDepositos"
        Me.cmsDepositos.Size = New System.Drawing.Size(158, 26)
        '
        'btnRealizarControlDeposito
        '
        Me.btnRealizarControlDeposito.Name = "btnRealizarControlDeposito"
        Me.btnRealizarControlDeposito.Size = New System.Drawing.Size(157, 22)
        Me.btnRealizarControlDeposito.Text = "Realizar Control"
        '
        'gbxFiltros
        '
        Me.gbxFiltros.Controls.Add(Me.Label2)
        Me.gbxFiltros.Controls.Add(Me.Label1)
        Me.gbxFiltros.Controls.Add(Me.dtpDesde)
        Me.gbxFiltros.Controls.Add(Me.dtpHasta)
        Me.gbxFiltros.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxFiltros.Location = New System.Drawing.Point(3, 3)
        Me.gbxFiltros.Name = "gbxFiltros"
        Me.gbxFiltros.Size = New System.Drawing.Size(210, 77)
        Me.gbxFiltros.TabIndex = 10
        Me.gbxFiltros.TabStop = False
        Me.gbxFiltros.Text = "Filtros"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(35, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Hasta:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(31, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Desde:"
        '
        'dtpDesde
        '
        Me.dtpDesde.CustomFormat = "dd/MM/yy HH:mm"
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(85, 17)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(113, 21)
        Me.dtpDesde.TabIndex = 21
        '
        'dtpHasta
        '
        Me.dtpHasta.CustomFormat = "dd/MM/yy HH:mm"
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(85, 44)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(113, 21)
        Me.dtpHasta.TabIndex = 22
        '
        'btnNuevoInventario
        '
        Me.btnNuevoInventario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNuevoInventario.Image = CType(resources.GetObject("btnNuevoInventario.Image"), System.Drawing.Image)
        Me.btnNuevoInventario.Location = New System.Drawing.Point(282, 84)
        Me.btnNuevoInventario.Name = "btnNuevoInventario"
        Me.btnNuevoInventario.Size = New System.Drawing.Size(145, 23)
        Me.btnNuevoInventario.TabIndex = 11
        Me.btnNuevoInventario.Text = "Nuevo Inventario"
        Me.btnNuevoInventario.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNuevoInventario.UseVisualStyleBackColor = True
        '
        'dgvInventarioDepositos
        '
        Me.dgvInventarioDepositos.AllowUserToAddRows = False
        Me.dgvInventarioDepositos.AllowUserToDeleteRows = False
        Me.dgvInventarioDepositos.AllowUserToResizeRows = False
        Me.dgvInventarioDepositos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvInventarioDepositos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvInventarioDepositos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvInventarioDepositos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvInventarioDepositos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInventarioDepositos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColFechaHora, Me.colDepDeposito, Me.colDepUsuario, Me.colDepRegistrado})
        Me.dgvInventarioDepositos.ContextMenuStrip = Me.cmsDepositos
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvInventarioDepositos.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvInventarioDepositos.Location = New System.Drawing.Point(0, 113)
        Me.dgvInventarioDepositos.MultiSelect = False
        Me.dgvInventarioDepositos.Name = "dgvInventarioDepositos"
        Me.dgvInventarioDepositos.ReadOnly = True
        Me.dgvInventarioDepositos.RowHeadersVisible = False
        Me.dgvInventarioDepositos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvInventarioDepositos.Size = New System.Drawing.Size(427, 445)
        Me.dgvInventarioDepositos.TabIndex = 20
        '
        'ColFechaHora
        '
        Me.ColFechaHora.DataPropertyName = "v_FechaHora"
        Me.ColFechaHora.HeaderText = "Fecha Hora"
        Me.ColFechaHora.Name = "ColFechaHora"
        Me.ColFechaHora.ReadOnly = True
        '
        'colDepDeposito
        '
        Me.colDepDeposito.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDepDeposito.DataPropertyName = "v_Deposito"
        Me.colDepDeposito.HeaderText = "Depósito"
        Me.colDepDeposito.Name = "colDepDeposito"
        Me.colDepDeposito.ReadOnly = True
        Me.colDepDeposito.Width = 82
        '
        'colDepUsuario
        '
        Me.colDepUsuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDepUsuario.DataPropertyName = "v_Usuario"
        Me.colDepUsuario.HeaderText = "Responsable Control"
        Me.colDepUsuario.Name = "colDepUsuario"
        Me.colDepUsuario.ReadOnly = True
        Me.colDepUsuario.Width = 150
        '
        'colDepRegistrado
        '
        Me.colDepRegistrado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDepRegistrado.DataPropertyName = "registrado"
        Me.colDepRegistrado.HeaderText = "Registrado"
        Me.colDepRegistrado.Name = "colDepRegistrado"
        Me.colDepRegistrado.ReadOnly = True
        Me.colDepRegistrado.Width = 93
        '
        'dgvDiferencias
        '
        Me.dgvDiferencias.AllowUserToAddRows = False
        Me.dgvDiferencias.AllowUserToDeleteRows = False
        Me.dgvDiferencias.AllowUserToResizeRows = False
        Me.dgvDiferencias.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDiferencias.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvDiferencias.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDiferencias.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvDiferencias.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDiferencias.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDifProducto, Me.colDepSistema, Me.colDepFisico, Me.colDepFechaCorreccion, Me.colDepSituacion, Me.colDepError, Me.DataGridViewTextBoxColumn2, Me.colDepSolucion, Me.colInvNotifError, Me.colInvNotifCoord})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDiferencias.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvDiferencias.Location = New System.Drawing.Point(3, 32)
        Me.dgvDiferencias.MultiSelect = False
        Me.dgvDiferencias.Name = "dgvDiferencias"
        Me.dgvDiferencias.ReadOnly = True
        Me.dgvDiferencias.RowHeadersVisible = False
        Me.dgvDiferencias.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDiferencias.Size = New System.Drawing.Size(344, 526)
        Me.dgvDiferencias.TabIndex = 27
        '
        'colDifProducto
        '
        Me.colDifProducto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDifProducto.DataPropertyName = "v_Producto"
        Me.colDifProducto.HeaderText = "Producto"
        Me.colDifProducto.Name = "colDifProducto"
        Me.colDifProducto.ReadOnly = True
        Me.colDifProducto.Width = 82
        '
        'colDepSistema
        '
        Me.colDepSistema.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colDepSistema.DataPropertyName = "sistema"
        Me.colDepSistema.HeaderText = "Sist"
        Me.colDepSistema.Name = "colDepSistema"
        Me.colDepSistema.ReadOnly = True
        Me.colDepSistema.ToolTipText = "Sistema"
        Me.colDepSistema.Width = 53
        '
        'colDepFisico
        '
        Me.colDepFisico.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colDepFisico.DataPropertyName = "fisico"
        Me.colDepFisico.HeaderText = "Fís"
        Me.colDepFisico.Name = "colDepFisico"
        Me.colDepFisico.ReadOnly = True
        Me.colDepFisico.ToolTipText = "Físico"
        Me.colDepFisico.Width = 47
        '
        'colDepFechaCorreccion
        '
        Me.colDepFechaCorreccion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDepFechaCorreccion.DataPropertyName = "fechahora"
        Me.colDepFechaCorreccion.HeaderText = "Fecha Ajuste"
        Me.colDepFechaCorreccion.Name = "colDepFechaCorreccion"
        Me.colDepFechaCorreccion.ReadOnly = True
        Me.colDepFechaCorreccion.Width = 105
        '
        'colDepSituacion
        '
        Me.colDepSituacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDepSituacion.DataPropertyName = "situacion"
        Me.colDepSituacion.HeaderText = "Situación"
        Me.colDepSituacion.Name = "colDepSituacion"
        Me.colDepSituacion.ReadOnly = True
        Me.colDepSituacion.Width = 84
        '
        'colDepError
        '
        Me.colDepError.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDepError.DataPropertyName = "v_ErrorStock"
        Me.colDepError.HeaderText = "Error"
        Me.colDepError.Name = "colDepError"
        Me.colDepError.ReadOnly = True
        Me.colDepError.Width = 61
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "v_UsuarioDiferencia"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Responsable Error"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 137
        '
        'colDepSolucion
        '
        Me.colDepSolucion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDepSolucion.DataPropertyName = "solucion"
        Me.colDepSolucion.HeaderText = "Solucion"
        Me.colDepSolucion.Name = "colDepSolucion"
        Me.colDepSolucion.ReadOnly = True
        Me.colDepSolucion.Width = 80
        '
        'colInvNotifError
        '
        Me.colInvNotifError.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colInvNotifError.DataPropertyName = "vNotificacionDiferencia"
        Me.colInvNotifError.HeaderText = "Notif Resp Error"
        Me.colInvNotifError.Name = "colInvNotifError"
        Me.colInvNotifError.ReadOnly = True
        Me.colInvNotifError.Visible = False
        '
        'colInvNotifCoord
        '
        Me.colInvNotifCoord.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colInvNotifCoord.DataPropertyName = "vNotificacionCoordinador"
        Me.colInvNotifCoord.HeaderText = "Notif Coordinador"
        Me.colInvNotifCoord.Name = "colInvNotifCoord"
        Me.colInvNotifCoord.ReadOnly = True
        Me.colInvNotifCoord.Visible = False
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(262, 3)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(85, 23)
        Me.btnExcel.TabIndex = 26
        Me.btnExcel.Text = "Excel"
        Me.btnExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'cbxDepositos
        '
        Me.cbxDepositos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDepositos.FormattingEnabled = True
        Me.cbxDepositos.Location = New System.Drawing.Point(3, 86)
        Me.cbxDepositos.Name = "cbxDepositos"
        Me.cbxDepositos.Size = New System.Drawing.Size(273, 21)
        Me.cbxDepositos.TabIndex = 28
        '
        'splitPrincipal
        '
        Me.splitPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.splitPrincipal.Name = "splitPrincipal"
        '
        'splitPrincipal.Panel1
        '
        Me.splitPrincipal.Panel1.Controls.Add(Me.dgvInventarioDepositos)
        Me.splitPrincipal.Panel1.Controls.Add(Me.cbxDepositos)
        Me.splitPrincipal.Panel1.Controls.Add(Me.gbxFiltros)
        Me.splitPrincipal.Panel1.Controls.Add(Me.btnNuevoInventario)
        '
        'splitPrincipal.Panel2
        '
        Me.splitPrincipal.Panel2.Controls.Add(Me.dgvDiferencias)
        Me.splitPrincipal.Panel2.Controls.Add(Me.btnExcel)
        Me.splitPrincipal.Size = New System.Drawing.Size(784, 561)
        Me.splitPrincipal.SplitterDistance = 430
        Me.splitPrincipal.TabIndex = 29
        '
        'FrmDiferenciasInventarios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.splitPrincipal)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FrmDiferenciasInventarios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inventarios"
        Me.cmsDepositos.ResumeLayout(False)
        Me.gbxFiltros.ResumeLayout(False)
        Me.gbxFiltros.PerformLayout()
        CType(Me.dgvInventarioDepositos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDiferencias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitPrincipal.Panel1.ResumeLayout(False)
        Me.splitPrincipal.Panel2.ResumeLayout(False)
        CType(Me.splitPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitPrincipal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmsDepositos As ContextMenuStrip
    Friend WithEvents btnRealizarControlDeposito As ToolStripMenuItem
    Friend WithEvents gbxFiltros As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents btnNuevoInventario As Button
    Friend WithEvents dgvInventarioDepositos As DataGridView
    Friend WithEvents ColFechaHora As DataGridViewTextBoxColumn
    Friend WithEvents colDepDeposito As DataGridViewTextBoxColumn
    Friend WithEvents colDepUsuario As DataGridViewTextBoxColumn
    Friend WithEvents colDepRegistrado As DataGridViewTextBoxColumn
    Friend WithEvents dgvDiferencias As DataGridView
    Friend WithEvents btnExcel As Button
    Friend WithEvents cbxDepositos As ComboBox
    Friend WithEvents colDifProducto As DataGridViewTextBoxColumn
    Friend WithEvents colDepSistema As DataGridViewTextBoxColumn
    Friend WithEvents colDepFisico As DataGridViewTextBoxColumn
    Friend WithEvents colDepFechaCorreccion As DataGridViewTextBoxColumn
    Friend WithEvents colDepSituacion As DataGridViewTextBoxColumn
    Friend WithEvents colDepError As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents colDepSolucion As DataGridViewTextBoxColumn
    Friend WithEvents colInvNotifError As DataGridViewTextBoxColumn
    Friend WithEvents colInvNotifCoord As DataGridViewTextBoxColumn
    Friend WithEvents splitPrincipal As SplitContainer
End Class
