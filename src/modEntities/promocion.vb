Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A promotion or price list of a company, in force between desde and hasta (no date = always).
    ''' A price list for a customer category has cliente_categoria_id set. Its lines say the
    ''' discount on each product, rubro or on the whole sale.
    ''' </summary>
    Public Class promocion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""
        Public Property desde As Date
        Public Property hasta As Date
        Public Property empresa_id As Integer
        Public Property cliente_categoria_id As Integer

        Private _lstPromocionLinea As List(Of promocion_linea)
        Public Property lstPromocionLinea As List(Of promocion_linea)
            Get
                Return FilasRelacionadas(_lstPromocionLinea, "SELECT * FROM promocion_linea WHERE promocion_id=@p0 ORDER BY orden, id", id)
            End Get
            Set(value As List(Of promocion_linea))
                _lstPromocionLinea = value
            End Set
        End Property

        ''' <summary>The price lists of the session's company that apply to a customer category.</summary>
        Public Shared Function FillListAplicableCliente_categoria(Optional ByVal conn As MySqlConnection = Nothing) As List(Of promocion)
            Return ListaSQL(Of promocion)(conn, "SELECT * FROM promocion WHERE cliente_categoria_id>0 AND empresa_id=@p0 ORDER BY descripcion",
                                          ClsVariablesSesion.Instancia.Sucursal.empresa_id)
        End Function

        Public Overrides Function ToString() As String
            Return descripcion
        End Function
    End Class
End Namespace
