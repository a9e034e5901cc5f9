Namespace Global.modStock
    ''' <summary>
    ''' A line of a remito as the remito grids show it: grouped (one per product, cantidad its
    ''' units) or one per unit (producto_stk_id, cantidad 1).
    ''' </summary>
    Public Class remitoLineaViewModel
        Public Property remito_id As Integer
        Public Property producto_id As Integer
        Public Property producto_stk_id As Integer
        Public Property cod_bar As String = ""
        Public Property descripcion As String = ""
        Public Property cantidad As Decimal
        Public Property deposito_origen As String = ""
        Public Property deposito_destino As String = ""

        Public Sub New()
        End Sub

        ''' <summary>The view of a stored (or grouped) remito line.</summary>
        Public Sub New(ByVal linea As modEntities.remito_linea)
            remito_id = linea.remito_id
            producto_id = linea.producto_id
            producto_stk_id = linea.producto_stk_id
            cod_bar = linea.cod_bar
            descripcion = linea.descripcion
            cantidad = linea.cantidad
            deposito_origen = linea.v_DepositoOrigen
            deposito_destino = linea.v_DepositoDestino
        End Sub
    End Class
End Namespace
