Namespace Global.modImagenes
    ''' <summary>Shows a photo at full size (zoomed to the window).</summary>
    Public Class FrmVerFoto
        Private ReadOnly _foto As foto

        Public Sub New(ByVal f As foto, ByVal sesion As ClsVariablesSesion)
            InitializeComponent()
            _foto = f
        End Sub

        Private Sub FrmVerFoto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            ' The stored bytes are turned back into an image on each load; nothing is cached in
            ' the form.
            pbFoto.Image = FuncUtiles.Bytes2Image(_foto.foto)
            ' The designer's title stays when the observation is empty or Nothing, because VB
            ' string comparison treats Nothing as "".
            If _foto.observacion <> "" Then Text = "Foto - " & _foto.observacion
        End Sub
    End Class
End Namespace
