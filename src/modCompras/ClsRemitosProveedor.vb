Imports modEntities

Namespace Global.modCompras
    ''' <summary>The remito the remito grids show, and its lines as they show them.</summary>
    Public Class ClsRemitosProveedor

        Private _Remito As remito
        Public Property Remito As remito
            Get
                If _Remito Is Nothing Then _Remito = New remito
                Return _Remito
            End Get
            Set(ByVal value As remito)
                _Remito = value
            End Set
        End Property

        ''' <summary>
        ''' The lines of Remito: grouped (one per product and deposits, cantidad its units) or one
        ''' per stored line (a unit, with its barcode).
        ''' </summary>
        Public Function getRemitoLineas(ByVal agrupado As Boolean) As List(Of modStock.remitoLineaViewModel)
            If Remito.id = 0 Then Return New List(Of modStock.remitoLineaViewModel)
            Dim ids As New List(Of Integer) From {Remito.id}
            Dim lineas = If(agrupado, remito_linea.FillListByRemitoIdsAgrupado(ids), remito_linea.FillListByRemitoIds(ids))
            Return lineas.Select(Function(l) New modStock.remitoLineaViewModel(l)).ToList
        End Function
    End Class
End Namespace
