<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDevengamientos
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxProceso = New System.Windows.Forms.ComboBox()
        Me.btnBuscarProceso = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFechaImputacion = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpPeriodo = New System.Windows.Forms.DateTimePicker()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.dgvProceso = New System.Windows.Forms.DataGridView()
        Me.asociadoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DocumentoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CuotaCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.comprobanteCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.debeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.haberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuentaCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnConfirmar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblTotalReg = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvProceso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Devengar:"
        '
        'cbxProceso
        '
        Me.cbxProceso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxProceso.FormattingEnabled = True
        Me.cbxProceso.Items.AddRange(New Object() {"CUOTA SOCIAL", "INTERESES PUNITORIOS"})
        Me.cbxProceso.Location = New System.Drawing.Point(108, 21)
        Me.cbxProceso.Name = "cbxProceso"
        Me.cbxProceso.Size = New System.Drawing.Size(207, 21)
        Me.cbxProceso.TabIndex = 1
        '
        'btnBuscarProceso
        '
        Me.btnBuscarProceso.Location = New System.Drawing.Point(321, 19)
        Me.btnBuscarProceso.Name = "btnBuscarProceso"
        Me.btnBuscarProceso.Size = New System.Drawing.Size(75, 23)
        Me.btnBuscarProceso.TabIndex = 2
        Me.btnBuscarProceso.Text = "Buscar"
        Me.btnBuscarProceso.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(286, 431)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Fecha Imputacion:"
        '
        'dtpFechaImputacion
        '
        Me.dtpFechaImputacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFechaImputacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaImputacion.Location = New System.Drawing.Point(407, 425)
        Me.dtpFechaImputacion.Name = "dtpFechaImputacion"
        Me.dtpFechaImputacion.Size = New System.Drawing.Size(105, 20)
        Me.dtpFechaImputacion.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.dtpPeriodo)
        Me.GroupBox1.Controls.Add(Me.lblPeriodo)
        Me.GroupBox1.Controls.Add(Me.btnBuscarProceso)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cbxProceso)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(507, 78)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Proceso"
        '
        'dtpPeriodo
        '
        Me.dtpPeriodo.CustomFormat = "MMMM yyyy"
        Me.dtpPeriodo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPeriodo.Location = New System.Drawing.Point(108, 52)
        Me.dtpPeriodo.Name = "dtpPeriodo"
        Me.dtpPeriodo.Size = New System.Drawing.Size(207, 20)
        Me.dtpPeriodo.TabIndex = 5
        '
        'lblPeriodo
        '
        Me.lblPeriodo.AutoSize = True
        Me.lblPeriodo.Location = New System.Drawing.Point(19, 59)
        Me.lblPeriodo.Name = "lblPeriodo"
        Me.lblPeriodo.Size = New System.Drawing.Size(46, 13)
        Me.lblPeriodo.TabIndex = 3
        Me.lblPeriodo.Text = "Periodo:"
        '
        'dgvProceso
        '
        Me.dgvProceso.AllowUserToAddRows = False
        Me.dgvProceso.AllowUserToDeleteRows = False
        Me.dgvProceso.AllowUserToOrderColumns = True
        Me.dgvProceso.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvProceso.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvProceso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProceso.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.asociadoCol, Me.DocumentoCol, Me.CuotaCol, Me.comprobanteCol, Me.debeCol, Me.haberCol, Me.cuentaCol})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvProceso.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvProceso.Location = New System.Drawing.Point(5, 96)
        Me.dgvProceso.Name = "dgvProceso"
        Me.dgvProceso.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvProceso.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvProceso.RowHeadersVisible = False
        Me.dgvProceso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProceso.Size = New System.Drawing.Size(507, 323)
        Me.dgvProceso.TabIndex = 6
        '
        'asociadoCol
        '
        Me.asociadoCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.asociadoCol.DataPropertyName = "vEntidadAyN"
        Me.asociadoCol.HeaderText = "Asociado"
        Me.asociadoCol.Name = "asociadoCol"
        Me.asociadoCol.ReadOnly = True
        Me.asociadoCol.Width = 150
        '
        'DocumentoCol
        '
        Me.DocumentoCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DocumentoCol.DataPropertyName = "vDocumento"
        Me.DocumentoCol.HeaderText = "Documento"
        Me.DocumentoCol.Name = "DocumentoCol"
        Me.DocumentoCol.ReadOnly = True
        Me.DocumentoCol.Width = 87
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
        'debeCol
        '
        Me.debeCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.debeCol.DataPropertyName = "debe"
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.debeCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.debeCol.HeaderText = "Importe"
        Me.debeCol.Name = "debeCol"
        Me.debeCol.ReadOnly = True
        Me.debeCol.Width = 67
        '
        'haberCol
        '
        Me.haberCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.haberCol.DataPropertyName = "haber"
        DataGridViewCellStyle5.Format = "C2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.haberCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.haberCol.HeaderText = "Haber"
        Me.haberCol.Name = "haberCol"
        Me.haberCol.ReadOnly = True
        Me.haberCol.Visible = False
        '
        'cuentaCol
        '
        Me.cuentaCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cuentaCol.DataPropertyName = "Cuenta_Descripcion"
        Me.cuentaCol.HeaderText = "Cuenta"
        Me.cuentaCol.Name = "cuentaCol"
        Me.cuentaCol.ReadOnly = True
        '
        'btnConfirmar
        '
        Me.btnConfirmar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConfirmar.Location = New System.Drawing.Point(337, 476)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(75, 23)
        Me.btnConfirmar.TabIndex = 7
        Me.btnConfirmar.Text = "Confirmar"
        Me.btnConfirmar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Location = New System.Drawing.Point(437, 476)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 8
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(2, 457)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(55, 15)
        Me.lblTotal.TabIndex = 10
        Me.lblTotal.Text = "Total: 0"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblTotalReg
        '
        Me.lblTotalReg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalReg.AutoSize = True
        Me.lblTotalReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalReg.Location = New System.Drawing.Point(2, 429)
        Me.lblTotalReg.Name = "lblTotalReg"
        Me.lblTotalReg.Size = New System.Drawing.Size(120, 15)
        Me.lblTotalReg.TabIndex = 11
        Me.lblTotalReg.Text = "Total Registros: 0"
        '
        'FrmDevengamientos
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(524, 523)
        Me.Controls.Add(Me.lblTotalReg)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnConfirmar)
        Me.Controls.Add(Me.dgvProceso)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dtpFechaImputacion)
        Me.Controls.Add(Me.Label2)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(450, 550)
        Me.Name = "FrmDevengamientos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Devengamientos de Procesos"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvProceso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cbxProceso As ComboBox
    Friend WithEvents btnBuscarProceso As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents dtpFechaImputacion As DateTimePicker
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents dgvProceso As DataGridView
    Friend WithEvents btnConfirmar As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents lblTotal As Label
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents lblTotalReg As Label
    Friend WithEvents dtpPeriodo As DateTimePicker
    Friend WithEvents lblPeriodo As Label
    Friend WithEvents asociadoCol As DataGridViewTextBoxColumn
    Friend WithEvents DocumentoCol As DataGridViewTextBoxColumn
    Friend WithEvents CuotaCol As DataGridViewTextBoxColumn
    Friend WithEvents comprobanteCol As DataGridViewTextBoxColumn
    Friend WithEvents debeCol As DataGridViewTextBoxColumn
    Friend WithEvents haberCol As DataGridViewTextBoxColumn
    Friend WithEvents cuentaCol As DataGridViewTextBoxColumn
End Class
