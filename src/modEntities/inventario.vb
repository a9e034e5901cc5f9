Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>A stock count of a branch; each counted deposit is an inventario_deposito.</summary>
    Public Class inventario
        Inherits EntidadBase

        Public Property id As Integer
        ''' <summary>
        ''' Set when the object is built, so a new count carries ClsMain.FechaHora unless it is
        ''' changed before saving.
        ''' </summary>
        Public Property fechahora As Date = ClsMain.FechaHora
        Public Property sucursal_id As Integer
        Public Property tipo As String = "INVENTARIO"

        Private _lstInventarioDeposito As List(Of inventario_deposito)
        Public Property lstInventarioDeposito As List(Of inventario_deposito)
            Get
                ' Loaded once on first read. Each deposit then gets this count as its Inventario,
                ' so a deposit reaches its parent without a second query. A list passed to the
                ' setter is kept as given, and its back-references are not set.
                If _lstInventarioDeposito Is Nothing Then
                    _lstInventarioDeposito = ListaSQL(Of inventario_deposito)(Nothing, "SELECT * FROM inventario_deposito WHERE inventario_id=@p0 ORDER BY id", id)
                    For Each d In _lstInventarioDeposito
                        d.Inventario = Me
                    Next
                End If
                Return _lstInventarioDeposito
            End Get
            Set(value As List(Of inventario_deposito))
                _lstInventarioDeposito = value
            End Set
        End Property

        ''' <summary>
        ''' The counts of a tipo made between two dates (by day), of a branch and holding a deposit
        ''' when those are above 0.
        ''' </summary>
        Public Shared Function FillListByFilter(ByVal conn As MySqlConnection, ByVal desde As Date, ByVal hasta As Date, ByVal sucursal_id As Integer,
                                                ByVal deposito_id As Integer, ByVal tipo As String) As List(Of inventario)
            ' Each of branch, deposit and tipo stops filtering when it is 0 or empty. For example,
            ' sucursal_id 0, deposito_id 5 and tipo Nothing give counts of any branch and any tipo
            ' that hold deposit 5. DATE() and .Date compare whole days, so all of hasta is
            ' included. Newest comes first, and id breaks ties.
            Return ListaSQL(Of inventario)(conn, "SELECT * FROM inventario WHERE DATE(fechahora)>=@p0 AND DATE(fechahora)<=@p1 AND (@p2=0 OR sucursal_id=@p2) " &
                                           "AND (@p3=0 OR id IN (SELECT inventario_id FROM inventario_deposito WHERE deposito_id=@p3)) AND (@p4='' OR tipo=@p4) ORDER BY fechahora DESC, id DESC",
                                           desde.Date, hasta.Date, sucursal_id, deposito_id, If(tipo, ""))
        End Function
    End Class
End Namespace
