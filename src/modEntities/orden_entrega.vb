Namespace Global.modEntities
    ''' <summary>
    ''' A delivery order: what a customer picks up (or is sent) later for an invoice. nro_orden
    ''' is "SSSS-NNNNNNNN" (branch, sequence); estado NUEVA, PARCIAL or CERRADA; anulada is when
    ''' it was voided (Date.MinValue while it is not).
    ''' </summary>
    Public Class orden_entrega
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nro_orden As String = ""
        Public Property nro_factura As String = ""
        Public Property entidad_id As Integer
        Public Property usuario_id As Integer
        Public Property sucursal_id As Integer
        Public Property fechahora As Date
        Public Property fecha_entrega As Date
        Public Property tipo As String = ""
        Public Property estado As String = ""
        Public Property cerrada As Boolean
        Public Property anulada As Date

        Private _Entidad As entidad
        Public Property Entidad As entidad
            Get
                Return FilaRelacionada(_Entidad, entidad_id)
            End Get
            Set(value As entidad)
                _Entidad = value
                If value IsNot Nothing Then entidad_id = value.IdFila
            End Set
        End Property

        Private _Usuario As usuario
        Public Property Usuario As usuario
            Get
                Return FilaRelacionada(_Usuario, usuario_id)
            End Get
            Set(value As usuario)
                _Usuario = value
                If value IsNot Nothing Then usuario_id = value.IdFila
            End Set
        End Property

        Private _lstOrdenEntregaLinea As List(Of orden_entrega_linea)
        ''' <summary>Its lines; setting Nothing makes the next read load them again.</summary>
        Public Property lstOrdenEntregaLinea As List(Of orden_entrega_linea)
            Get
                Return FilasRelacionadas(_lstOrdenEntregaLinea, "SELECT * FROM orden_entrega_linea WHERE orden_entrega_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of orden_entrega_linea))
                _lstOrdenEntregaLinea = value
            End Set
        End Property

        Public ReadOnly Property vEstaAnulada As Boolean
            Get
                Return anulada <> Date.MinValue
            End Get
        End Property

        ''' <summary>The next delivery-order sequence of the session's branch.</summary>
        Public Shared Function ReturnLastNro() As Integer
            Dim v = EscalarSQL(Nothing, Nothing, "SELECT MAX(CAST(SUBSTRING_INDEX(nro_orden,'-',-1) AS UNSIGNED)) FROM orden_entrega WHERE sucursal_id=@p0",
                               ClsVariablesSesion.Instancia.Sucursal.id)
            Return If(v Is Nothing, 0, CInt(v)) + 1
        End Function

        ''' <summary>Delivery orders of an entity (0 for all), voided ones only with incluirAnuladas, closed ones only with incluirCerradas.</summary>
        Public Shared Function FillListByEntidad(ByVal entidad_id As Integer, ByVal incluirCerradas As Boolean, ByVal incluirAnuladas As Boolean) As List(Of orden_entrega)
            Return ListaSQL(Of orden_entrega)(Nothing, "SELECT * FROM orden_entrega WHERE (@p0=0 OR entidad_id=@p0) AND (@p1 OR cerrada=0) AND (@p2 OR anulada IS NULL) ORDER BY fechahora DESC, id DESC",
                                              entidad_id, incluirCerradas, incluirAnuladas)
        End Function
    End Class
End Namespace
