Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A customer's contract (a subscription to a platform or service): from fecha_inicio to
    ''' fecha_fin (open while Date.MinValue), a monthly amount; baja ends it early.
    ''' </summary>
    Public Class contrato
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property producto_id As Integer
        Public Property nro_contrato As String = ""
        Public Property descripcion As String = ""
        Public Property fecha_inicio As Date
        Public Property fecha_fin As Date
        Public Property importe_mensual As Decimal
        Public Property baja As Boolean

        ''' <summary>True when it is not ended and today is within its dates.</summary>
        Public ReadOnly Property v_Activo As Boolean
            Get
                Return Not baja AndAlso fecha_inicio.Date <= ClsMain.FechaHoy AndAlso (fecha_fin = Date.MinValue OrElse fecha_fin.Date >= ClsMain.FechaHoy)
            End Get
        End Property

        ''' <summary>
        ''' The contracts in force of an entity (0 for all) and a product (0 for any): not ended,
        ''' started by hasta and not finished before desde (today for a date left empty).
        ''' </summary>
        Public Shared Function FillListByActivos(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction, ByVal entidad_id As Integer,
                                                 ByVal producto_id As Integer, ByVal desde As Date, ByVal hasta As Date) As List(Of contrato)
            If desde = Date.MinValue Then desde = ClsMain.FechaHoy
            If hasta = Date.MinValue Then hasta = ClsMain.FechaHoy
            Return ListaSQL(Of contrato)(conn, "SELECT * FROM contrato WHERE baja=0 AND (@p0=0 OR entidad_id=@p0) AND (@p1=0 OR producto_id=@p1) " &
                                         "AND fecha_inicio<@p3 AND (fecha_fin IS NULL OR fecha_fin>=@p2) ORDER BY fecha_inicio",
                                         entidad_id, producto_id, desde.Date, hasta.Date.AddDays(1))
        End Function

        ''' <summary>All the contracts of an entity, ended ones too.</summary>
        Public Shared Function FillListByEntidad(ByVal entidad_id As Integer) As List(Of contrato)
            Return ListaSQL(Of contrato)(Nothing, "SELECT * FROM contrato WHERE entidad_id=@p0 ORDER BY fecha_inicio DESC, id DESC", entidad_id)
        End Function
    End Class
End Namespace
