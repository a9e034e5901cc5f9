Namespace Global.modEntidad
    Partial Class FrmEntidadRelacion
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.lstRelacionados = New System.Windows.Forms.ListBox()
            Me.pnlBotones = New System.Windows.Forms.Panel()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.pnlBotones.SuspendLayout()
            Me.SuspendLayout()
            Me.lstRelacionados.Dock = System.Windows.Forms.DockStyle.Fill
            Me.lstRelacionados.Name = "lstRelacionados"
            Me.btnAceptar.Location = New System.Drawing.Point(162, 6)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(243, 6)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.Text = "Cancelar"
            Me.pnlBotones.Controls.Add(Me.btnAceptar)
            Me.pnlBotones.Controls.Add(Me.btnCancelar)
            Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pnlBotones.Height = 38
            Me.Controls.Add(Me.lstRelacionados)
            Me.Controls.Add(Me.pnlBotones)
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(326, 250)
            Me.MinimizeBox = False
            Me.Name = "FrmEntidadRelacion"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Personas relacionadas"
            Me.pnlBotones.ResumeLayout(False)
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents lstRelacionados As System.Windows.Forms.ListBox
        Friend WithEvents pnlBotones As System.Windows.Forms.Panel
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
