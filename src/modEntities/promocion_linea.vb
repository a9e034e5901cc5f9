Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A discount of a promotion: on a product (producto_id), on a rubro (rubro_id) or on the whole
    ''' sale (neither), for one customer (entidad_id) or anyone. tipo IMPORTE is an amount off,
    ''' PORCENTAJE a percentage; tope caps it.
    ''' </summary>
    Public Class promocion_linea
        Inherits EntidadBase

        Public Property id As Integer
        Public Property promocion_id As Integer
        Public Property producto_id As Integer
        Public Property rubro_id As Integer
        Public Property entidad_id As Integer
        Public Property descripcion As String = ""
        Public Property tipo As String = "IMPORTE"
        Public Property descuento As Decimal
        Public Property tope As Decimal
        Public Property acumulativo As Boolean
        Public Property autorizar As Boolean
        Public Property orden As Integer

        Private _Promocion As promocion
        Public ReadOnly Property Promocion As promocion
            Get
                Return FilaRelacionada(_Promocion, promocion_id)
            End Get
        End Property

        Public ReadOnly Property descPromo As String
            Get
                Return Promocion.descripcion
            End Get
        End Property

        ''' <summary>"10 %" or "$ 20.00".</summary>
        Public ReadOnly Property v_Descuento As String
            Get
                Return If(tipo = "PORCENTAJE", descuento.ToString("0.##") & " %", FormatCurrency(descuento, 2))
            End Get
        End Property

        Private Const SQL_LINEAS As String = "SELECT pl.* FROM promocion_linea pl JOIN promocion p ON p.id=pl.promocion_id "
        Private Const SQL_VIGENTE As String = "(p.desde IS NULL OR DATE(p.desde)<=CURDATE()) AND (p.hasta IS NULL OR DATE(p.hasta)>=CURDATE())"

        Private Shared Function EmpresaSesion() As Integer
            Return ClsVariablesSesion.Instancia.Sucursal.empresa_id
        End Function

        ''' <summary>
        ''' The lines of the session's company's promotions: in force today when vigente; of the
        ''' product when producto_id is above 0, else the ones on the whole sale; for the customer
        ''' (or anyone) when entidad_id is above 0; with fecha, of promotions that start and end
        ''' within desde and hasta.
        ''' </summary>
        Public Shared Function FillListByParameters(ByVal conn As MySqlConnection, ByVal vigente As Boolean, ByVal producto_id As Integer, ByVal entidad_id As Integer,
                                                    ByVal fecha As Boolean, ByVal desde As Date, ByVal hasta As Date) As List(Of promocion_linea)
            Dim sql = SQL_LINEAS & "WHERE p.empresa_id=@p0 AND (@p1=0 OR " & SQL_VIGENTE & ") " &
                      "AND ((@p2>0 AND pl.producto_id=@p2) OR (@p2=0 AND pl.producto_id=0 AND pl.rubro_id=0)) " &
                      "AND (@p3=0 OR pl.entidad_id IN (0,@p3)) AND (@p4=0 OR (p.desde>=@p5 AND p.hasta<=@p6)) ORDER BY pl.orden, pl.id"
            Return ListaSQL(Of promocion_linea)(conn, sql, EmpresaSesion, If(vigente, 1, 0), producto_id, entidad_id, If(fecha, 1, 0), desde, hasta)
        End Function

        ''' <summary>The lines in force on any of the rubros ("7,3,1").</summary>
        Public Shared Function FillListByRubro(ByVal conn As MySqlConnection, ByVal rubros As String) As List(Of promocion_linea)
            Return ListaSQL(Of promocion_linea)(conn, SQL_LINEAS & "WHERE p.empresa_id=@p0 AND " & SQL_VIGENTE & " AND pl.rubro_id IN (@p1) ORDER BY pl.orden, pl.id",
                                                EmpresaSesion, producto_stk.ListaIds(rubros))
        End Function

        Public Shared Function FillListByProductoIds(ByVal productoIds As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of promocion_linea)
            Return ListaSQL(Of promocion_linea)(conn, SQL_LINEAS & "WHERE p.empresa_id=@p0 AND pl.producto_id IN (@p1) ORDER BY pl.orden, pl.id", EmpresaSesion, productoIds)
        End Function

        Public Shared Function FillListByProductoEmpresaSesion(ByVal producto_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As List(Of promocion_linea)
            Return FillListByProductoIds(New List(Of Integer) From {producto_id}, conn)
        End Function

        Public Shared Function FillListByProductoEmpresaSesionPromocion(ByVal producto_id As Integer, ByVal promocion_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As List(Of promocion_linea)
            Return ListaSQL(Of promocion_linea)(conn, SQL_LINEAS & "WHERE p.empresa_id=@p0 AND pl.producto_id=@p1 AND pl.promocion_id=@p2 ORDER BY pl.id",
                                                EmpresaSesion, producto_id, promocion_id)
        End Function
    End Class
End Namespace
