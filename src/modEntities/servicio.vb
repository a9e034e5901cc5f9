Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A service or concept sold on a voucher line (no stock): its price, VAT rate and the
    ''' account its sales are credited to. tipo marks special ones (REFINANCIACION, SENA,
    ''' AJUSTE, …) and aplicable whether it is sold (CLIENTE) or bought (PROVEEDOR); conciliado says whether it may go on reconciled vouchers.
    ''' </summary>
    Public Class servicio
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""
        Public Property detalle As String = ""
        Public Property tipo As String = ""
        Public Property importe As Decimal
        Public Property iva As Decimal
        Public Property cuenta_id As Integer
        Public Property observacion As String = ""
        ''' <summary>Who it is for: CLIENTE (sold) or PROVEEDOR (bought); blank for customers.</summary>
        Public Property aplicable As String = ""
        Public Property conciliado As Boolean = True
        Public Property activo As Boolean = True

        Public Function FillByservicio(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return FillBy(id, conn)
        End Function

        Public Overrides Function ToString() As String
            Return descripcion
        End Function
    End Class
End Namespace
