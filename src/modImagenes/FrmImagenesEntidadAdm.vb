Namespace Global.modImagenes
    ''' <summary>
    ''' The photos of an entity (its lstFoto) as thumbnails, to be hosted in a tab of another
    ''' form: add from a file, view and remove. Changes stay in the list (new rows "N", removed
    ''' ones "D") until the owner saves it.
    ''' </summary>
    Public Class FrmImagenesEntidadAdm
        Private ReadOnly _entidad As entidad

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal ent As entidad)
            InitializeComponent()
            _entidad = ent
            TopLevel = False
            FormBorderStyle = FormBorderStyle.None
            Dock = DockStyle.Fill
        End Sub

        Private Sub FrmImagenesEntidadAdm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Refrescar()
        End Sub

        ''' <summary>Redraws the thumbnails of the photos not marked "D".</summary>
        Public Sub Refrescar()
            lvwFotos.Items.Clear()
            imlFotos.Images.Clear()
            For Each f In _entidad.lstFoto.Where(Function(x) x.EstadoFila <> "D")
                Dim img = FuncUtiles.Bytes2Image(f.foto)
                If img Is Nothing Then Continue For
                imlFotos.Images.Add(img)
                lvwFotos.Items.Add(New ListViewItem(If(f.observacion, ""), imlFotos.Images.Count - 1) With {.Tag = f})
            Next
        End Sub

        Private Function FotoElegida() As foto
            If lvwFotos.SelectedItems.Count = 0 Then Return Nothing
            Return DirectCast(lvwFotos.SelectedItems(0).Tag, foto)
        End Function

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            Dim img = FuncUtiles.NewImage()
            If img Is Nothing Then Return
            _entidad.lstFoto.Add(New foto With {.foto = FuncUtiles.Image2Bytes(img), .EstadoFila = "N", .fecha = ClsMain.FechaHora})
            Refrescar()
        End Sub

        Private Sub btnVer_Click(sender As Object, e As EventArgs) Handles btnVer.Click, lvwFotos.DoubleClick
            Dim f = FotoElegida()
            If f IsNot Nothing Then
                Using frm As New FrmVerFoto(f, ClsVariablesSesion.Instancia)
                    frm.ShowDialog(Me)
                End Using
            End If
        End Sub

        Private Sub btnQuitar_Click(sender As Object, e As EventArgs) Handles btnQuitar.Click
            Dim f = FotoElegida()
            If f Is Nothing Then Return
            If MessageBox.Show("¿Está seguro de que desea eliminar la foto?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
            If f.id = 0 Then _entidad.lstFoto.Remove(f) Else f.EstadoFila = "D"
            Refrescar()
        End Sub
    End Class
End Namespace
