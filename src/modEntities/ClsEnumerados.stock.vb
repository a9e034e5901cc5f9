Namespace Global.modEntities
    ''' <summary>The stock lookup lists (stock's part of ClsEnumerados).</summary>
    Partial Public Class ClsEnumerados

        Private _lstTipoProductoCalculo As List(Of tipo_producto_calculo)
        ''' <summary>The kinds of price component (PRECIO VENTA, MAYORISTA, IVA, COSTO BRUTO, UTILIDAD…).</summary>
        Public Property lstTipoProductoCalculo As List(Of tipo_producto_calculo)
            Get
                If _lstTipoProductoCalculo Is Nothing Then _lstTipoProductoCalculo = EntidadBase.ListaSQL(Of tipo_producto_calculo)(Nothing, "SELECT * FROM tipo_producto_calculo ORDER BY orden, id")
                Return _lstTipoProductoCalculo
            End Get
            Set(ByVal value As List(Of tipo_producto_calculo))
                _lstTipoProductoCalculo = value
            End Set
        End Property

        Private _TreeRubros As List(Of rubro)
        ''' <summary>
        ''' The rubros as a tree in a flat list: each root followed by its descendants, depth first,
        ''' with DescripcionModif holding the path ("Bebidas -> Gaseosas").
        ''' </summary>
        Public Property TreeRubros As List(Of rubro)
            Get
                If _TreeRubros Is Nothing Then
                    Dim todos = EntidadBase.ListaSQL(Of rubro)(Nothing, "SELECT * FROM rubro ORDER BY descripcion")
                    _TreeRubros = New List(Of rubro)
                    AgregarRubros(todos, 0, "", 0)
                End If
                Return _TreeRubros
            End Get
            Set(ByVal value As List(Of rubro))
                _TreeRubros = value
            End Set
        End Property

        Private Sub AgregarRubros(ByVal todos As List(Of rubro), ByVal padre As Integer, ByVal prefijo As String, ByVal nivel As Integer)
            If nivel > 50 Then Exit Sub
            For Each r In todos.Where(Function(x) x.rubro_padre_id = padre AndAlso x.id <> padre)
                r.DescripcionModif = prefijo & r.descripcion
                _TreeRubros.Add(r)
                AgregarRubros(todos, r.id, r.DescripcionModif & " -> ", nivel + 1)
            Next
        End Sub
    End Class
End Namespace
