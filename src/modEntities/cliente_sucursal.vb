Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A branch (delivery point) of a customer; cliente_id is the customer's entity id. Its
    ''' location may be a map point (punto), written with it.
    ''' </summary>
    Public Class cliente_sucursal
        Inherits EntidadBase

        Public Property id As Integer
        Public Property cliente_id As Integer
        Public Property nombre As String = ""
        Public Property domicilio As String = ""
        Public Property localidad_id As Integer
        Public Property zona_id As Integer
        Public Property punto_id As Integer
        Public Property baja As Boolean
        Public Property fecha_baja As Date

        Private _punto As punto
        ''' <summary>The branch's map point.</summary>
        Public Property punto As punto
            Get
                Return FilaRelacionada(_punto, punto_id)
            End Get
            Set(ByVal value As punto)
                _punto = value
                If value IsNot Nothing Then punto_id = value.id
            End Set
        End Property

        ''' <summary>Writes a new map point first, then the branch.</summary>
        Public Overrides Function Insert(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction) As Integer
            GuardarPunto(conn, trn)
            Return MyBase.Insert(conn, trn)
        End Function

        Public Overrides Sub Update(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            GuardarPunto(conn, trn)
            MyBase.Update(conn, trn)
        End Sub

        Private Sub GuardarPunto(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            If _punto IsNot Nothing AndAlso _punto.id = 0 AndAlso (_punto.latitud <> 0 OrElse _punto.longitud <> 0 OrElse _punto.descripcion <> "") Then
                _punto.Insert(conn, trn)
                punto_id = _punto.id
            End If
        End Sub

        ''' <summary>Gives the branch of baja (it stays in the table).</summary>
        Public Sub UpdateBaja(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            baja = True
            fecha_baja = ClsMain.FechaHora
            EjecutarSQL(conn, trn, "UPDATE cliente_sucursal SET baja=1, fecha_baja=@p0 WHERE id=@p1", fecha_baja, id)
        End Sub

        Public Shared Function FillListByIds(ByVal ids As IEnumerable(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of cliente_sucursal)
            Return ListaSQL(Of cliente_sucursal)(conn, "SELECT * FROM cliente_sucursal WHERE id IN (@p0) ORDER BY id", ids.ToList)
        End Function

        ''' <summary>The active branches of the zones whose ids are listed ("1,2,3").</summary>
        Public Shared Function FillListByListaDeIdsZona(ByVal idsZona As String) As List(Of cliente_sucursal)
            Dim ids = If(idsZona, "").Split(","c).Where(Function(s) IsNumeric(s)).Select(Function(s) CInt(s)).ToList
            Return ListaSQL(Of cliente_sucursal)(Nothing, "SELECT * FROM cliente_sucursal WHERE zona_id IN (@p0) AND IFNULL(baja,0)=0 ORDER BY id", ids)
        End Function
    End Class
End Namespace
