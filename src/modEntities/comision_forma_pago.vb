Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>The commission that sales paid with a payment form earn.</summary>
    Public Class comision_forma_pago
        Inherits EntidadBase

        Public Property id As Integer
        Public Property comision_id As Integer
        Public Property forma_pago_id As Integer

        Private _Comision As comision
        ''' <summary>
        ''' No setter: the link changes only through comision_id, which the getter hands to
        ''' FilaRelacionada with the held field.
        ''' </summary>
        Public ReadOnly Property Comision As comision
            Get
                Return FilaRelacionada(_Comision, comision_id)
            End Get
        End Property

        Public Shared Function FillList(Optional ByVal conn As MySqlConnection = Nothing) As List(Of comision_forma_pago)
            ' Every row of the table, ordered by id; conn goes to ListaSQL as given, Nothing when
            ' left out.
            Return ListaSQL(Of comision_forma_pago)(conn, "SELECT * FROM comision_forma_pago ORDER BY id")
        End Function
    End Class
End Namespace
