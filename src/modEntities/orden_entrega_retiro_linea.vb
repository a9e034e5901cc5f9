Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>A pickup of units of a delivery-order line: how many, when, by whom, from which deposit.</summary>
    Public Class orden_entrega_retiro_linea
        Inherits EntidadBase

        Public Property id As Integer
        Public Property orden_entrega_linea_id As Integer
        Public Property deposito_id As Integer
        Public Property usuario_id As Integer
        Public Property cantidad As Decimal
        Public Property fechahora As Date
        Public Property anulada As Date

        ''' <summary>The pickups of a delivery-order line that are not voided.</summary>
        Public Shared Function FillListByOrden_entrega_linea(ByVal orden_entrega_linea_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As List(Of orden_entrega_retiro_linea)
            Return ListaSQL(Of orden_entrega_retiro_linea)(conn, "SELECT * FROM orden_entrega_retiro_linea WHERE orden_entrega_linea_id=@p0 AND anulada IS NULL ORDER BY id", orden_entrega_linea_id)
        End Function
    End Class
End Namespace
