Namespace Global.modEntidad
    Partial Class FrmCuentaEnt
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.txtCbu = New System.Windows.Forms.TextBox()
            Me.txtTitular = New System.Windows.Forms.TextBox()
            Me.txtCuit = New System.Windows.Forms.TextBox()
            Me.cbxTipo = New System.Windows.Forms.ComboBox()
            Me.txtDescripcion = New System.Windows.Forms.TextBox()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
            Me.SuspendLayout()
            Dim etiquetas = {"CBU:", "Titular:", "CUIT:", "Tipo:", "Banco / descripción:"}
            Dim campos As System.Windows.Forms.Control() = {Me.txtCbu, Me.txtTitular, Me.txtCuit, Me.cbxTipo, Me.txtDescripcion}
            For i = 0 To campos.Length - 1
                Me.Controls.Add(New System.Windows.Forms.Label With {.Text = etiquetas(i), .Location = New System.Drawing.Point(12, 15 + i * 28), .Size = New System.Drawing.Size(115, 20)})
                campos(i).Location = New System.Drawing.Point(130, 12 + i * 28)
                campos(i).Size = New System.Drawing.Size(220, 20)
                campos(i).TabIndex = i
                Me.Controls.Add(campos(i))
            Next
            Me.txtCbu.Name = "txtCbu"
            Me.txtCbu.MaxLength = 22
            Me.txtTitular.Name = "txtTitular"
            Me.txtCuit.Name = "txtCuit"
            Me.cbxTipo.Name = "cbxTipo"
            Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.txtDescripcion.Name = "txtDescripcion"
            Me.btnAceptar.Location = New System.Drawing.Point(194, 158)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.TabIndex = 5
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(275, 158)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.TabIndex = 6
            Me.btnCancelar.Text = "Cancelar"
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(364, 195)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FrmCuentaEnt"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Cuenta bancaria"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents txtCbu As System.Windows.Forms.TextBox
        Friend WithEvents txtTitular As System.Windows.Forms.TextBox
        Friend WithEvents txtCuit As System.Windows.Forms.TextBox
        Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
        Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
        Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    End Class
End Namespace
