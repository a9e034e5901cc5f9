Imports System.IO

Namespace Global.modImagenes
    ''' <summary>Photos kept in the database (foto rows with the image bytes).</summary>
    Public Class ClsFoto
        Inherits ClsMain

        ''' <summary>
        ''' Fills in the images of the photos listed from the photo store (the foto table): those
        ''' without an image, or all of them when asked.
        ''' </summary>
        Public Shared Sub GetWsFotos(ByVal lstFoto As List(Of foto), Optional ByVal soloSinImagen As Boolean = True)
            For Each f In lstFoto
                If f.id = 0 OrElse (soloSinImagen AndAlso f.foto IsNot Nothing) Then Continue For
                Dim bytes = EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT foto FROM foto WHERE id=@p0", f.id)
                If bytes IsNot Nothing Then f.foto = CType(bytes, Byte())
            Next
        End Sub

        ''' <summary>The image as PNG bytes (Nothing for no image).</summary>
        Public Shared Function ImagenABytes(ByVal img As Image) As Byte()
            If img Is Nothing Then Return Nothing
            Using ms As New MemoryStream
                Using copia As New Bitmap(img)
                    copia.Save(ms, Imaging.ImageFormat.Png)
                End Using
                Return ms.ToArray
            End Using
        End Function

        ''' <summary>The image held in the bytes (Nothing for none or unreadable ones).</summary>
        Public Shared Function BytesAImagen(ByVal bytes As Byte()) As Image
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
            Try
                Using ms As New MemoryStream(bytes)
                    Return New Bitmap(Image.FromStream(ms))
                End Using
            Catch ex As ArgumentException
                Return Nothing
            End Try
        End Function

        ''' <summary>Asks for an image file and returns its image (Nothing when none is chosen).</summary>
        Public Shared Function ElegirImagen() As Image
            Using dlg As New OpenFileDialog
                dlg.Filter = "Imágenes|*.jpg;*.jpeg;*.png;*.bmp;*.gif|Todos los archivos|*.*"
                dlg.Title = "Seleccione la foto"
                If dlg.ShowDialog <> DialogResult.OK Then Return Nothing
                Try
                    Return BytesAImagen(File.ReadAllBytes(dlg.FileName))
                Catch ex As IOException
                    MessageBox.Show(ex.Message, "Foto", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return Nothing
                End Try
            End Using
        End Function
    End Class
End Namespace
