Namespace Global.modPermisos
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmAutorizar
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerNonUserCode()>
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
            Me.lblMensaje = New System.Windows.Forms.Label()
            Me.lblUsuario = New System.Windows.Forms.Label()
            Me.txtUsuario = New System.Windows.Forms.TextBox()
            Me.lblClave = New System.Windows.Forms.Label()
            Me.txtClave = New System.Windows.Forms.TextBox()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblMensaje
            '
            Me.lblMensaje.Location = New System.Drawing.Point(12, 9)
            Me.lblMensaje.Name = "lblMensaje"
            Me.lblMensaje.Size = New System.Drawing.Size(320, 48)
            Me.lblMensaje.TabIndex = 0
            '
            'lblUsuario
            '
            Me.lblUsuario.Location = New System.Drawing.Point(12, 64)
            Me.lblUsuario.Name = "lblUsuario"
            Me.lblUsuario.Size = New System.Drawing.Size(80, 20)
            Me.lblUsuario.TabIndex = 1
            Me.lblUsuario.Text = "Usuario:"
            Me.lblUsuario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'txtUsuario
            '
            Me.txtUsuario.Location = New System.Drawing.Point(98, 64)
            Me.txtUsuario.Name = "txtUsuario"
            Me.txtUsuario.Size = New System.Drawing.Size(234, 20)
            Me.txtUsuario.TabIndex = 2
            '
            'lblClave
            '
            Me.lblClave.Location = New System.Drawing.Point(12, 92)
            Me.lblClave.Name = "lblClave"
            Me.lblClave.Size = New System.Drawing.Size(80, 20)
            Me.lblClave.TabIndex = 3
            Me.lblClave.Text = "Contraseña:"
            Me.lblClave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'txtClave
            '
            Me.txtClave.Location = New System.Drawing.Point(98, 92)
            Me.txtClave.Name = "txtClave"
            Me.txtClave.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
            Me.txtClave.Size = New System.Drawing.Size(234, 20)
            Me.txtClave.TabIndex = 4
            '
            'btnAceptar
            '
            Me.btnAceptar.Location = New System.Drawing.Point(176, 126)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.TabIndex = 5
            Me.btnAceptar.Text = "Autorizar"
            '
            'btnCancelar
            '
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(257, 126)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.TabIndex = 6
            Me.btnCancelar.Text = "Cancelar"
            '
            'FrmAutorizar
            '
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(344, 163)
            Me.Controls.Add(Me.lblMensaje)
            Me.Controls.Add(Me.lblUsuario)
            Me.Controls.Add(Me.txtUsuario)
            Me.Controls.Add(Me.lblClave)
            Me.Controls.Add(Me.txtClave)
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FrmAutorizar"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Autorización"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblMensaje As System.Windows.Forms.Label
        Friend WithEvents lblUsuario As System.Windows.Forms.Label
        Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
        Friend WithEvents lblClave As System.Windows.Forms.Label
        Friend WithEvents txtClave As System.Windows.Forms.TextBox
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
