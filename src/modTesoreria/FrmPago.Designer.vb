Namespace Global.modTesoreria
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmPago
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
            Me.lblFormaPago = New System.Windows.Forms.Label()
            Me.cbxFormaPago = New System.Windows.Forms.ComboBox()
            Me.lblImporte = New System.Windows.Forms.Label()
            Me.txtImporte = New System.Windows.Forms.TextBox()
            Me.chkVuelto = New System.Windows.Forms.CheckBox()
            Me.gbxTarjeta = New System.Windows.Forms.GroupBox()
            Me.lblTarjeta = New System.Windows.Forms.Label()
            Me.cbxTarjeta = New System.Windows.Forms.ComboBox()
            Me.lblLote = New System.Windows.Forms.Label()
            Me.nudLote = New System.Windows.Forms.NumericUpDown()
            Me.lblCupon = New System.Windows.Forms.Label()
            Me.txtCupon = New System.Windows.Forms.TextBox()
            Me.lblCuotasTarjeta = New System.Windows.Forms.Label()
            Me.nudCuotasTarjeta = New System.Windows.Forms.NumericUpDown()
            Me.lblFechaCupon = New System.Windows.Forms.Label()
            Me.dtpFechaCupon = New System.Windows.Forms.DateTimePicker()
            Me.gbxCtaCte = New System.Windows.Forms.GroupBox()
            Me.lblCuotasCtaCte = New System.Windows.Forms.Label()
            Me.nudCuotasCtaCte = New System.Windows.Forms.NumericUpDown()
            Me.lblVencimientoCtaCte = New System.Windows.Forms.Label()
            Me.dtpVencimientoCtaCte = New System.Windows.Forms.DateTimePicker()
            Me.lblInteres = New System.Windows.Forms.Label()
            Me.txtInteres = New System.Windows.Forms.TextBox()
            Me.lblNroTarjeta = New System.Windows.Forms.Label()
            Me.txtNroTarjeta = New System.Windows.Forms.TextBox()
            Me.gbxCheque = New System.Windows.Forms.GroupBox()
            Me.lblBanco = New System.Windows.Forms.Label()
            Me.txtBanco = New System.Windows.Forms.TextBox()
            Me.lblNroCheque = New System.Windows.Forms.Label()
            Me.txtNroCheque = New System.Windows.Forms.TextBox()
            Me.lblPertenece = New System.Windows.Forms.Label()
            Me.txtPertenece = New System.Windows.Forms.TextBox()
            Me.lblEmision = New System.Windows.Forms.Label()
            Me.dtpEmision = New System.Windows.Forms.DateTimePicker()
            Me.dtpVencimientoCheque = New System.Windows.Forms.DateTimePicker()
            Me.gbxRetencion = New System.Windows.Forms.GroupBox()
            Me.lblRetencion = New System.Windows.Forms.Label()
            Me.cbxRetencion = New System.Windows.Forms.ComboBox()
            Me.lblNroRetencion = New System.Windows.Forms.Label()
            Me.txtNroRetencion = New System.Windows.Forms.TextBox()
            Me.lblImporteNeto = New System.Windows.Forms.Label()
            Me.txtImporteNeto = New System.Windows.Forms.TextBox()
            Me.gbxBilletes = New System.Windows.Forms.GroupBox()
            Me.dgvBilletes = New System.Windows.Forms.DataGridView()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            'lblFormaPago
            With Me.lblFormaPago
                .Name = "lblFormaPago"
                .Location = New System.Drawing.Point(12, 15)
                .AutoSize = True
                .Text = "Forma de pago:"
            End With
            Me.Controls.Add(Me.lblFormaPago)
            'cbxFormaPago
            With Me.cbxFormaPago
                .Name = "cbxFormaPago"
                .Location = New System.Drawing.Point(110, 12)
                .Size = New System.Drawing.Size(250, 21)
                .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
                .TabIndex = 0
            End With
            Me.Controls.Add(Me.cbxFormaPago)
            'lblImporte
            With Me.lblImporte
                .Name = "lblImporte"
                .Location = New System.Drawing.Point(12, 44)
                .AutoSize = True
                .Text = "Importe:"
            End With
            Me.Controls.Add(Me.lblImporte)
            'txtImporte
            With Me.txtImporte
                .Name = "txtImporte"
                .Location = New System.Drawing.Point(110, 41)
                .Size = New System.Drawing.Size(120, 20)
                .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                .TabIndex = 1
            End With
            Me.Controls.Add(Me.txtImporte)
            'chkVuelto
            With Me.chkVuelto
                .Name = "chkVuelto"
                .Location = New System.Drawing.Point(240, 42)
                .AutoSize = True
                .Text = "Es vuelto"
                .Visible = False
                .TabIndex = 2
            End With
            Me.Controls.Add(Me.chkVuelto)
            'gbxTarjeta
            With Me.gbxTarjeta
                .Name = "gbxTarjeta"
                .Location = New System.Drawing.Point(12, 72)
                .Size = New System.Drawing.Size(350, 156)
                .Text = "Tarjeta"
                .Visible = False
            End With
            Me.Controls.Add(Me.gbxTarjeta)
            'lblTarjeta
            With Me.lblTarjeta
                .Name = "lblTarjeta"
                .Location = New System.Drawing.Point(10, 22)
                .AutoSize = True
                .Text = "Tarjeta:"
            End With
            Me.gbxTarjeta.Controls.Add(Me.lblTarjeta)
            'cbxTarjeta
            With Me.cbxTarjeta
                .Name = "cbxTarjeta"
                .Location = New System.Drawing.Point(100, 19)
                .Size = New System.Drawing.Size(230, 21)
                .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            End With
            Me.gbxTarjeta.Controls.Add(Me.cbxTarjeta)
            'lblLote
            With Me.lblLote
                .Name = "lblLote"
                .Location = New System.Drawing.Point(10, 48)
                .AutoSize = True
                .Text = "Lote:"
            End With
            Me.gbxTarjeta.Controls.Add(Me.lblLote)
            'nudLote
            With Me.nudLote
                .Name = "nudLote"
                .Location = New System.Drawing.Point(100, 46)
                .Size = New System.Drawing.Size(80, 20)
                .Maximum = 999999
            End With
            Me.gbxTarjeta.Controls.Add(Me.nudLote)
            'lblCupon
            With Me.lblCupon
                .Name = "lblCupon"
                .Location = New System.Drawing.Point(10, 74)
                .AutoSize = True
                .Text = "Cupón:"
            End With
            Me.gbxTarjeta.Controls.Add(Me.lblCupon)
            'txtCupon
            With Me.txtCupon
                .Name = "txtCupon"
                .Location = New System.Drawing.Point(100, 71)
                .Size = New System.Drawing.Size(100, 20)
            End With
            Me.gbxTarjeta.Controls.Add(Me.txtCupon)
            'lblCuotasTarjeta
            With Me.lblCuotasTarjeta
                .Name = "lblCuotasTarjeta"
                .Location = New System.Drawing.Point(10, 100)
                .AutoSize = True
                .Text = "Cuotas:"
            End With
            Me.gbxTarjeta.Controls.Add(Me.lblCuotasTarjeta)
            'nudCuotasTarjeta
            With Me.nudCuotasTarjeta
                .Name = "nudCuotasTarjeta"
                .Location = New System.Drawing.Point(100, 98)
                .Size = New System.Drawing.Size(60, 20)
                .Minimum = 1
                .Maximum = 60
                .Value = 1
            End With
            Me.gbxTarjeta.Controls.Add(Me.nudCuotasTarjeta)
            'lblFechaCupon
            With Me.lblFechaCupon
                .Name = "lblFechaCupon"
                .Location = New System.Drawing.Point(10, 126)
                .AutoSize = True
                .Text = "Fecha:"
            End With
            Me.gbxTarjeta.Controls.Add(Me.lblFechaCupon)
            'dtpFechaCupon
            With Me.dtpFechaCupon
                .Name = "dtpFechaCupon"
                .Location = New System.Drawing.Point(100, 123)
                .Size = New System.Drawing.Size(110, 20)
                .Format = System.Windows.Forms.DateTimePickerFormat.Short
            End With
            Me.gbxTarjeta.Controls.Add(Me.dtpFechaCupon)
            'gbxCtaCte
            With Me.gbxCtaCte
                .Name = "gbxCtaCte"
                .Location = New System.Drawing.Point(12, 72)
                .Size = New System.Drawing.Size(350, 130)
                .Text = "Cuenta corriente"
                .Visible = False
            End With
            Me.Controls.Add(Me.gbxCtaCte)
            'lblCuotasCtaCte
            With Me.lblCuotasCtaCte
                .Name = "lblCuotasCtaCte"
                .Location = New System.Drawing.Point(10, 22)
                .AutoSize = True
                .Text = "Cuotas:"
            End With
            Me.gbxCtaCte.Controls.Add(Me.lblCuotasCtaCte)
            'nudCuotasCtaCte
            With Me.nudCuotasCtaCte
                .Name = "nudCuotasCtaCte"
                .Location = New System.Drawing.Point(120, 20)
                .Size = New System.Drawing.Size(60, 20)
                .Minimum = 1
                .Maximum = 120
                .Value = 1
            End With
            Me.gbxCtaCte.Controls.Add(Me.nudCuotasCtaCte)
            'lblVencimientoCtaCte
            With Me.lblVencimientoCtaCte
                .Name = "lblVencimientoCtaCte"
                .Location = New System.Drawing.Point(10, 48)
                .AutoSize = True
                .Text = "Primer vencimiento:"
            End With
            Me.gbxCtaCte.Controls.Add(Me.lblVencimientoCtaCte)
            'dtpVencimientoCtaCte
            With Me.dtpVencimientoCtaCte
                .Name = "dtpVencimientoCtaCte"
                .Location = New System.Drawing.Point(120, 45)
                .Size = New System.Drawing.Size(110, 20)
                .Format = System.Windows.Forms.DateTimePickerFormat.Short
            End With
            Me.gbxCtaCte.Controls.Add(Me.dtpVencimientoCtaCte)
            'lblInteres
            With Me.lblInteres
                .Name = "lblInteres"
                .Location = New System.Drawing.Point(10, 74)
                .AutoSize = True
                .Text = "Interés %:"
            End With
            Me.gbxCtaCte.Controls.Add(Me.lblInteres)
            'txtInteres
            With Me.txtInteres
                .Name = "txtInteres"
                .Location = New System.Drawing.Point(120, 71)
                .Size = New System.Drawing.Size(60, 20)
            End With
            Me.gbxCtaCte.Controls.Add(Me.txtInteres)
            'lblNroTarjeta
            With Me.lblNroTarjeta
                .Name = "lblNroTarjeta"
                .Location = New System.Drawing.Point(10, 100)
                .AutoSize = True
                .Text = "Nro. tarjeta:"
            End With
            Me.gbxCtaCte.Controls.Add(Me.lblNroTarjeta)
            'txtNroTarjeta
            With Me.txtNroTarjeta
                .Name = "txtNroTarjeta"
                .Location = New System.Drawing.Point(120, 97)
                .Size = New System.Drawing.Size(180, 20)
            End With
            Me.gbxCtaCte.Controls.Add(Me.txtNroTarjeta)
            'gbxCheque
            With Me.gbxCheque
                .Name = "gbxCheque"
                .Location = New System.Drawing.Point(12, 72)
                .Size = New System.Drawing.Size(350, 130)
                .Text = "Cheque"
                .Visible = False
            End With
            Me.Controls.Add(Me.gbxCheque)
            'lblBanco
            With Me.lblBanco
                .Name = "lblBanco"
                .Location = New System.Drawing.Point(10, 22)
                .AutoSize = True
                .Text = "Banco:"
            End With
            Me.gbxCheque.Controls.Add(Me.lblBanco)
            'txtBanco
            With Me.txtBanco
                .Name = "txtBanco"
                .Location = New System.Drawing.Point(100, 19)
                .Size = New System.Drawing.Size(230, 20)
            End With
            Me.gbxCheque.Controls.Add(Me.txtBanco)
            'lblNroCheque
            With Me.lblNroCheque
                .Name = "lblNroCheque"
                .Location = New System.Drawing.Point(10, 46)
                .AutoSize = True
                .Text = "Número:"
            End With
            Me.gbxCheque.Controls.Add(Me.lblNroCheque)
            'txtNroCheque
            With Me.txtNroCheque
                .Name = "txtNroCheque"
                .Location = New System.Drawing.Point(100, 43)
                .Size = New System.Drawing.Size(120, 20)
            End With
            Me.gbxCheque.Controls.Add(Me.txtNroCheque)
            'lblPertenece
            With Me.lblPertenece
                .Name = "lblPertenece"
                .Location = New System.Drawing.Point(10, 70)
                .AutoSize = True
                .Text = "Librador:"
            End With
            Me.gbxCheque.Controls.Add(Me.lblPertenece)
            'txtPertenece
            With Me.txtPertenece
                .Name = "txtPertenece"
                .Location = New System.Drawing.Point(100, 67)
                .Size = New System.Drawing.Size(230, 20)
            End With
            Me.gbxCheque.Controls.Add(Me.txtPertenece)
            'lblEmision
            With Me.lblEmision
                .Name = "lblEmision"
                .Location = New System.Drawing.Point(10, 96)
                .AutoSize = True
                .Text = "Emisión / Vto.:"
            End With
            Me.gbxCheque.Controls.Add(Me.lblEmision)
            'dtpEmision
            With Me.dtpEmision
                .Name = "dtpEmision"
                .Location = New System.Drawing.Point(100, 93)
                .Size = New System.Drawing.Size(110, 20)
                .Format = System.Windows.Forms.DateTimePickerFormat.Short
            End With
            Me.gbxCheque.Controls.Add(Me.dtpEmision)
            'dtpVencimientoCheque
            With Me.dtpVencimientoCheque
                .Name = "dtpVencimientoCheque"
                .Location = New System.Drawing.Point(215, 93)
                .Size = New System.Drawing.Size(110, 20)
                .Format = System.Windows.Forms.DateTimePickerFormat.Short
            End With
            Me.gbxCheque.Controls.Add(Me.dtpVencimientoCheque)
            'gbxRetencion
            With Me.gbxRetencion
                .Name = "gbxRetencion"
                .Location = New System.Drawing.Point(12, 72)
                .Size = New System.Drawing.Size(350, 130)
                .Text = "Retención"
                .Visible = False
            End With
            Me.Controls.Add(Me.gbxRetencion)
            'lblRetencion
            With Me.lblRetencion
                .Name = "lblRetencion"
                .Location = New System.Drawing.Point(10, 22)
                .AutoSize = True
                .Text = "Tipo:"
            End With
            Me.gbxRetencion.Controls.Add(Me.lblRetencion)
            'cbxRetencion
            With Me.cbxRetencion
                .Name = "cbxRetencion"
                .Location = New System.Drawing.Point(100, 19)
                .Size = New System.Drawing.Size(230, 21)
                .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            End With
            Me.gbxRetencion.Controls.Add(Me.cbxRetencion)
            'lblNroRetencion
            With Me.lblNroRetencion
                .Name = "lblNroRetencion"
                .Location = New System.Drawing.Point(10, 50)
                .AutoSize = True
                .Text = "Número:"
            End With
            Me.gbxRetencion.Controls.Add(Me.lblNroRetencion)
            'txtNroRetencion
            With Me.txtNroRetencion
                .Name = "txtNroRetencion"
                .Location = New System.Drawing.Point(100, 47)
                .Size = New System.Drawing.Size(150, 20)
            End With
            Me.gbxRetencion.Controls.Add(Me.txtNroRetencion)
            'lblImporteNeto
            With Me.lblImporteNeto
                .Name = "lblImporteNeto"
                .Location = New System.Drawing.Point(10, 78)
                .AutoSize = True
                .Text = "Importe neto:"
            End With
            Me.gbxRetencion.Controls.Add(Me.lblImporteNeto)
            'txtImporteNeto
            With Me.txtImporteNeto
                .Name = "txtImporteNeto"
                .Location = New System.Drawing.Point(100, 75)
                .Size = New System.Drawing.Size(100, 20)
            End With
            Me.gbxRetencion.Controls.Add(Me.txtImporteNeto)
            'gbxBilletes
            With Me.gbxBilletes
                .Name = "gbxBilletes"
                .Location = New System.Drawing.Point(12, 72)
                .Size = New System.Drawing.Size(350, 130)
                .Text = "Billetes"
                .Visible = False
            End With
            Me.Controls.Add(Me.gbxBilletes)
            'dgvBilletes
            With Me.dgvBilletes
                .Name = "dgvBilletes"
                .Location = New System.Drawing.Point(10, 18)
                .Size = New System.Drawing.Size(330, 105)
                .RowHeadersVisible = False
                .ColumnCount = 2
                .Columns(0).HeaderText = "Denominación"
                .Columns(1).HeaderText = "Número"
                .Columns(1).Width = 180
            End With
            Me.gbxBilletes.Controls.Add(Me.dgvBilletes)
            'btnAceptar
            With Me.btnAceptar
                .Name = "btnAceptar"
                .Location = New System.Drawing.Point(206, 238)
                .Size = New System.Drawing.Size(75, 23)
                .Text = "Aceptar"
                .TabIndex = 10
            End With
            Me.Controls.Add(Me.btnAceptar)
            'btnCancelar
            With Me.btnCancelar
                .Name = "btnCancelar"
                .Location = New System.Drawing.Point(287, 238)
                .Size = New System.Drawing.Size(75, 23)
                .Text = "Cancelar"
                .TabIndex = 11
            End With
            Me.Controls.Add(Me.btnCancelar)
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(374, 273)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FrmPago"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Pago"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblFormaPago As System.Windows.Forms.Label
        Friend WithEvents cbxFormaPago As System.Windows.Forms.ComboBox
        Friend WithEvents lblImporte As System.Windows.Forms.Label
        Friend WithEvents txtImporte As System.Windows.Forms.TextBox
        Friend WithEvents chkVuelto As System.Windows.Forms.CheckBox
        Friend WithEvents gbxTarjeta As System.Windows.Forms.GroupBox
        Friend WithEvents lblTarjeta As System.Windows.Forms.Label
        Friend WithEvents cbxTarjeta As System.Windows.Forms.ComboBox
        Friend WithEvents lblLote As System.Windows.Forms.Label
        Friend WithEvents nudLote As System.Windows.Forms.NumericUpDown
        Friend WithEvents lblCupon As System.Windows.Forms.Label
        Friend WithEvents txtCupon As System.Windows.Forms.TextBox
        Friend WithEvents lblCuotasTarjeta As System.Windows.Forms.Label
        Friend WithEvents nudCuotasTarjeta As System.Windows.Forms.NumericUpDown
        Friend WithEvents lblFechaCupon As System.Windows.Forms.Label
        Friend WithEvents dtpFechaCupon As System.Windows.Forms.DateTimePicker
        Friend WithEvents gbxCtaCte As System.Windows.Forms.GroupBox
        Friend WithEvents lblCuotasCtaCte As System.Windows.Forms.Label
        Friend WithEvents nudCuotasCtaCte As System.Windows.Forms.NumericUpDown
        Friend WithEvents lblVencimientoCtaCte As System.Windows.Forms.Label
        Friend WithEvents dtpVencimientoCtaCte As System.Windows.Forms.DateTimePicker
        Friend WithEvents lblInteres As System.Windows.Forms.Label
        Friend WithEvents txtInteres As System.Windows.Forms.TextBox
        Friend WithEvents lblNroTarjeta As System.Windows.Forms.Label
        Friend WithEvents txtNroTarjeta As System.Windows.Forms.TextBox
        Friend WithEvents gbxCheque As System.Windows.Forms.GroupBox
        Friend WithEvents lblBanco As System.Windows.Forms.Label
        Friend WithEvents txtBanco As System.Windows.Forms.TextBox
        Friend WithEvents lblNroCheque As System.Windows.Forms.Label
        Friend WithEvents txtNroCheque As System.Windows.Forms.TextBox
        Friend WithEvents lblPertenece As System.Windows.Forms.Label
        Friend WithEvents txtPertenece As System.Windows.Forms.TextBox
        Friend WithEvents lblEmision As System.Windows.Forms.Label
        Friend WithEvents dtpEmision As System.Windows.Forms.DateTimePicker
        Friend WithEvents dtpVencimientoCheque As System.Windows.Forms.DateTimePicker
        Friend WithEvents gbxRetencion As System.Windows.Forms.GroupBox
        Friend WithEvents lblRetencion As System.Windows.Forms.Label
        Friend WithEvents cbxRetencion As System.Windows.Forms.ComboBox
        Friend WithEvents lblNroRetencion As System.Windows.Forms.Label
        Friend WithEvents txtNroRetencion As System.Windows.Forms.TextBox
        Friend WithEvents lblImporteNeto As System.Windows.Forms.Label
        Friend WithEvents txtImporteNeto As System.Windows.Forms.TextBox
        Friend WithEvents gbxBilletes As System.Windows.Forms.GroupBox
        Friend WithEvents dgvBilletes As System.Windows.Forms.DataGridView
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
