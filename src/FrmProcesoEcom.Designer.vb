<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProcesoEcom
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpFechaImputacion = New System.Windows.Forms.DateTimePicker()
        Me.LbaDetalle = New System.Windows.Forms.Label()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnSeleArchivo = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.dgvDescEcom = New System.Windows.Forms.DataGridView()
        Me.vAsociadoDataGridViewCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DocumentoDataGridViewCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CuotaDataGridViewCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescuentoDataGridViewCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTotalCuota = New System.Windows.Forms.Label()
        Me.lblTotalServicios = New System.Windows.Forms.Label()
        Me.lblRegistros = New System.Windows.Forms.Label()
        Me.lblError = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.lblConvenio = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.dgvDescEcom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAceptar
        '
        Me.btnAceptar.Enabled = False
        Me.btnAceptar.Location = New System.Drawing.Point(269, 486)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 18
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(112, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "terminado"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Progreso:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(240, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Fecha Imputacion"
        '
        'dtpFechaImputacion
        '
        Me.dtpFechaImputacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaImputacion.Location = New System.Drawing.Point(338, 10)
        Me.dtpFechaImputacion.Name = "dtpFechaImputacion"
        Me.dtpFechaImputacion.Size = New System.Drawing.Size(87, 20)
        Me.dtpFechaImputacion.TabIndex = 16
        '
        'LbaDetalle
        '
        Me.LbaDetalle.AutoSize = True
        Me.LbaDetalle.Location = New System.Drawing.Point(73, 71)
        Me.LbaDetalle.Name = "LbaDetalle"
        Me.LbaDetalle.Size = New System.Drawing.Size(33, 13)
        Me.LbaDetalle.TabIndex = 19
        Me.LbaDetalle.Text = "000%"
        '
        'btnCancelar
        '
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(350, 486)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 15
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnSeleArchivo
        '
        Me.btnSeleArchivo.Location = New System.Drawing.Point(305, 74)
        Me.btnSeleArchivo.Name = "btnSeleArchivo"
        Me.btnSeleArchivo.Size = New System.Drawing.Size(120, 23)
        Me.btnSeleArchivo.TabIndex = 14
        Me.btnSeleArchivo.Text = "Seleccionar Archivo"
        Me.btnSeleArchivo.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(5, 45)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(420, 23)
        Me.ProgressBar1.TabIndex = 13
        '
        'dgvDescEcom
        '
        Me.dgvDescEcom.AllowUserToAddRows = False
        Me.dgvDescEcom.AllowUserToDeleteRows = False
        Me.dgvDescEcom.AllowUserToOrderColumns = True
        Me.dgvDescEcom.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDescEcom.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.vAsociadoDataGridViewCol, Me.DocumentoDataGridViewCol, Me.CuotaDataGridViewCol, Me.DescuentoDataGridViewCol})
        Me.dgvDescEcom.Location = New System.Drawing.Point(5, 103)
        Me.dgvDescEcom.Name = "dgvDescEcom"
        Me.dgvDescEcom.ReadOnly = True
        Me.dgvDescEcom.RowHeadersVisible = False
        Me.dgvDescEcom.Size = New System.Drawing.Size(427, 337)
        Me.dgvDescEcom.TabIndex = 22
        '
        'vAsociadoDataGridViewCol
        '
        Me.vAsociadoDataGridViewCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.vAsociadoDataGridViewCol.DataPropertyName = "vAsociado"
        Me.vAsociadoDataGridViewCol.HeaderText = "Asociado"
        Me.vAsociadoDataGridViewCol.Name = "vAsociadoDataGridViewCol"
        Me.vAsociadoDataGridViewCol.ReadOnly = True
        Me.vAsociadoDataGridViewCol.Width = 76
        '
        'DocumentoDataGridViewCol
        '
        Me.DocumentoDataGridViewCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DocumentoDataGridViewCol.DataPropertyName = "documento"
        Me.DocumentoDataGridViewCol.HeaderText = "Documento"
        Me.DocumentoDataGridViewCol.Name = "DocumentoDataGridViewCol"
        Me.DocumentoDataGridViewCol.ReadOnly = True
        Me.DocumentoDataGridViewCol.Width = 87
        '
        'CuotaDataGridViewCol
        '
        Me.CuotaDataGridViewCol.DataPropertyName = "cuota_soc"
        DataGridViewCellStyle5.Format = "C2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.CuotaDataGridViewCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.CuotaDataGridViewCol.HeaderText = "CuotaSocial"
        Me.CuotaDataGridViewCol.Name = "CuotaDataGridViewCol"
        Me.CuotaDataGridViewCol.ReadOnly = True
        '
        'DescuentoDataGridViewCol
        '
        Me.DescuentoDataGridViewCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DescuentoDataGridViewCol.DataPropertyName = "importe_servicio"
        DataGridViewCellStyle6.Format = "C2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.DescuentoDataGridViewCol.DefaultCellStyle = DataGridViewCellStyle6
        Me.DescuentoDataGridViewCol.HeaderText = "Descuento"
        Me.DescuentoDataGridViewCol.Name = "DescuentoDataGridViewCol"
        Me.DescuentoDataGridViewCol.ReadOnly = True
        Me.DescuentoDataGridViewCol.Width = 84
        '
        'lblTotalCuota
        '
        Me.lblTotalCuota.AutoSize = True
        Me.lblTotalCuota.Location = New System.Drawing.Point(2, 472)
        Me.lblTotalCuota.Name = "lblTotalCuota"
        Me.lblTotalCuota.Size = New System.Drawing.Size(79, 13)
        Me.lblTotalCuota.TabIndex = 23
        Me.lblTotalCuota.Text = "Cuota Social: 0"
        '
        'lblTotalServicios
        '
        Me.lblTotalServicios.AutoSize = True
        Me.lblTotalServicios.Location = New System.Drawing.Point(2, 491)
        Me.lblTotalServicios.Name = "lblTotalServicios"
        Me.lblTotalServicios.Size = New System.Drawing.Size(89, 13)
        Me.lblTotalServicios.TabIndex = 24
        Me.lblTotalServicios.Text = "Total Servicios: 0"
        '
        'lblRegistros
        '
        Me.lblRegistros.AutoSize = True
        Me.lblRegistros.Location = New System.Drawing.Point(2, 454)
        Me.lblRegistros.Name = "lblRegistros"
        Me.lblRegistros.Size = New System.Drawing.Size(123, 13)
        Me.lblRegistros.TabIndex = 25
        Me.lblRegistros.Text = "Cantidad de Registros: 0"
        '
        'lblError
        '
        Me.lblError.Location = New System.Drawing.Point(131, 443)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(301, 24)
        Me.lblError.TabIndex = 26
        Me.lblError.Text = "Error"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(73, 9)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(161, 21)
        Me.ComboBox1.TabIndex = 27
        '
        'lblConvenio
        '
        Me.lblConvenio.AutoSize = True
        Me.lblConvenio.Location = New System.Drawing.Point(15, 14)
        Me.lblConvenio.Name = "lblConvenio"
        Me.lblConvenio.Size = New System.Drawing.Size(52, 13)
        Me.lblConvenio.TabIndex = 28
        Me.lblConvenio.Text = "Convenio"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(350, 417)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrmProcesoEcom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 515)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblConvenio)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.lblRegistros)
        Me.Controls.Add(Me.lblTotalServicios)
        Me.Controls.Add(Me.lblTotalCuota)
        Me.Controls.Add(Me.dgvDescEcom)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpFechaImputacion)
        Me.Controls.Add(Me.LbaDetalle)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnSeleArchivo)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Name = "FrmProcesoEcom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Incorporacion de descuentos de Ecom"
        CType(Me.dgvDescEcom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnAceptar As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents dtpFechaImputacion As DateTimePicker
    Friend WithEvents LbaDetalle As Label
    Friend WithEvents btnCancelar As Button
    Friend WithEvents btnSeleArchivo As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents dgvDescEcom As DataGridView
    Friend WithEvents vAsociadoDataGridViewCol As DataGridViewTextBoxColumn
    Friend WithEvents DocumentoDataGridViewCol As DataGridViewTextBoxColumn
    Friend WithEvents CuotaDataGridViewCol As DataGridViewTextBoxColumn
    Friend WithEvents DescuentoDataGridViewCol As DataGridViewTextBoxColumn
    Friend WithEvents lblTotalCuota As Label
    Friend WithEvents lblTotalServicios As Label
    Friend WithEvents lblRegistros As Label
    Friend WithEvents lblError As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents lblConvenio As Label
    Friend WithEvents Button1 As Button
End Class
