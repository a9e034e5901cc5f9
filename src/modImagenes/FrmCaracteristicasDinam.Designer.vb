Namespace Global.modImagenes
    Partial Class FrmCaracteristicasDinam
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.flpCaracteristicas = New System.Windows.Forms.FlowLayoutPanel()
            Me.lblVacio = New System.Windows.Forms.Label()
            Me.SuspendLayout()
            Me.flpCaracteristicas.AutoScroll = True
            Me.flpCaracteristicas.Dock = System.Windows.Forms.DockStyle.Fill
            Me.flpCaracteristicas.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
            Me.flpCaracteristicas.Name = "flpCaracteristicas"
            Me.lblVacio.Dock = System.Windows.Forms.DockStyle.Top
            Me.lblVacio.Name = "lblVacio"
            Me.lblVacio.Text = "No hay características cargadas de este tipo."
            Me.lblVacio.Visible = False
            Me.Controls.Add(Me.flpCaracteristicas)
            Me.Controls.Add(Me.lblVacio)
            Me.ClientSize = New System.Drawing.Size(400, 300)
            Me.Name = "FrmCaracteristicasDinam"
            Me.Text = "Características"
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents flpCaracteristicas As System.Windows.Forms.FlowLayoutPanel
        Friend WithEvents lblVacio As System.Windows.Forms.Label
    End Class
End Namespace
