Namespace Global.modImagenes
    Partial Class FrmImagenesEntidadAdm
        Inherits System.Windows.Forms.Form

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
            Me.btnAgregar = New System.Windows.Forms.ToolStripButton()
            Me.btnVer = New System.Windows.Forms.ToolStripButton()
            Me.btnQuitar = New System.Windows.Forms.ToolStripButton()
            Me.lvwFotos = New System.Windows.Forms.ListView()
            Me.imlFotos = New System.Windows.Forms.ImageList(Me.components)
            Me.ToolStrip1.SuspendLayout()
            Me.SuspendLayout()
            Me.btnAgregar.Name = "btnAgregar"
            Me.btnAgregar.Text = "Agregar foto"
            Me.btnVer.Name = "btnVer"
            Me.btnVer.Text = "Ver"
            Me.btnQuitar.Name = "btnQuitar"
            Me.btnQuitar.Text = "Quitar"
            Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregar, Me.btnVer, Me.btnQuitar})
            Me.ToolStrip1.Name = "ToolStrip1"
            Me.imlFotos.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
            Me.imlFotos.ImageSize = New System.Drawing.Size(96, 96)
            Me.lvwFotos.Dock = System.Windows.Forms.DockStyle.Fill
            Me.lvwFotos.LargeImageList = Me.imlFotos
            Me.lvwFotos.MultiSelect = False
            Me.lvwFotos.Name = "lvwFotos"
            Me.lvwFotos.View = System.Windows.Forms.View.LargeIcon
            Me.Controls.Add(Me.lvwFotos)
            Me.Controls.Add(Me.ToolStrip1)
            Me.ClientSize = New System.Drawing.Size(500, 350)
            Me.Name = "FrmImagenesEntidadAdm"
            Me.Text = "Imágenes"
            Me.ToolStrip1.ResumeLayout(False)
            Me.ToolStrip1.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
        Friend WithEvents btnAgregar As System.Windows.Forms.ToolStripButton
        Friend WithEvents btnVer As System.Windows.Forms.ToolStripButton
        Friend WithEvents btnQuitar As System.Windows.Forms.ToolStripButton
        Friend WithEvents lvwFotos As System.Windows.Forms.ListView
        Friend WithEvents imlFotos As System.Windows.Forms.ImageList
    End Class
End Namespace
