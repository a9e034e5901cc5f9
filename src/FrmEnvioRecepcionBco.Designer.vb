<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEnvioRecepcionBco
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEnvioRecepcionBco))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxProceso = New System.Windows.Forms.ComboBox()
        Me.btnComparar = New System.Windows.Forms.Button()
        Me.gbxProceso = New System.Windows.Forms.GroupBox()
        Me.dtpGeneracion = New System.Windows.Forms.DateTimePicker()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.dgvComparacion = New System.Windows.Forms.DataGridView()
        Me.lblTotalEnviado = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblRegEnviados = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblRegRecibidos = New System.Windows.Forms.Label()
        Me.lblTotalRecibido = New System.Windows.Forms.Label()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblPorcentajeReg = New System.Windows.Forms.Label()
        Me.lblPorcentajeTotal = New System.Windows.Forms.Label()
        Me.Vencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.asociadoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DocumentoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuentaCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.debeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCobrado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CuotaCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.comprobanteCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCliCat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNroTarjeta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxProceso.SuspendLayout()
        CType(Me.dgvComparacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Convenio:"
        '
        'cbxProceso
        '
        Me.cbxProceso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxProceso.FormattingEnabled = True
        Me.cbxProceso.Items.AddRange(New Object() {"BANCO CORRIENTES DA", "BANCO CORRIENTES DD", "BANCO CHACO DA", "CAJA MUNICIPAL"})
        Me.cbxProceso.Location = New System.Drawing.Point(92, 19)
        Me.cbxProceso.Name = "cbxProceso"
        Me.cbxProceso.Size = New System.Drawing.Size(207, 21)
        Me.cbxProceso.TabIndex = 0
        '
        'btnComparar
        '
        Me.btnComparar.Location = New System.Drawing.Point(92, 72)
        Me.btnComparar.Name = "btnComparar"
        Me.btnComparar.Size = New System.Drawing.Size(118, 23)
        Me.btnComparar.TabIndex = 3
        Me.btnComparar.Text = "Comparar"
        Me.btnComparar.UseVisualStyleBackColor = True
        '
        'gbxProceso
        '
        Me.gbxProceso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxProceso.Controls.Add(Me.dtpGeneracion)
        Me.gbxProceso.Controls.Add(Me.lblPeriodo)
        Me.gbxProceso.Controls.Add(Me.btnComparar)
        Me.gbxProceso.Controls.Add(Me.Label1)
        Me.gbxProceso.Controls.Add(Me.cbxProceso)
        Me.gbxProceso.Location = New System.Drawing.Point(5, 12)
        Me.gbxProceso.Name = "gbxProceso"
        Me.gbxProceso.Size = New System.Drawing.Size(334, 101)
        Me.gbxProceso.TabIndex = 0
        Me.gbxProceso.TabStop = False
        Me.gbxProceso.Text = "Proceso"
        '
        'dtpGeneracion
        '
        Me.dtpGeneracion.CustomFormat = "MMMM yyyy"
        Me.dtpGeneracion.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpGeneracion.Location = New System.Drawing.Point(92, 45)
        Me.dtpGeneracion.Name = "dtpGeneracion"
        Me.dtpGeneracion.Size = New System.Drawing.Size(207, 20)
        Me.dtpGeneracion.TabIndex = 1
        '
        'lblPeriodo
        '
        Me.lblPeriodo.AutoSize = True
        Me.lblPeriodo.Location = New System.Drawing.Point(14, 47)
        Me.lblPeriodo.Name = "lblPeriodo"
        Me.lblPeriodo.Size = New System.Drawing.Size(65, 13)
        Me.lblPeriodo.TabIndex = 3
        Me.lblPeriodo.Text = "Generación:"
        '
        'dgvComparacion
        '
        Me.dgvComparacion.AllowUserToAddRows = False
        Me.dgvComparacion.AllowUserToDeleteRows = False
        Me.dgvComparacion.AllowUserToOrderColumns = True
        Me.dgvComparacion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvComparacion.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvComparacion.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvComparacion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvComparacion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Vencimiento, Me.asociadoCol, Me.DocumentoCol, Me.cuentaCol, Me.debeCol, Me.colCobrado, Me.CuotaCol, Me.comprobanteCol, Me.colCliCat, Me.colNroTarjeta})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvComparacion.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvComparacion.Location = New System.Drawing.Point(5, 119)
        Me.dgvComparacion.Name = "dgvComparacion"
        Me.dgvComparacion.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvComparacion.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvComparacion.RowHeadersVisible = False
        Me.dgvComparacion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvComparacion.Size = New System.Drawing.Size(991, 354)
        Me.dgvComparacion.TabIndex = 6
        '
        'lblTotalEnviado
        '
        Me.lblTotalEnviado.AutoSize = True
        Me.lblTotalEnviado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalEnviado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalEnviado.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEnviado.Location = New System.Drawing.Point(149, 32)
        Me.lblTotalEnviado.Name = "lblTotalEnviado"
        Me.lblTotalEnviado.Size = New System.Drawing.Size(140, 32)
        Me.lblTotalEnviado.TabIndex = 10
        Me.lblTotalEnviado.Text = "$0,00"
        Me.lblTotalEnviado.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblRegEnviados
        '
        Me.lblRegEnviados.AutoEllipsis = True
        Me.lblRegEnviados.AutoSize = True
        Me.lblRegEnviados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRegEnviados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRegEnviados.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegEnviados.Location = New System.Drawing.Point(149, 0)
        Me.lblRegEnviados.Name = "lblRegEnviados"
        Me.lblRegEnviados.Size = New System.Drawing.Size(140, 32)
        Me.lblRegEnviados.TabIndex = 11
        Me.lblRegEnviados.Text = "0"
        Me.lblRegEnviados.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Seleccione una fecha distinta a:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 2, 1)
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 479)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(895, 100)
        Me.TableLayoutPanel1.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoEllipsis = True
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(301, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(292, 30)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Recibidos"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblRegEnviados, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalEnviado, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 33)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(292, 64)
        Me.TableLayoutPanel2.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(140, 32)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Total:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoEllipsis = True
        Me.Label6.AutoSize = True
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 32)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Registros:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoEllipsis = True
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(292, 30)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Enviados"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblRegRecibidos, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblTotalRecibido, 1, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(301, 33)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(292, 64)
        Me.TableLayoutPanel3.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 32)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Total:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.AutoSize = True
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 32)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Registros:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRegRecibidos
        '
        Me.lblRegRecibidos.AutoEllipsis = True
        Me.lblRegRecibidos.AutoSize = True
        Me.lblRegRecibidos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRegRecibidos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRegRecibidos.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegRecibidos.Location = New System.Drawing.Point(149, 0)
        Me.lblRegRecibidos.Name = "lblRegRecibidos"
        Me.lblRegRecibidos.Size = New System.Drawing.Size(140, 32)
        Me.lblRegRecibidos.TabIndex = 11
        Me.lblRegRecibidos.Text = "0"
        Me.lblRegRecibidos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalRecibido
        '
        Me.lblTotalRecibido.AutoSize = True
        Me.lblTotalRecibido.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalRecibido.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalRecibido.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalRecibido.Location = New System.Drawing.Point(149, 32)
        Me.lblTotalRecibido.Name = "lblTotalRecibido"
        Me.lblTotalRecibido.Size = New System.Drawing.Size(140, 32)
        Me.lblTotalRecibido.TabIndex = 10
        Me.lblTotalRecibido.Text = "$0,00"
        Me.lblTotalRecibido.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.Enabled = False
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(913, 545)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(83, 31)
        Me.btnExcel.TabIndex = 13
        Me.btnExcel.Text = "Exportar"
        Me.btnExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoEllipsis = True
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(599, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(293, 30)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Procentajes"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label9, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblPorcentajeReg, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblPorcentajeTotal, 1, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(599, 33)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(293, 64)
        Me.TableLayoutPanel4.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(140, 32)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Total:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoEllipsis = True
        Me.Label10.AutoSize = True
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(140, 32)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Registros:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPorcentajeReg
        '
        Me.lblPorcentajeReg.AutoEllipsis = True
        Me.lblPorcentajeReg.AutoSize = True
        Me.lblPorcentajeReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPorcentajeReg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPorcentajeReg.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPorcentajeReg.Location = New System.Drawing.Point(149, 0)
        Me.lblPorcentajeReg.Name = "lblPorcentajeReg"
        Me.lblPorcentajeReg.Size = New System.Drawing.Size(141, 32)
        Me.lblPorcentajeReg.TabIndex = 11
        Me.lblPorcentajeReg.Text = "0%"
        Me.lblPorcentajeReg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPorcentajeTotal
        '
        Me.lblPorcentajeTotal.AutoSize = True
        Me.lblPorcentajeTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPorcentajeTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPorcentajeTotal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPorcentajeTotal.Location = New System.Drawing.Point(149, 32)
        Me.lblPorcentajeTotal.Name = "lblPorcentajeTotal"
        Me.lblPorcentajeTotal.Size = New System.Drawing.Size(141, 32)
        Me.lblPorcentajeTotal.TabIndex = 10
        Me.lblPorcentajeTotal.Text = "0%"
        Me.lblPorcentajeTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Vencimiento
        '
        Me.Vencimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Vencimiento.DataPropertyName = "vencimiento"
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Vencimiento.DefaultCellStyle = DataGridViewCellStyle4
        Me.Vencimiento.HeaderText = "Vto."
        Me.Vencimiento.Name = "Vencimiento"
        Me.Vencimiento.ReadOnly = True
        Me.Vencimiento.Width = 51
        '
        'asociadoCol
        '
        Me.asociadoCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.asociadoCol.DataPropertyName = "vEntidadAyN"
        Me.asociadoCol.HeaderText = "Cliente"
        Me.asociadoCol.Name = "asociadoCol"
        Me.asociadoCol.ReadOnly = True
        Me.asociadoCol.Width = 64
        '
        'DocumentoCol
        '
        Me.DocumentoCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DocumentoCol.DataPropertyName = "vDocumento"
        Me.DocumentoCol.HeaderText = "D.N.I."
        Me.DocumentoCol.Name = "DocumentoCol"
        Me.DocumentoCol.ReadOnly = True
        Me.DocumentoCol.Width = 60
        '
        'cuentaCol
        '
        Me.cuentaCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cuentaCol.DataPropertyName = "vCbuEntidad"
        Me.cuentaCol.HeaderText = "CBU"
        Me.cuentaCol.Name = "cuentaCol"
        Me.cuentaCol.ReadOnly = True
        Me.cuentaCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cuentaCol.Width = 54
        '
        'debeCol
        '
        Me.debeCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.debeCol.DataPropertyName = "debe"
        DataGridViewCellStyle5.Format = "C2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.debeCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.debeCol.HeaderText = "Enviado"
        Me.debeCol.Name = "debeCol"
        Me.debeCol.ReadOnly = True
        Me.debeCol.Width = 71
        '
        'colCobrado
        '
        Me.colCobrado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCobrado.DataPropertyName = "haber"
        DataGridViewCellStyle6.Format = "C2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.colCobrado.DefaultCellStyle = DataGridViewCellStyle6
        Me.colCobrado.HeaderText = "Cobrado"
        Me.colCobrado.Name = "colCobrado"
        Me.colCobrado.ReadOnly = True
        Me.colCobrado.Width = 72
        '
        'CuotaCol
        '
        Me.CuotaCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.CuotaCol.DataPropertyName = "cuota"
        Me.CuotaCol.HeaderText = "Cuota"
        Me.CuotaCol.Name = "CuotaCol"
        Me.CuotaCol.ReadOnly = True
        Me.CuotaCol.Width = 60
        '
        'comprobanteCol
        '
        Me.comprobanteCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.comprobanteCol.DataPropertyName = "comprobante"
        Me.comprobanteCol.HeaderText = "Comprobante"
        Me.comprobanteCol.Name = "comprobanteCol"
        Me.comprobanteCol.ReadOnly = True
        Me.comprobanteCol.Width = 95
        '
        'colCliCat
        '
        Me.colCliCat.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader
        Me.colCliCat.DataPropertyName = "v_PrimerCategoriaCliente"
        Me.colCliCat.HeaderText = "Categoria"
        Me.colCliCat.Name = "colCliCat"
        Me.colCliCat.ReadOnly = True
        Me.colCliCat.Visible = False
        Me.colCliCat.Width = 5
        '
        'colNroTarjeta
        '
        Me.colNroTarjeta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colNroTarjeta.DataPropertyName = "v_PrimerPagoCtaCteComprobante"
        Me.colNroTarjeta.HeaderText = "Tarjeta"
        Me.colNroTarjeta.Name = "colNroTarjeta"
        Me.colNroTarjeta.ReadOnly = True
        Me.colNroTarjeta.Visible = False
        Me.colNroTarjeta.Width = 65
        '
        'FrmEnvioRecepcionBco
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1008, 591)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.dgvComparacion)
        Me.Controls.Add(Me.gbxProceso)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1024, 630)
        Me.Name = "FrmEnvioRecepcionBco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generar Archivo para el Banco"
        Me.gbxProceso.ResumeLayout(False)
        Me.gbxProceso.PerformLayout()
        CType(Me.dgvComparacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxProceso As System.Windows.Forms.ComboBox
    Friend WithEvents btnComparar As System.Windows.Forms.Button
    Friend WithEvents gbxProceso As System.Windows.Forms.GroupBox
    Friend WithEvents dgvComparacion As System.Windows.Forms.DataGridView
    Friend WithEvents lblTotalEnviado As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblRegEnviados As System.Windows.Forms.Label
    Friend WithEvents dtpGeneracion As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblRegRecibidos As System.Windows.Forms.Label
    Friend WithEvents lblTotalRecibido As System.Windows.Forms.Label
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblPorcentajeReg As System.Windows.Forms.Label
    Friend WithEvents lblPorcentajeTotal As System.Windows.Forms.Label
    Friend WithEvents Vencimiento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents asociadoCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DocumentoCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cuentaCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents debeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCobrado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CuotaCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents comprobanteCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCliCat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNroTarjeta As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
