Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>The commission that sales of a product (a combo) earn.</summary>
    Public Class comision_producto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property comision_id As Integer
        Public Property producto_id As Integer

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
        Public Shared Function FillList(Optional ByVal conn As MySqlConnection = Nothing) As List(Of comision_producto)
            Dim l = ListaSQL(Of comision_producto)(conn, "SELECT * FROM comision_producto ORDER BY id")
            Dim comisiones = ListaSQL(Of comision)(conn, "SELECT * FROM comision")
            For Each c In l
                c.Comision = comisiones.Find(Function(x) x.id = c.comision_id)
                If c.Comision Is Nothing Then c.Comision = New comision
            Next
            Return l
        End Function
    End Class
End Namespace
