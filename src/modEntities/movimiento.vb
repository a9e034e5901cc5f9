Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' One stock unit (producto_stk) entering or leaving a deposit. Where a unit stands is the
    ''' deposit of its latest INGRESO/EGRESO movement (see the view stock_actual): the unit is in
    ''' that deposit when the movement is an ingreso.
    ''' </summary>
    Public Class movimiento
        Inherits EntidadBase

        Public Property id As Integer
        Public Property fechahora As Date = ClsMain.FechaHora
        Public Property movimiento_estado_id As Integer
        Public Property estado As String = ""
        Public Property producto_stk_id As Integer
        Public Property deposito_id As Integer
        Public Property usuario_id As Integer
        Public Property factura_id As Integer
        Public Property prefactura_id As Integer
        Public Property remito_id As Integer
        Public Property orden_linea_id As Integer
        Public Property propio As Boolean

#Region "Relaciones"
        Private _Movimiento_estado As movimiento_estado
        Public ReadOnly Property Movimiento_estado As movimiento_estado
            Get
                Return FilaRelacionada(_Movimiento_estado, movimiento_estado_id)
            End Get
        End Property

        Private _Deposito As deposito
        Public ReadOnly Property Deposito As deposito
            Get
                Return FilaRelacionada(_Deposito, deposito_id)
            End Get
        End Property

        Private _Producto_stk As producto_stk
        Public Property Producto_stk As producto_stk
            Get
                Return FilaRelacionada(_Producto_stk, producto_stk_id)
            End Get
            Set(value As producto_stk)
                _Producto_stk = value
            End Set
        End Property

        Private _Factura As factura
        Public Property Factura As factura
            Get
                Return FilaRelacionada(_Factura, factura_id)
            End Get
            Set(value As factura)
                _Factura = value
            End Set
        End Property

        Private _Remito As remito
        ''' <summary>The remito of the movement, Nothing when it has none.</summary>
        Public Property Remito As remito
            Get
                If remito_id = 0 Then Return Nothing
                Return FilaRelacionada(_Remito, remito_id)
            End Get
            Set(value As remito)
                _Remito = value
            End Set
        End Property
#End Region

#Region "Calculados"
        ''' <summary>The time of the movement to the minute, so the units moved together group in one row.</summary>
        Public ReadOnly Property v_fechahora_agr As Date
            Get
                Return New Date(fechahora.Year, fechahora.Month, fechahora.Day, fechahora.Hour, fechahora.Minute, 0)
            End Get
        End Property

        Public ReadOnly Property vEstadoNombre As String
            Get
                Return Movimiento_estado.nombre
            End Get
        End Property

        ''' <summary>The user who made the movement.</summary>
        Public ReadOnly Property v_Usuario As String
            Get
                Dim u = ListaSQL(Of usuario)(Nothing, "SELECT * FROM usuario WHERE id=@p0", usuario_id).FirstOrDefault
                Return If(u Is Nothing, "", u.usuario)
            End Get
        End Property

        ''' <summary>The reason and the document behind it (invoice or remito).</summary>
        Public ReadOnly Property v_MotivoMasEntidad As String
            Get
                Dim texto = vEstadoNombre
                If factura_id > 0 Then
                    texto &= " - Factura " & CStr(EscalarSQL(Nothing, Nothing, "SELECT nro_factura FROM factura WHERE id=@p0", factura_id))
                ElseIf remito_id > 0 AndAlso Remito IsNot Nothing Then
                    texto &= " - Remito " & Remito.num_remito
                ElseIf prefactura_id > 0 Then
                    texto &= " - Prefactura " & prefactura_id
                End If
                Return texto
            End Get
        End Property

        Public ReadOnly Property v_ProdStk As String
            Get
                Return Producto_stk.vCodDesc & " (ID " & producto_stk_id & ")"
            End Get
        End Property

        Public ReadOnly Property vDepositoSucursal As String
            Get
                Return Deposito.vDepositoSucursal
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Moves the movement one second later, so that the ingreso of an egreso/ingreso pair
        ''' written in the same second comes last and is the one that places the unit.
        ''' </summary>
        Public Sub IncrementarSegundos(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            fechahora = fechahora.AddSeconds(1)
            EjecutarSQL(conn, trn, "UPDATE movimiento SET fechahora=@p0 WHERE id=@p1", fechahora, id)
        End Sub

#Region "Búsquedas"
        Public Shared Function FillListByProductoStkIds(ByVal ids As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of movimiento)
            Return ListaSQL(Of movimiento)(conn, "SELECT * FROM movimiento WHERE producto_stk_id IN (@p0) ORDER BY fechahora, id", ids)
        End Function

        ''' <summary>
        ''' Movements in a date range (MinValue/MaxValue leave it open), of a branch, product, deposit
        ''' and user when they are above 0; soloStock keeps the units still in stock and
        ''' movimiento_estado_id one reason.
        ''' </summary>
        Public Shared Function FillMovimientosByFechasSucursal(ByVal conn As MySqlConnection, ByVal desde As Date, ByVal hasta As Date,
                                                               ByVal sucursal_id As Integer, ByVal producto_id As Integer, ByVal deposito_id As Integer,
                                                               ByVal usuario_id As Integer, ByVal soloStock As Boolean, ByVal movimiento_estado_id As Integer) As List(Of movimiento)
            Dim sql = "SELECT m.* FROM movimiento m JOIN producto_stk ps ON ps.id=m.producto_stk_id " &
                      "LEFT JOIN deposito d ON d.id=m.deposito_id LEFT JOIN sector s ON s.id=d.sector_id " &
                      "WHERE m.fechahora>=@p0 AND m.fechahora<=@p1 AND (@p2=0 OR s.sucursal_id=@p2) AND (@p3=0 OR ps.producto_id=@p3) " &
                      "AND (@p4=0 OR m.deposito_id=@p4) AND (@p5=0 OR m.usuario_id=@p5) AND (@p6=0 OR m.movimiento_estado_id=@p6) " &
                      "AND (@p7=0 OR m.producto_stk_id IN (SELECT producto_stk_id FROM stock_actual)) ORDER BY m.fechahora, m.id"
            Return ListaSQL(Of movimiento)(conn, sql, If(desde = Date.MinValue, New Date(1900, 1, 1), desde), If(hasta = Date.MaxValue, New Date(9999, 12, 31), hasta),
                                           sucursal_id, producto_id, deposito_id, usuario_id, movimiento_estado_id, If(soloStock, 1, 0))
        End Function

        ''' <summary>
        ''' Movements between two dates of a user and deposit (0 = any), whose reason contains
        ''' motivo, whose effect is estado and whose unit's description contains descripcion.
        ''' </summary>
        Public Shared Function FillListByParameters(ByVal desde As Date, ByVal hasta As Date, ByVal usuario_id As Integer, ByVal deposito_id As Integer,
                                                    ByVal motivo As String, ByVal estado As String, ByVal descripcion As String,
                                                    ByVal producto_id As Integer, ByVal sucursal_id As Integer) As List(Of movimiento)
            Dim sql = "SELECT m.* FROM movimiento m JOIN movimiento_estado e ON e.id=m.movimiento_estado_id JOIN producto_stk ps ON ps.id=m.producto_stk_id " &
                      "LEFT JOIN deposito d ON d.id=m.deposito_id LEFT JOIN sector s ON s.id=d.sector_id " &
                      "WHERE m.fechahora>=@p0 AND m.fechahora<=@p1 AND (@p2=0 OR m.usuario_id=@p2) AND (@p3=0 OR m.deposito_id=@p3) " &
                      "AND e.nombre LIKE @p4 AND (@p5='' OR e.efecto=@p5) AND IFNULL(ps.descripcion,'') LIKE @p6 AND (@p7=0 OR ps.producto_id=@p7) " &
                      "AND (@p8=0 OR s.sucursal_id=@p8) ORDER BY m.fechahora, m.id"
            Return ListaSQL(Of movimiento)(Nothing, sql, desde, hasta, usuario_id, deposito_id, "%" & motivo & "%", If(estado, ""),
                                           "%" & descripcion & "%", producto_id, sucursal_id)
        End Function
#End Region
    End Class
End Namespace
