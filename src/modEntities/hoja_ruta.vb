Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A route sheet of a branch: the remitos a vehicle takes out on a day. despachada and
    ''' liquidada are when it left and when it was settled (1900-01-01 while not).
    ''' </summary>
    Public Class hoja_ruta
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nro As Integer
        Public Property fechahora As Date = ClsMain.FechaHora
        Public Property fecha_entrega As Date
        Public Property despachada As Date = New Date(1900, 1, 1)
        Public Property liquidada As Date = New Date(1900, 1, 1)
        Public Property sucursal_id As Integer
        Public Property usuario_id As Integer
        Public Property vehiculo As String = ""
        Public Property chofer As String = ""

        ''' <summary>Ticked in the list of free sheets.</summary>
        Public Property v_Seleccionada As Boolean

        Public ReadOnly Property v_despachada As Boolean
            Get
                Return despachada.Year > 1900
            End Get
        End Property

        Public ReadOnly Property v_liquidada As Boolean
            Get
                Return liquidada.Year > 1900
            End Get
        End Property

        Public ReadOnly Property v_Usuario As String
            Get
                Dim u = ListaSQL(Of usuario)(Nothing, "SELECT * FROM usuario WHERE id=@p0", usuario_id).FirstOrDefault
                Return If(u Is Nothing, "", u.usuario)
            End Get
        End Property

        Private _lstHojaRutaComprobante As List(Of hoja_ruta_comprobante)
        Public Property lstHojaRutaComprobante As List(Of hoja_ruta_comprobante)
            Get
                Return FilasRelacionadas(_lstHojaRutaComprobante, "SELECT * FROM hoja_ruta_comprobante WHERE hoja_ruta_id=@p0 ORDER BY id", id)
            End Get
            Set(value As List(Of hoja_ruta_comprobante))
                _lstHojaRutaComprobante = value
            End Set
        End Property

        ''' <summary>
        ''' The sheets of a branch between two dates (by day). tipo "libres" keeps the ones not yet
        ''' dispatched, "despachadas" the dispatched and not settled and "liquidadas" the settled
        ''' ones, with the range on that date; "entrega" applies the range to the delivery date; any
        ''' other value takes every sheet by its creation date.
        ''' </summary>
        Public Shared Function FillListByRangoDeFecha(ByVal desde As Date, ByVal hasta As Date, ByVal tipo As String, ByVal sucursal_id As Integer,
                                                      Optional ByVal conn As MySqlConnection = Nothing) As List(Of hoja_ruta)
            Dim campo = "fechahora"
            Dim estado = "1=1"
            Select Case If(tipo, "").ToLower
                Case "libres" : estado = "(despachada IS NULL OR despachada<='1900-01-01')"
                Case "despachadas" : campo = "despachada" : estado = "despachada>'1900-01-01' AND (liquidada IS NULL OR liquidada<='1900-01-01')"
                Case "liquidadas" : campo = "liquidada" : estado = "liquidada>'1900-01-01'"
                Case "entrega" : campo = "fecha_entrega"
            End Select
            Return ListaSQL(Of hoja_ruta)(conn, "SELECT * FROM hoja_ruta WHERE sucursal_id=@p0 AND DATE(" & campo & ")>=@p1 AND DATE(" & campo & ")<=@p2 AND " & estado & " ORDER BY nro",
                                          sucursal_id, desde.Date, hasta.Date)
        End Function
    End Class
End Namespace
