Namespace Global.modFunciones
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmIngresar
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
            Me.lblEtiqueta = New System.Windows.Forms.Label()
            Me.txtValor = New System.Windows.Forms.TextBox()
            Me.cbxValor = New System.Windows.Forms.ComboBox()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblMensaje
            '
            Me.lblMensaje.Location = New System.Drawing.Point(12, 9)
            Me.lblMensaje.Name = "lblMensaje"
            Me.lblMensaje.Size = New System.Drawing.Size(360, 36)
            Me.lblMensaje.TabIndex = 0
            '
            'lblEtiqueta
            '
            Me.lblEtiqueta.Location = New System.Drawing.Point(12, 52)
            Me.lblEtiqueta.Name = "lblEtiqueta"
            Me.lblEtiqueta.Size = New System.Drawing.Size(100, 21)
            Me.lblEtiqueta.TabIndex = 1
            Me.lblEtiqueta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'txtValor
            '
            Me.txtValor.Location = New System.Drawing.Point(118, 52)
            Me.txtValor.Name = "txtValor"
            Me.txtValor.Size = New System.Drawing.Size(254, 20)
            Me.txtValor.TabIndex = 2
            '
            'cbxValor
            '
            Me.cbxValor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxValor.Location = New System.Drawing.Point(118, 52)
            Me.cbxValor.Name = "cbxValor"
            Me.cbxValor.Size = New System.Drawing.Size(254, 21)
            Me.cbxValor.TabIndex = 3
            Me.cbxValor.Visible = False
            '
            'btnAceptar
            '
            Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnAceptar.Location = New System.Drawing.Point(216, 88)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.TabIndex = 4
            Me.btnAceptar.Text = "Aceptar"
            '
            'btnCancelar
            '
            Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(297, 88)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.TabIndex = 5
            Me.btnCancelar.Text = "Cancelar"
            '
            'FrmIngresar
            '
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(384, 125)
            Me.Controls.Add(Me.lblMensaje)
            Me.Controls.Add(Me.lblEtiqueta)
            Me.Controls.Add(Me.txtValor)
            Me.Controls.Add(Me.cbxValor)
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FrmIngresar"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Ingresar"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblMensaje As System.Windows.Forms.Label
        Friend WithEvents lblEtiqueta As System.Windows.Forms.Label
        Friend WithEvents txtValor As System.Windows.Forms.TextBox
        Friend WithEvents cbxValor As System.Windows.Forms.ComboBox
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
