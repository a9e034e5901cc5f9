Namespace Global.modTesoreria
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmCobranzas
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then components.Dispose()
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.lblNroRecibo = New System.Windows.Forms.Label()
            Me.gbxCuotas = New System.Windows.Forms.GroupBox()
            Me.dgvCuotas = New System.Windows.Forms.DataGridView()
            Me.colSeleccion = New System.Windows.Forms.DataGridViewCheckBoxColumn()
            Me.colComprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCuota = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colCuotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colVencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colSaldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colACobrar = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.gbxPagos = New System.Windows.Forms.GroupBox()
            Me.dgvPagos = New System.Windows.Forms.DataGridView()
            Me.colFormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colImportePago = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.btnAgregarPago = New System.Windows.Forms.Button()
            Me.btnQuitarPago = New System.Windows.Forms.Button()
            Me.lblTotalCuotas = New System.Windows.Forms.Label()
            Me.lblTotalPagos = New System.Windows.Forms.Label()
            Me.lblDiferencia = New System.Windows.Forms.Label()
            Me.lblObservaciones = New System.Windows.Forms.Label()
            Me.txtObservaciones = New System.Windows.Forms.TextBox()
            Me.btnConfirmar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            'lblNroRecibo
            With Me.lblNroRecibo
                .Name = "lblNroRecibo"
                .Location = New System.Drawing.Point(12, 12)
                .AutoSize = True
            End With
            Me.Controls.Add(Me.lblNroRecibo)
            'gbxCuotas
            With Me.gbxCuotas
                .Name = "gbxCuotas"
                .Location = New System.Drawing.Point(12, 35)
                .Size = New System.Drawing.Size(696, 240)
                .Text = "Cuotas a cobrar"
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.gbxCuotas)
            'dgvCuotas
            With Me.dgvCuotas
                .Name = "dgvCuotas"
                .Location = New System.Drawing.Point(8, 18)
                .Size = New System.Drawing.Size(680, 214)
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .RowHeadersVisible = False
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.gbxCuotas.Controls.Add(Me.dgvCuotas)
            'colSeleccion
            With Me.colSeleccion
                .Name = "colSeleccion"
                .HeaderText = ""
                .Width = 30
            End With
            Me.dgvCuotas.Columns.Add(Me.colSeleccion)
            'colComprobante
            With Me.colComprobante
                .Name = "colComprobante"
                .DataPropertyName = "comprobante"
                .HeaderText = "Comprobante"
                .Width = 130
                .ReadOnly = True
            End With
            Me.dgvCuotas.Columns.Add(Me.colComprobante)
            'colCuota
            With Me.colCuota
                .Name = "colCuota"
                .DataPropertyName = "cuota"
                .HeaderText = "Cuota"
                .Width = 50
                .ReadOnly = True
            End With
            Me.dgvCuotas.Columns.Add(Me.colCuota)
            'colCuotas
            With Me.colCuotas
                .Name = "colCuotas"
                .DataPropertyName = "cuotas"
                .HeaderText = "De"
                .Width = 40
                .ReadOnly = True
            End With
            Me.dgvCuotas.Columns.Add(Me.colCuotas)
            'colVencimiento
            With Me.colVencimiento
                .Name = "colVencimiento"
                .DataPropertyName = "vencimiento"
                .HeaderText = "Vencimiento"
                .Width = 90
                .DefaultCellStyle.Format = "d"
                .ReadOnly = True
            End With
            Me.dgvCuotas.Columns.Add(Me.colVencimiento)
            'colSaldo
            With Me.colSaldo
                .Name = "colSaldo"
                .DataPropertyName = "v_Importe"
                .HeaderText = "Saldo"
                .Width = 100
                .DefaultCellStyle.Format = "C2"
                .ReadOnly = True
            End With
            Me.dgvCuotas.Columns.Add(Me.colSaldo)
            'colACobrar
            With Me.colACobrar
                .Name = "colACobrar"
                .HeaderText = "A cobrar"
                .Width = 100
                .DefaultCellStyle.Format = "N2"
            End With
            Me.dgvCuotas.Columns.Add(Me.colACobrar)
            'gbxPagos
            With Me.gbxPagos
                .Name = "gbxPagos"
                .Location = New System.Drawing.Point(12, 282)
                .Size = New System.Drawing.Size(560, 160)
                .Text = "Pagos"
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.gbxPagos)
            'dgvPagos
            With Me.dgvPagos
                .Name = "dgvPagos"
                .Location = New System.Drawing.Point(8, 18)
                .Size = New System.Drawing.Size(544, 134)
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .ReadOnly = True
                .RowHeadersVisible = False
                .SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.gbxPagos.Controls.Add(Me.dgvPagos)
            'colFormaPago
            With Me.colFormaPago
                .Name = "colFormaPago"
                .DataPropertyName = "vFormaPago"
                .HeaderText = "Forma de pago"
                .Width = 300
                .ReadOnly = True
            End With
            Me.dgvPagos.Columns.Add(Me.colFormaPago)
            'colImportePago
            With Me.colImportePago
                .Name = "colImportePago"
                .DataPropertyName = "importe"
                .HeaderText = "Importe"
                .Width = 120
                .DefaultCellStyle.Format = "C2"
                .ReadOnly = True
            End With
            Me.dgvPagos.Columns.Add(Me.colImportePago)
            'btnAgregarPago
            With Me.btnAgregarPago
                .Name = "btnAgregarPago"
                .Location = New System.Drawing.Point(580, 300)
                .Size = New System.Drawing.Size(120, 23)
                .Text = "Agregar pago"
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.btnAgregarPago)
            'btnQuitarPago
            With Me.btnQuitarPago
                .Name = "btnQuitarPago"
                .Location = New System.Drawing.Point(580, 329)
                .Size = New System.Drawing.Size(120, 23)
                .Text = "Quitar pago"
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.btnQuitarPago)
            'lblTotalCuotas
            With Me.lblTotalCuotas
                .Name = "lblTotalCuotas"
                .Location = New System.Drawing.Point(580, 365)
                .AutoSize = True
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.lblTotalCuotas)
            'lblTotalPagos
            With Me.lblTotalPagos
                .Name = "lblTotalPagos"
                .Location = New System.Drawing.Point(580, 385)
                .AutoSize = True
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.lblTotalPagos)
            'lblDiferencia
            With Me.lblDiferencia
                .Name = "lblDiferencia"
                .Location = New System.Drawing.Point(580, 405)
                .AutoSize = True
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.lblDiferencia)
            'lblObservaciones
            With Me.lblObservaciones
                .Name = "lblObservaciones"
                .Location = New System.Drawing.Point(12, 452)
                .AutoSize = True
                .Text = "Observaciones:"
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.lblObservaciones)
            'txtObservaciones
            With Me.txtObservaciones
                .Name = "txtObservaciones"
                .Location = New System.Drawing.Point(100, 449)
                .Size = New System.Drawing.Size(440, 20)
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.txtObservaciones)
            'btnConfirmar
            With Me.btnConfirmar
                .Name = "btnConfirmar"
                .Location = New System.Drawing.Point(548, 485)
                .Size = New System.Drawing.Size(75, 23)
                .Text = "Confirmar"
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.btnConfirmar)
            'btnCancelar
            With Me.btnCancelar
                .Name = "btnCancelar"
                .Location = New System.Drawing.Point(629, 485)
                .Size = New System.Drawing.Size(75, 23)
                .Text = "Cancelar"
                .Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            End With
            Me.Controls.Add(Me.btnCancelar)
            Me.AcceptButton = Nothing
            Me.CancelButton = Me.btnCancelar
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.MinimizeBox = False
            Me.ClientSize = New System.Drawing.Size(720, 520)
            Me.Name = "FrmCobranzas"
            Me.Text = "Recibo"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblNroRecibo As System.Windows.Forms.Label
        Friend WithEvents gbxCuotas As System.Windows.Forms.GroupBox
        Friend WithEvents dgvCuotas As System.Windows.Forms.DataGridView
        Friend WithEvents colSeleccion As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents colComprobante As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCuota As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colCuotas As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colVencimiento As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colSaldo As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colACobrar As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents gbxPagos As System.Windows.Forms.GroupBox
        Friend WithEvents dgvPagos As System.Windows.Forms.DataGridView
        Friend WithEvents colFormaPago As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colImportePago As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents btnAgregarPago As System.Windows.Forms.Button
        Friend WithEvents btnQuitarPago As System.Windows.Forms.Button
        Friend WithEvents lblTotalCuotas As System.Windows.Forms.Label
        Friend WithEvents lblTotalPagos As System.Windows.Forms.Label
        Friend WithEvents lblDiferencia As System.Windows.Forms.Label
        Friend WithEvents lblObservaciones As System.Windows.Forms.Label
        Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
        Friend WithEvents btnConfirmar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
