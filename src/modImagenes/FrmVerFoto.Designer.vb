Namespace Global.modImagenes
    Partial Class FrmVerFoto
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.pbFoto = New System.Windows.Forms.PictureBox()
            CType(Me.pbFoto, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            Me.pbFoto.BackColor = System.Drawing.Color.Black
            Me.pbFoto.Dock = System.Windows.Forms.DockStyle.Fill
            Me.pbFoto.Name = "pbFoto"
            Me.pbFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
            Me.Controls.Add(Me.pbFoto)
            Me.ClientSize = New System.Drawing.Size(640, 480)
            Me.KeyPreview = True
            Me.Name = "FrmVerFoto"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Foto"
            CType(Me.pbFoto, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents pbFoto As System.Windows.Forms.PictureBox
    End Class
End Namespace
