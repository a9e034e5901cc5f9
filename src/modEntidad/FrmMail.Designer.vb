Namespace Global.modEntidad
    Partial Class FrmMail
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.txtMail = New System.Windows.Forms.TextBox()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.cbxTipo = New System.Windows.Forms.ComboBox()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
            Me.SuspendLayout()
            Me.Label1.Location = New System.Drawing.Point(12, 15)
            Me.Label1.Size = New System.Drawing.Size(60, 20)
            Me.Label1.Text = "Correo:"
            Me.txtMail.Location = New System.Drawing.Point(80, 12)
            Me.txtMail.Name = "txtMail"
            Me.txtMail.Size = New System.Drawing.Size(260, 20)
            Me.txtMail.TabIndex = 0
            Me.Label2.Location = New System.Drawing.Point(12, 45)
            Me.Label2.Size = New System.Drawing.Size(60, 20)
            Me.Label2.Text = "Tipo:"
            Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxTipo.Location = New System.Drawing.Point(80, 42)
            Me.cbxTipo.Name = "cbxTipo"
            Me.cbxTipo.Size = New System.Drawing.Size(150, 21)
            Me.cbxTipo.TabIndex = 1
            Me.btnAceptar.Location = New System.Drawing.Point(184, 78)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.TabIndex = 2
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(265, 78)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.TabIndex = 3
            Me.btnCancelar.Text = "Cancelar"
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(354, 115)
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtMail, Me.Label2, Me.cbxTipo, Me.btnAceptar, Me.btnCancelar})
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FrmMail"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Correo electrónico"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents txtMail As System.Windows.Forms.TextBox
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
        Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    End Class
End Namespace
