Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>The cost of a material in a stock unit.</summary>
    Public Class costo_material
        Inherits EntidadBase

        Public Property id As Integer
        Public Property producto_stk_id As Integer
        Public Property material_id As Integer
        Public Property costo As Decimal

        ''' <summary>The material costs of the stock units with those ids.</summary>
        Public Shared Function FillListByIds(ByVal productoStkIds As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of costo_material)
            Return ListaSQL(Of costo_material)(conn, "SELECT * FROM costo_material WHERE producto_stk_id IN (@p0) ORDER BY id", productoStkIds)
        End Function
    End Class
End Namespace
