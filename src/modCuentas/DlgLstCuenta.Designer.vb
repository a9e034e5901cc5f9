Namespace Global.modCuentas
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class DlgLstCuenta
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.lblBuscar = New System.Windows.Forms.Label()
            Me.txtBuscar = New System.Windows.Forms.TextBox()
            Me.clbCuentas = New System.Windows.Forms.CheckedListBox()
            Me.btnTodas = New System.Windows.Forms.Button()
            Me.btnNinguna = New System.Windows.Forms.Button()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblBuscar
            '
            Me.lblBuscar.AutoSize = True
            Me.lblBuscar.Location = New System.Drawing.Point(12, 15)
            Me.lblBuscar.Name = "lblBuscar"
            Me.lblBuscar.Text = "Buscar:"
            '
            'txtBuscar
            '
            Me.txtBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.txtBuscar.Location = New System.Drawing.Point(62, 12)
            Me.txtBuscar.Name = "txtBuscar"
            Me.txtBuscar.Size = New System.Drawing.Size(310, 20)
            Me.txtBuscar.TabIndex = 0
            '
            'clbCuentas
            '
            Me.clbCuentas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.clbCuentas.CheckOnClick = True
            Me.clbCuentas.Location = New System.Drawing.Point(12, 40)
            Me.clbCuentas.Name = "clbCuentas"
            Me.clbCuentas.Size = New System.Drawing.Size(360, 304)
            Me.clbCuentas.TabIndex = 1
            '
            'btnTodas
            '
            Me.btnTodas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.btnTodas.Location = New System.Drawing.Point(12, 354)
            Me.btnTodas.Name = "btnTodas"
            Me.btnTodas.Size = New System.Drawing.Size(70, 26)
            Me.btnTodas.TabIndex = 2
            Me.btnTodas.Text = "Todas"
            '
            'btnNinguna
            '
            Me.btnNinguna.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.btnNinguna.Location = New System.Drawing.Point(88, 354)
            Me.btnNinguna.Name = "btnNinguna"
            Me.btnNinguna.Size = New System.Drawing.Size(70, 26)
            Me.btnNinguna.TabIndex = 3
            Me.btnNinguna.Text = "Ninguna"
            '
            'btnAceptar
            '
            Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnAceptar.Location = New System.Drawing.Point(216, 354)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 26)
            Me.btnAceptar.TabIndex = 4
            Me.btnAceptar.Text = "Aceptar"
            '
            'btnCancelar
            '
            Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(297, 354)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 26)
            Me.btnCancelar.TabIndex = 5
            Me.btnCancelar.Text = "Cancelar"
            '
            'DlgLstCuenta
            '
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(384, 392)
            Me.Controls.Add(Me.lblBuscar)
            Me.Controls.Add(Me.txtBuscar)
            Me.Controls.Add(Me.clbCuentas)
            Me.Controls.Add(Me.btnTodas)
            Me.Controls.Add(Me.btnNinguna)
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.MinimizeBox = False
            Me.Name = "DlgLstCuenta"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Cuentas"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Friend WithEvents lblBuscar As System.Windows.Forms.Label
        Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
        Friend WithEvents clbCuentas As System.Windows.Forms.CheckedListBox
        Friend WithEvents btnTodas As System.Windows.Forms.Button
        Friend WithEvents btnNinguna As System.Windows.Forms.Button
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
    End Class
End Namespace
