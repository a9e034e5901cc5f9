Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>The commission that sales of a product (a combo) earn.</summary>
    Public Class comision_producto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property comision_id As Integer
        Public Property producto_id As Integer

        Private _Comision As comision
        ''' <summary>
        ''' Read-only, so the commission is set only by writing comision_id, which the getter passes
        ''' on with the held field.
        ''' </summary>
        Public ReadOnly Property Comision As comision
            Get
                Return FilaRelacionada(_Comision, comision_id)
            End Get
        End Property

        Public Shared Function FillList(Optional ByVal conn As MySqlConnection = Nothing) As List(Of comision_producto)
            ' All rows, ordered by id; an omitted conn reaches ListaSQL as Nothing.
            Return ListaSQL(Of comision_producto)(conn, "SELECT * FROM comision_producto ORDER BY id")
        End Function
    End Class
End Namespace
