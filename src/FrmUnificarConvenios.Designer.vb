<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUnificarConvenios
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvUnificarConvenio = New System.Windows.Forms.DataGridView()
        Me.cbxCuentas = New System.Windows.Forms.ComboBox()
        Me.btnUnificar = New System.Windows.Forms.Button()
        Me.ColCuenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDebe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHaber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colComprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvUnificarConvenio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvUnificarConvenio
        '
        Me.dgvUnificarConvenio.AllowUserToAddRows = False
        Me.dgvUnificarConvenio.AllowUserToDeleteRows = False
        Me.dgvUnificarConvenio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvUnificarConvenio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUnificarConvenio.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCuenta, Me.colCuota, Me.colDebe, Me.colHaber, Me.colComprobante})
        Me.dgvUnificarConvenio.Location = New System.Drawing.Point(12, 39)
        Me.dgvUnificarConvenio.Name = "dgvUnificarConvenio"
        Me.dgvUnificarConvenio.ReadOnly = True
        Me.dgvUnificarConvenio.RowHeadersVisible = False
        Me.dgvUnificarConvenio.Size = New System.Drawing.Size(746, 337)
        Me.dgvUnificarConvenio.TabIndex = 0
        '
        'cbxCuentas
        '
        Me.cbxCuentas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCuentas.FormattingEnabled = True
        Me.cbxCuentas.Location = New System.Drawing.Point(12, 12)
        Me.cbxCuentas.Name = "cbxCuentas"
        Me.cbxCuentas.Size = New System.Drawing.Size(287, 21)
        Me.cbxCuentas.TabIndex = 1
        '
        'btnUnificar
        '
        Me.btnUnificar.Location = New System.Drawing.Point(305, 10)
        Me.btnUnificar.Name = "btnUnificar"
        Me.btnUnificar.Size = New System.Drawing.Size(75, 23)
        Me.btnUnificar.TabIndex = 2
        Me.btnUnificar.Text = "Unificar"
        Me.btnUnificar.UseVisualStyleBackColor = True
        '
        'ColCuenta
        '
        Me.ColCuenta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ColCuenta.DataPropertyName = "Cuenta_Descripcion"
        Me.ColCuenta.HeaderText = "Cuenta"
        Me.ColCuenta.Name = "ColCuenta"
        Me.ColCuenta.ReadOnly = True
        Me.ColCuenta.Width = 66
        '
        'colCuota
        '
        Me.colCuota.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCuota.DataPropertyName = "cuota"
        Me.colCuota.HeaderText = "Cuota"
        Me.colCuota.Name = "colCuota"
        Me.colCuota.ReadOnly = True
        Me.colCuota.Width = 60
        '
        'colDebe
        '
        Me.colDebe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colDebe.DataPropertyName = "totDebe"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "C2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.colDebe.DefaultCellStyle = DataGridViewCellStyle2
        Me.colDebe.HeaderText = "Debe"
        Me.colDebe.Name = "colDebe"
        Me.colDebe.ReadOnly = True
        Me.colDebe.Width = 58
        '
        'colHaber
        '
        Me.colHaber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colHaber.DataPropertyName = "totHaber"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.colHaber.DefaultCellStyle = DataGridViewCellStyle3
        Me.colHaber.HeaderText = "Haber"
        Me.colHaber.Name = "colHaber"
        Me.colHaber.ReadOnly = True
        Me.colHaber.Width = 61
        '
        'colComprobante
        '
        Me.colComprobante.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colComprobante.DataPropertyName = "comprobante"
        Me.colComprobante.HeaderText = "Comprobante"
        Me.colComprobante.Name = "colComprobante"
        Me.colComprobante.ReadOnly = True
        Me.colComprobante.Width = 95
        '
        'FrmUnificarConvenios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 388)
        Me.Controls.Add(Me.btnUnificar)
        Me.Controls.Add(Me.cbxCuentas)
        Me.Controls.Add(Me.dgvUnificarConvenio)
        Me.Name = "FrmUnificarConvenios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Unificar Convenio"
        CType(Me.dgvUnificarConvenio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvUnificarConvenio As DataGridView
    Friend WithEvents cbxCuentas As ComboBox
    Friend WithEvents btnUnificar As Button
    Friend WithEvents ColCuenta As DataGridViewTextBoxColumn
    Friend WithEvents colCuota As DataGridViewTextBoxColumn
    Friend WithEvents colDebe As DataGridViewTextBoxColumn
    Friend WithEvents colHaber As DataGridViewTextBoxColumn
    Friend WithEvents colComprobante As DataGridViewTextBoxColumn
End Class
