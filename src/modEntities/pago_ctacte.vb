Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' The current-account data of a payment: instalments, interest rate (percent), first due
    ''' date, and the card or agreement number (comprobante) the instalments are debited from.
    ''' </summary>
    Public Class pago_ctacte
        Inherits EntidadBase

        Public Property id As Integer
        Public Property pago_id As Integer
        Public Property cuotas As Integer
        Public Property interes As Decimal
        Public Property vencimiento As Date
        Public Property comprobante As String = ""

        Public Overloads Sub Update(ByVal conn As MySqlConnection)
            Update(conn, Nothing)
        End Sub

        Public Shared Function FillListByPagoIds(ByVal ids As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of pago_ctacte)
            Return ListaSQL(Of pago_ctacte)(conn, "SELECT * FROM pago_ctacte WHERE pago_id IN (@p0) ORDER BY id", ids)
        End Function
    End Class
End Namespace
