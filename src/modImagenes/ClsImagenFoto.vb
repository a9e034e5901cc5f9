Namespace Global.modImagenes
    ''' <summary>Writes photos (foto rows holding the image bytes) in the session's transaction.</summary>
    Public Class ClsImagenFoto
        Inherits ClsMain

        ''' <summary>
        ''' Inserts the new photos ("N", or unsaved ones with an image), updates the changed ones
        ''' ("U") and deletes those marked "D".
        ''' </summary>
        Public Sub PersistirFotos(ByVal lstFoto As List(Of foto))
            For Each f In lstFoto
                If f.EstadoFila = "D" Then
                    If f.id <> 0 Then f.Delete(getConn, gettrn)
                ElseIf f.EstadoFila = "N" OrElse (f.id = 0 AndAlso f.foto IsNot Nothing) Then
                    If f.fecha = Date.MinValue Then f.fecha = FechaHora()
                    f.Insert(getConn, gettrn)
                ElseIf f.EstadoFila = "U" Then
                    f.Update(getConn, gettrn)
                End If
            Next
            lstFoto.RemoveAll(Function(f) f.EstadoFila = "D")
        End Sub
    End Class
End Namespace
