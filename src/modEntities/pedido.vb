Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>An order of goods from one branch to another, with its estado.</summary>
    Public Class pedido
        Inherits EntidadBase

        Public Property id As Integer
        Public Property fechahora As Date = ClsMain.FechaHora
        Public Property sucursal_origen_id As Integer
        Public Property sucursal_destino_id As Integer
        Public Property estado As String = ""

        ''' <summary>Writes through the connection given (no transaction of its own).</summary>
        Public Overloads Sub Update(ByVal conn As MySqlConnection)
            Update(conn, Nothing)
        End Sub

        ''' <summary>The orders between two dates (by day) from one branch to another (0 = any).</summary>
        Public Shared Function FillListByFiltrer(ByVal desde As Date, ByVal hasta As Date, ByVal sucursal_origen_id As Integer, ByVal sucursal_destino_id As Integer) As List(Of pedido)
            Return ListaSQL(Of pedido)(Nothing, "SELECT * FROM pedido WHERE DATE(fechahora)>=@p0 AND DATE(fechahora)<=@p1 AND (@p2=0 OR sucursal_origen_id=@p2) AND (@p3=0 OR sucursal_destino_id=@p3) ORDER BY fechahora",
                                       desde.Date, hasta.Date, sucursal_origen_id, sucursal_destino_id)
        End Function
    End Class
End Namespace
