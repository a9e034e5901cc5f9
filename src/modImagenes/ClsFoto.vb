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
    End Class
End Namespace
