Namespace Global.modEntidad
    Partial Class FrmTelefono
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.cbxTipo = New System.Windows.Forms.ComboBox()
            Me.txtCodArea = New System.Windows.Forms.TextBox()
            Me.txtNumero = New System.Windows.Forms.TextBox()
            Me.txtHorarioManana = New System.Windows.Forms.TextBox()
            Me.txtHorarioTarde = New System.Windows.Forms.TextBox()
            Me.txtObservaciones = New System.Windows.Forms.TextBox()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.btnCancelar = New System.Windows.Forms.Button()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
            Me.SuspendLayout()
            Dim etiquetas = {"Tipo:", "Cód. área:", "Número:", "Horario mañana:", "Horario tarde:", "Observaciones:"}
            Dim campos As System.Windows.Forms.Control() = {Me.cbxTipo, Me.txtCodArea, Me.txtNumero, Me.txtHorarioManana, Me.txtHorarioTarde, Me.txtObservaciones}
            For i = 0 To campos.Length - 1
                Dim lbl As New System.Windows.Forms.Label With {.Text = etiquetas(i), .Location = New System.Drawing.Point(12, 15 + i * 28), .Size = New System.Drawing.Size(100, 20)}
                Me.Controls.Add(lbl)
                campos(i).Location = New System.Drawing.Point(115, 12 + i * 28)
                campos(i).Size = New System.Drawing.Size(200, 20)
                campos(i).TabIndex = i
                Me.Controls.Add(campos(i))
            Next
            Me.cbxTipo.Name = "cbxTipo"
            Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.txtCodArea.Name = "txtCodArea"
            Me.txtCodArea.MaxLength = 6
            Me.txtNumero.Name = "txtNumero"
            Me.txtNumero.MaxLength = 20
            Me.txtHorarioManana.Name = "txtHorarioManana"
            Me.txtHorarioTarde.Name = "txtHorarioTarde"
            Me.txtObservaciones.Name = "txtObservaciones"
            Me.btnAceptar.Location = New System.Drawing.Point(159, 185)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(75, 25)
            Me.btnAceptar.TabIndex = 6
            Me.btnAceptar.Text = "Aceptar"
            Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancelar.Location = New System.Drawing.Point(240, 185)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(75, 25)
            Me.btnCancelar.TabIndex = 7
            Me.btnCancelar.Text = "Cancelar"
            Me.Controls.Add(Me.btnAceptar)
            Me.Controls.Add(Me.btnCancelar)
            Me.AcceptButton = Me.btnAceptar
            Me.CancelButton = Me.btnCancelar
            Me.ClientSize = New System.Drawing.Size(330, 222)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FrmTelefono"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Teléfono"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
        Friend WithEvents txtCodArea As System.Windows.Forms.TextBox
        Friend WithEvents txtNumero As System.Windows.Forms.TextBox
        Friend WithEvents txtHorarioManana As System.Windows.Forms.TextBox
        Friend WithEvents txtHorarioTarde As System.Windows.Forms.TextBox
        Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents btnCancelar As System.Windows.Forms.Button
        Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    End Class
End Namespace
