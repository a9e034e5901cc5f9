Namespace Global.modTesoreria
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class GridFinder
        Inherits System.Windows.Forms.UserControl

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
            Me.lblBuscar = New System.Windows.Forms.Label()
            Me.txtBuscar = New System.Windows.Forms.TextBox()
            Me.btnSiguiente = New System.Windows.Forms.Button()
            Me.btnCerrar = New System.Windows.Forms.Button()
            Me.lblResultado = New System.Windows.Forms.Label()
            Me.SuspendLayout()
            '
            'lblBuscar
            '
            Me.lblBuscar.AutoSize = True
            Me.lblBuscar.Location = New System.Drawing.Point(4, 8)
            Me.lblBuscar.Name = "lblBuscar"
            Me.lblBuscar.Text = "Buscar:"
            '
            'txtBuscar
            '
            Me.txtBuscar.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Me.txtBuscar.Location = New System.Drawing.Point(52, 5)
            Me.txtBuscar.Name = "txtBuscar"
            Me.txtBuscar.Size = New System.Drawing.Size(140, 20)
            Me.txtBuscar.TabIndex = 0
            '
            'btnSiguiente
            '
            Me.btnSiguiente.Location = New System.Drawing.Point(4, 32)
            Me.btnSiguiente.Name = "btnSiguiente"
            Me.btnSiguiente.Size = New System.Drawing.Size(75, 23)
            Me.btnSiguiente.TabIndex = 1
            Me.btnSiguiente.Text = "Siguiente"
            Me.btnSiguiente.UseVisualStyleBackColor = True
            '
            'btnCerrar
            '
            Me.btnCerrar.Location = New System.Drawing.Point(84, 32)
            Me.btnCerrar.Name = "btnCerrar"
            Me.btnCerrar.Size = New System.Drawing.Size(60, 23)
            Me.btnCerrar.TabIndex = 2
            Me.btnCerrar.Text = "Cerrar"
            Me.btnCerrar.UseVisualStyleBackColor = True
            '
            'lblResultado
            '
            Me.lblResultado.AutoSize = True
            Me.lblResultado.ForeColor = System.Drawing.Color.IndianRed
            Me.lblResultado.Location = New System.Drawing.Point(150, 37)
            Me.lblResultado.Name = "lblResultado"
            '
            'GridFinder
            '
            Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Controls.Add(Me.lblBuscar)
            Me.Controls.Add(Me.txtBuscar)
            Me.Controls.Add(Me.btnSiguiente)
            Me.Controls.Add(Me.btnCerrar)
            Me.Controls.Add(Me.lblResultado)
            Me.Name = "GridFinder"
            Me.Size = New System.Drawing.Size(200, 62)
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents lblBuscar As System.Windows.Forms.Label
        Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
        Friend WithEvents btnSiguiente As System.Windows.Forms.Button
        Friend WithEvents btnCerrar As System.Windows.Forms.Button
        Friend WithEvents lblResultado As System.Windows.Forms.Label
    End Class
End Namespace
