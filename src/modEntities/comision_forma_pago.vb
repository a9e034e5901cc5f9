Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>The commission that sales paid with a payment form earn.</summary>
    Public Class comision_forma_pago
        Inherits EntidadBase

        Public Property id As Integer
        Public Property comision_id As Integer
        Public Property forma_pago_id As Integer

        Private _Comision As comision
        Public Property Comision As comision
            Get
                Return FilaRelacionada(_Comision, comision_id)
            End Get
            Set(value As comision)
                _Comision = value
            End Set
        End Property

        ''' <summary>Every row, with its commission loaded.</summary>
        Public Shared Function FillList(Optional ByVal conn As MySqlConnection = Nothing) As List(Of comision_forma_pago)
            Dim l = ListaSQL(Of comision_forma_pago)(conn, "SELECT * FROM comision_forma_pago ORDER BY id")
            Dim comisiones = ListaSQL(Of comision)(conn, "SELECT * FROM comision")
            For Each c In l
                c.Comision = comisiones.Find(Function(x) x.id = c.comision_id)
                If c.Comision Is Nothing Then c.Comision = New comision
            Next
            Return l
        End Function
    End Class
End Namespace
