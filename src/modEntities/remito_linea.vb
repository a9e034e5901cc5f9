Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A line of a remito: one stock unit (producto_stk_id, cantidad 1) or a quantity of a product
    ''' kept by quantity, going from deposito_origen_id to deposito_destino_id.
    ''' </summary>
    Public Class remito_linea
        Inherits EntidadBase

        Public Property id As Integer
        Public Property remito_id As Integer
        Public Property producto_stk_id As Integer
        Public Property producto_id As Integer
        Public Property deposito_origen_id As Integer
        Public Property deposito_destino_id As Integer
        Public Property cantidad As Decimal
        Public Property descripcion As String = ""
        ''' <summary>The invoice line the goods were sold on, for the remitos of a sale.</summary>
        Public Property factura_linea_id As Integer

#Region "Relaciones"
        Private _Remito As remito
        Public Property Remito As remito
            Get
                Return FilaRelacionada(_Remito, remito_id)
            End Get
            Set(value As remito)
                _Remito = value
            End Set
        End Property

        Private _Producto_Stk As producto_stk
        Public Property Producto_Stk As producto_stk
            Get
                Return FilaRelacionada(_Producto_Stk, producto_stk_id)
            End Get
            Set(value As producto_stk)
                _Producto_Stk = value
            End Set
        End Property

        Private _Producto As producto
        Public ReadOnly Property Producto As producto
            Get
                Return FilaRelacionada(_Producto, producto_id)
            End Get
        End Property

        Private _Deposito_Origen As deposito
        Public Property Deposito_Origen As deposito
            Get
                Return FilaRelacionada(_Deposito_Origen, deposito_origen_id)
            End Get
            Set(value As deposito)
                _Deposito_Origen = value
            End Set
        End Property

        Private _Deposito_Destino As deposito
        Public Property Deposito_Destino As deposito
            Get
                Return FilaRelacionada(_Deposito_Destino, deposito_destino_id)
            End Get
            Set(value As deposito)
                _Deposito_Destino = value
            End Set
        End Property
#End Region

        ''' <summary>True when the line's remito was voided.</summary>
        Public ReadOnly Property vEstaAnulada As Boolean
            Get
                Return remito_id > 0 AndAlso Remito.anulado
            End Get
        End Property

        ''' <summary>The barcode of the unit, or else of the product.</summary>
        Public ReadOnly Property cod_bar As String
            Get
                If producto_stk_id > 0 Then Return Producto_Stk.v_CodigoBarra
                Return Producto.cod_bar
            End Get
        End Property

        Public ReadOnly Property v_DepositoOrigen As String
            Get
                Return Deposito_Origen.nombre
            End Get
        End Property

        Public ReadOnly Property v_DepositoDestino As String
            Get
                Return Deposito_Destino.nombre
            End Get
        End Property

        Public Shared Function FillListByRemitoIds(ByVal remitoIds As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of remito_linea)
            Return ListaSQL(Of remito_linea)(conn, "SELECT * FROM remito_linea WHERE remito_id IN (@p0) ORDER BY remito_id, id", remitoIds)
        End Function

        ''' <summary>
        ''' The lines of the remitos grouped by product and deposits: one line per remito, product,
        ''' origin and destination, cantidad adding up its units (producto_stk_id is the first unit's).
        ''' </summary>
        Public Shared Function FillListByRemitoIdsAgrupado(ByVal remitoIds As List(Of Integer)) As List(Of remito_linea)
            Return ListaSQL(Of remito_linea)(Nothing, "SELECT MIN(id) AS id, remito_id, MIN(producto_stk_id) AS producto_stk_id, producto_id, deposito_origen_id, deposito_destino_id, " &
                                             "SUM(cantidad) AS cantidad, MIN(descripcion) AS descripcion, MIN(factura_linea_id) AS factura_linea_id FROM remito_linea WHERE remito_id IN (@p0) " &
                                             "GROUP BY remito_id, producto_id, deposito_origen_id, deposito_destino_id ORDER BY remito_id, descripcion", remitoIds)
        End Function
    End Class
End Namespace
