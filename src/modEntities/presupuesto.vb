Namespace Global.modEntities
    ''' <summary>A quote for a customer; a pre-invoice can be made from it.</summary>
    Public Class presupuesto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property fecha As Date
        Public Property entidad_id As Integer
        Public Property sucursal_id As Integer
        Public Property usuario_id As Integer
        Public Property observaciones As String = ""

        Private _Cliente As cliente
        Public Property Cliente As cliente
            Get
                ' Loaded through factura.ClienteDeEntidad from entidad_id the first time. The
                ' setter leaves entidad_id unchanged.
                If _Cliente Is Nothing Then _Cliente = factura.ClienteDeEntidad(entidad_id)
                Return _Cliente
            End Get
            Set(value As cliente)
                _Cliente = value
            End Set
        End Property

        Private _lstPresupuestoLinea As List(Of presupuesto_linea)
        Public Property lstPresupuestoLinea As List(Of presupuesto_linea)
            Get
                ' A quote not yet saved (id 0) gets no lines because of the @p0<>0 guard.
                Return FilasRelacionadas(_lstPresupuestoLinea, "SELECT * FROM presupuesto_linea WHERE presupuesto_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of presupuesto_linea))
                _lstPresupuestoLinea = value
            End Set
        End Property

        ''' <summary>Quotes between two dates, of a seller and an entity (0 for any).</summary>
        Public Shared Function FillListByParameters(ByVal desde As Date, ByVal hasta As Date, ByVal usuario_id As Integer, ByVal entidad_id As Integer) As List(Of presupuesto)
            ' The upper bound is the day after hasta, exclusive, so every time on hasta counts.
            ' For example, 1 to 5 March becomes fecha ≥ 1 March 00:00 and < 6 March 00:00. Results
            ' come newest first.
            Return ListaSQL(Of presupuesto)(Nothing, "SELECT * FROM presupuesto WHERE fecha>=@p0 AND fecha<@p1 AND (@p2=0 OR usuario_id=@p2) AND (@p3=0 OR entidad_id=@p3) ORDER BY fecha DESC, id DESC",
                                            desde.Date, hasta.Date.AddDays(1), usuario_id, entidad_id)
        End Function
    End Class
End Namespace
