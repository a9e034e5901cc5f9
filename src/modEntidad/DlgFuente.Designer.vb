Namespace Global.modEntidad
    Partial Class DlgFuente
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.clbFuentes = New System.Windows.Forms.CheckedListBox()
            Me.pnlAlta = New System.Windows.Forms.Panel()
            Me.cbxTipo = New System.Windows.Forms.ComboBox()
            Me.txtNombre = New System.Windows.Forms.TextBox()
            Me.btnAgregar = New System.Windows.Forms.Button()
            Me.pnlBotones = New System.Windows.Forms.Panel()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.pnlAlta.SuspendLayout()
            Me.pnlBotones.SuspendLayout()
            Me.SuspendLayout()
            Me.clbFuentes.Dock = System.Windows.Forms.DockStyle.Fill
            Me.clbFuentes.FormattingEnabled = True
            Me.clbFuentes.Name = "clbFuentes"
            Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxTipo.Location = New System.Drawing.Point(6, 6)
            Me.cbxTipo.Name = "cbxTipo"
            Me.cbxTipo.Size = New System.Drawing.Size(100, 21)
            Me.txtNombre.Location = New System.Drawing.Point(112, 6)
            Me.txtNombre.Name = "txtNombre"
            Me.txtNombre.Size = New System.Drawing.Size(150, 20)
            Me.btnAgregar.Location = New System.Drawing.Point(268, 4)
            Me.btnAgregar.Name = "btnAgregar"
            Me.btnAgregar.Size = New System.Drawing.Size(70, 24)
            Me.btnAgregar.Text = "Agregar"
            Me.pnlAlta.Controls.AddRange(New System.Windows.Forms.Control() {Me.cbxTipo, Me.txtNombre, Me.btnAgregar})
            Me.pnlAlta.Dock = System.Windows.Forms.DockStyle.Top
            Me.pnlAlta.Height = 34
            Me.pnlAlta.Name = "pnlAlta"
            Me.btnAceptar.Location = New System.Drawing.Point(182, 6)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(263, 6)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.Text = "Cancelar"
            Me.pnlBotones.Controls.Add(Me.btnAceptar)
            Me.pnlBotones.Controls.Add(Me.btnCancelar)
            Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pnlBotones.Height = 38
            Me.pnlBotones.Name = "pnlBotones"
            Me.Controls.Add(Me.clbFuentes)
            Me.Controls.Add(Me.pnlAlta)
            Me.Controls.Add(Me.pnlBotones)
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(346, 330)
            Me.MinimizeBox = False
            Me.Name = "DlgFuente"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Fuentes de motivación"
            Me.pnlAlta.ResumeLayout(False)
            Me.pnlAlta.PerformLayout()
            Me.pnlBotones.ResumeLayout(False)
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents clbFuentes As System.Windows.Forms.CheckedListBox
        Friend WithEvents pnlAlta As System.Windows.Forms.Panel
        Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
        Friend WithEvents txtNombre As System.Windows.Forms.TextBox
        Friend WithEvents btnAgregar As System.Windows.Forms.Button
        Friend WithEvents pnlBotones As System.Windows.Forms.Panel
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
