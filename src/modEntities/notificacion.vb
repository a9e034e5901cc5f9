Namespace Global.modEntities
    ''' <summary>
    ''' A notice (HTML message) shown to its receptors (users or roles) from fecha_inicio until
    ''' fecha_fin (1900-01-01 when it has no end).
    ''' </summary>
    Public Class notificacion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property mensaje As String = ""
        Public Property fecha_inicio As Date = ClsMain.FechaHoy
        Public Property fecha_fin As Date = New Date(1900, 1, 1)

        Public ReadOnly Property v_FechaFin As String
            Get
                Return If(fecha_fin > New Date(1900, 1, 1), fecha_fin.ToString("dd/MM/yyyy"), "")
            End Get
        End Property

        Private _lstNotificacionReceptor As List(Of notificacion_receptor)
        Public Property lstNotificacionReceptor As List(Of notificacion_receptor)
            Get
                Return FilasRelacionadas(_lstNotificacionReceptor, "SELECT * FROM notificacion_receptor WHERE notificacion_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(ByVal value As List(Of notificacion_receptor))
                _lstNotificacionReceptor = value
            End Set
        End Property

        Private Const Activa As String = "DATE(fecha_inicio)<=CURDATE() AND (fecha_fin IS NULL OR DATE(fecha_fin)<='1900-01-01' OR DATE(fecha_fin)>=CURDATE())"

        ''' <summary>The active notices (started and not ended) or the inactive ones.</summary>
        Public Shared Function FillListByEstado(ByVal activas As Boolean) As List(Of notificacion)
            Return ListaSQL(Of notificacion)(Nothing, "SELECT * FROM notificacion WHERE " & If(activas, "", "NOT ") & "(" & Activa & ") ORDER BY fecha_inicio DESC, id DESC")
        End Function

        ''' <summary>The active notices addressed to the session's user or to one of its roles.</summary>
        Public Shared Function FillListByCondicionReceptor() As List(Of notificacion)
            Dim usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            Return ListaSQL(Of notificacion)(Nothing, "SELECT * FROM notificacion n WHERE " & Activa & " AND EXISTS (SELECT 1 FROM notificacion_receptor r WHERE r.notificacion_id=n.id" &
                                             " AND (r.usuario_id=@p0 OR r.rol_id IN (SELECT rol_id FROM usuario_rol WHERE usuario_id=@p0))) ORDER BY fecha_inicio DESC, id DESC", usuario_id)
        End Function
    End Class
End Namespace
