Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>A category that a customer (its entity, entidad_id) belongs to.</summary>
    Public Class cliente_cliente_cat
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property cliente_categoria_id As Integer

        ''' <summary>The customer's id (the same as its entity's).</summary>
        Public ReadOnly Property cliente_id As Integer
            Get
                ' Reads entidad_id on every call, so it always follows entidad_id and has no
                ' column or field of its own.
                Return entidad_id
            End Get
        End Property

        Private _Cliente_categoria As cliente_categoria
        ''' <summary>
        ''' The getter passes the held category and cliente_categoria_id to FilaRelacionada; the
        ''' setter keeps that id in step with any category assigned.
        ''' </summary>
        Public Property Cliente_categoria As cliente_categoria
            Get
                Return FilaRelacionada(_Cliente_categoria, cliente_categoria_id)
            End Get
            Set(ByVal value As cliente_categoria)
                _Cliente_categoria = value
                ' Assigning Nothing clears the held category but leaves cliente_categoria_id as it
                ' was.
                If value IsNot Nothing Then cliente_categoria_id = value.id
            End Set
        End Property

        Public Shared Function FillListByCliente(ByVal cliente_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As List(Of cliente_cliente_cat)
            ' The customer id is matched against entidad_id, and rows come back in the order of
            ' their ids.
            Return ListaSQL(Of cliente_cliente_cat)(conn, "SELECT * FROM cliente_cliente_cat WHERE entidad_id=@p0 ORDER BY id", cliente_id)
        End Function

        Public Shared Function FillListByClienteIds(ByVal ids As IEnumerable(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of cliente_cliente_cat)
            ' ToList turns the ids into a list once, and that list goes as the single @p0 value of
            ' the IN clause.
            Return ListaSQL(Of cliente_cliente_cat)(conn, "SELECT * FROM cliente_cliente_cat WHERE entidad_id IN (@p0) ORDER BY id", ids.ToList)
        End Function
    End Class
End Namespace
