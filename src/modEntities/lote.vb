Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A batch of card coupons closed at a terminal: its number, date and card processor. Two
    ''' lots are Equal when they are the same batch (same number, day, processor and branch).
    ''' </summary>
    Public Class lote
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nro_lote As Integer
        Public Property fecha As Date
        Public Property tarjeta_cobro_id As Integer
        Public Property sucursal_id As Integer

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, lote)
            If o Is Nothing Then Return False
            If o.id <> 0 AndAlso id <> 0 Then Return o.id = id
            Return o.nro_lote = nro_lote AndAlso o.fecha.Date = fecha.Date AndAlso o.tarjeta_cobro_id = tarjeta_cobro_id AndAlso o.sucursal_id = sucursal_id
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return nro_lote.GetHashCode Xor fecha.Date.GetHashCode Xor tarjeta_cobro_id.GetHashCode
        End Function

        ''' <summary>The stored lot that is the same batch as this one (Nothing when there is none).</summary>
        Public Function BuscarExistente(Optional ByVal conn As MySqlConnection = Nothing) As lote
            Return ListaSQL(Of lote)(conn, "SELECT * FROM lote WHERE nro_lote=@p0 AND DATE(fecha)=DATE(@p1) AND tarjeta_cobro_id=@p2 AND sucursal_id=@p3",
                                     nro_lote, fecha, tarjeta_cobro_id, sucursal_id).FirstOrDefault
        End Function
    End Class
End Namespace
