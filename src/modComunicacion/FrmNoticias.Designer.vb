Namespace Global.modComunicacion
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmNoticias
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.webNoticias = New System.Windows.Forms.WebBrowser()
            Me.SuspendLayout()
            Me.webNoticias.Dock = System.Windows.Forms.DockStyle.Fill
            Me.webNoticias.Name = "webNoticias"
            Me.ClientSize = New System.Drawing.Size(420, 220)
            Me.Controls.Add(Me.webNoticias)
            Me.Name = "FrmNoticias"
            Me.Text = "Notificaciones"
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents webNoticias As System.Windows.Forms.WebBrowser
    End Class
End Namespace
