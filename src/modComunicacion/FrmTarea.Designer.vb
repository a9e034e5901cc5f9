Namespace Global.modComunicacion
    Partial Class FrmTarea
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.lblEntidad = New System.Windows.Forms.Label()
            Me.txtDescripcion = New System.Windows.Forms.TextBox()
            Me.cbxEstado = New System.Windows.Forms.ComboBox()
            Me.dtpFechaTarea = New System.Windows.Forms.DateTimePicker()
            Me.dtpVencimiento = New System.Windows.Forms.DateTimePicker()
            Me.cbxResponsable = New System.Windows.Forms.ComboBox()
            Me.cbxCategoria = New System.Windows.Forms.ComboBox()
            Me.txtTelefono = New System.Windows.Forms.TextBox()
            Me.lblRegistro = New System.Windows.Forms.Label()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
            Me.SuspendLayout()
            Me.lblEntidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
            Me.lblEntidad.Location = New System.Drawing.Point(12, 9)
            Me.lblEntidad.Name = "lblEntidad"
            Me.lblEntidad.Size = New System.Drawing.Size(440, 20)
            Me.txtDescripcion.Multiline = True
            Me.txtDescripcion.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            Me.txtDescripcion.Name = "txtDescripcion"
            Me.cbxEstado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxEstado.Name = "cbxEstado"
            Me.dtpFechaTarea.CustomFormat = "dd/MM/yyyy HH:mm"
            Me.dtpFechaTarea.Format = System.Windows.Forms.DateTimePickerFormat.Custom
            Me.dtpFechaTarea.Name = "dtpFechaTarea"
            Me.dtpVencimiento.CustomFormat = "dd/MM/yyyy HH:mm"
            Me.dtpVencimiento.Format = System.Windows.Forms.DateTimePickerFormat.Custom
            Me.dtpVencimiento.Name = "dtpVencimiento"
            Me.cbxResponsable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxResponsable.Name = "cbxResponsable"
            Me.cbxCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxCategoria.Name = "cbxCategoria"
            Me.txtTelefono.Name = "txtTelefono"
            Dim etiquetas = {"Descripción:", "Estado:", "Realizar el:", "Vence el:", "Responsable:", "Categoría:", "Teléfono contacto:"}
            Dim campos As System.Windows.Forms.Control() = {Me.txtDescripcion, Me.cbxEstado, Me.dtpFechaTarea, Me.dtpVencimiento, Me.cbxResponsable, Me.cbxCategoria, Me.txtTelefono}
            Dim y = 38
            For i = 0 To campos.Length - 1
                Me.Controls.Add(New System.Windows.Forms.Label With {.Text = etiquetas(i), .Location = New System.Drawing.Point(12, y + 3), .Size = New System.Drawing.Size(110, 20)})
                campos(i).Location = New System.Drawing.Point(125, y)
                campos(i).Size = New System.Drawing.Size(327, If(i = 0, 90, 20))
                campos(i).TabIndex = i
                Me.Controls.Add(campos(i))
                y += If(i = 0, 98, 28)
            Next
            Me.lblRegistro.Location = New System.Drawing.Point(12, y + 4)
            Me.lblRegistro.Name = "lblRegistro"
            Me.lblRegistro.Size = New System.Drawing.Size(270, 20)
            Me.btnAceptar.Location = New System.Drawing.Point(296, y)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.TabIndex = 7
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(377, y)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.TabIndex = 8
            Me.btnCancelar.Text = "Cancelar"
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblEntidad, Me.lblRegistro, Me.btnAceptar, Me.btnCancelar})
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(466, y + 38)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FrmTarea"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Tarea"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblEntidad As System.Windows.Forms.Label
        Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
        Friend WithEvents cbxEstado As System.Windows.Forms.ComboBox
        Friend WithEvents dtpFechaTarea As System.Windows.Forms.DateTimePicker
        Friend WithEvents dtpVencimiento As System.Windows.Forms.DateTimePicker
        Friend WithEvents cbxResponsable As System.Windows.Forms.ComboBox
        Friend WithEvents cbxCategoria As System.Windows.Forms.ComboBox
        Friend WithEvents txtTelefono As System.Windows.Forms.TextBox
        Friend WithEvents lblRegistro As System.Windows.Forms.Label
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
        Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    End Class
End Namespace
