Namespace Global.modEntities
    ''' <summary>Loading of the related rows that the sales entities let callers set.</summary>
    Friend Module RelacionesVentas
        ''' <summary>
        ''' Like EntidadBase.FilaRelacionada (the row with that id, loaded on first use and again
        ''' when the id changes), except that a row the caller set stays while the id is 0: a row
        ''' linked before it was saved is still the one linked once it gets its id.
        ''' </summary>
        Friend Function FilaVinculada(Of T As {EntidadBase, New})(ByRef cache As T, ByVal id As Integer) As T
            If cache IsNot Nothing AndAlso (id = 0 OrElse cache.IdFila = id) Then Return cache
            cache = New T
            If id <> 0 Then cache.FillBy(id)
            Return cache
        End Function
    End Module
End Namespace
