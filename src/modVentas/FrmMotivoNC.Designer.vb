Namespace Global.modVentas
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmMotivoNC
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.lblProducto = New System.Windows.Forms.Label()
            Me.lblProducto.Name = "lblProducto"
            Me.cbxMotivo = New System.Windows.Forms.ComboBox()
            Me.cbxMotivo.Name = "cbxMotivo"
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.btnCancelar.Name = "btnCancelar"
            Me.erpError = New System.Windows.Forms.ErrorProvider(Me.components)
            Me.SuspendLayout()
            Me.lblProducto.Location = New System.Drawing.Point(12, 12)
            Me.lblProducto.Size = New System.Drawing.Size(400, 34)
            Me.cbxMotivo.Location = New System.Drawing.Point(12, 52)
            Me.cbxMotivo.Size = New System.Drawing.Size(380, 21)
            Me.btnAceptar.Text = "Aceptar"
            Me.btnAceptar.Location = New System.Drawing.Point(236, 88)
            Me.btnCancelar.Text = "Cancelar"
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(320, 88)
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(424, 124)
            Me.Controls.Add(Me.lblProducto)
            Me.Controls.Add(Me.cbxMotivo)
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FrmMotivoNC"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Motivo de devolución"
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents lblProducto As System.Windows.Forms.Label
        Friend WithEvents cbxMotivo As System.Windows.Forms.ComboBox
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
        Friend WithEvents erpError As System.Windows.Forms.ErrorProvider
    End Class
End Namespace
