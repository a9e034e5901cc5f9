Namespace Global.modEntidad
    Partial Class FrmCaracteristica
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.clbCaracteristicas = New System.Windows.Forms.CheckedListBox()
            Me.pnlAlta = New System.Windows.Forms.Panel()
            Me.txtNueva = New System.Windows.Forms.TextBox()
            Me.btnAgregar = New System.Windows.Forms.Button()
            Me.pnlBotones = New System.Windows.Forms.Panel()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.pnlAlta.SuspendLayout()
            Me.pnlBotones.SuspendLayout()
            Me.SuspendLayout()
            Me.clbCaracteristicas.Dock = System.Windows.Forms.DockStyle.Fill
            Me.clbCaracteristicas.Name = "clbCaracteristicas"
            Me.clbCaracteristicas.TabIndex = 0
            Me.txtNueva.Location = New System.Drawing.Point(6, 6)
            Me.txtNueva.Name = "txtNueva"
            Me.txtNueva.Size = New System.Drawing.Size(250, 20)
            Me.btnAgregar.Location = New System.Drawing.Point(262, 4)
            Me.btnAgregar.Name = "btnAgregar"
            Me.btnAgregar.Size = New System.Drawing.Size(75, 24)
            Me.btnAgregar.Text = "Agregar"
            Me.pnlAlta.Controls.Add(Me.txtNueva)
            Me.pnlAlta.Controls.Add(Me.btnAgregar)
            Me.pnlAlta.Dock = System.Windows.Forms.DockStyle.Top
            Me.pnlAlta.Height = 34
            Me.pnlAlta.Name = "pnlAlta"
            Me.btnAceptar.Location = New System.Drawing.Point(181, 6)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(262, 6)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.Text = "Cancelar"
            Me.pnlBotones.Controls.Add(Me.btnAceptar)
            Me.pnlBotones.Controls.Add(Me.btnCancelar)
            Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pnlBotones.Height = 38
            Me.pnlBotones.Name = "pnlBotones"
            Me.Controls.Add(Me.clbCaracteristicas)
            Me.Controls.Add(Me.pnlAlta)
            Me.Controls.Add(Me.pnlBotones)
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(344, 330)
            Me.MinimizeBox = False
            Me.Name = "FrmCaracteristica"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Características"
            Me.pnlAlta.ResumeLayout(False)
            Me.pnlAlta.PerformLayout()
            Me.pnlBotones.ResumeLayout(False)
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents clbCaracteristicas As System.Windows.Forms.CheckedListBox
        Friend WithEvents pnlAlta As System.Windows.Forms.Panel
        Friend WithEvents txtNueva As System.Windows.Forms.TextBox
        Friend WithEvents btnAgregar As System.Windows.Forms.Button
        Friend WithEvents pnlBotones As System.Windows.Forms.Panel
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
