Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A delivery note: goods sent from a branch (sucursal_origen_id) or an entity (a supplier,
    ''' entidad_origen_id) to a branch (sucursal_destino_id) or an entity (a customer,
    ''' entidad_destino_id, at one of its branches cliente_sucursal_id). A transfer between the
    ''' deposits of one branch (reposición) has that branch at both ends. entregado is the moment it
    ''' was delivered (1900-01-01 while it isn't); anulado marks a voided note.
    ''' </summary>
    Public Class remito
        Inherits EntidadBase

        Public Property id As Integer
        Public Property num_remito As String = ""
        Public Property fechahora As Date = ClsMain.FechaHora
        Public Property entregado As Date = New Date(1900, 1, 1)
        Public Property anulado As Boolean
        Public Property usuario_id As Integer
        Public Property observaciones As String = ""
        Public Property sucursal_origen_id As Integer
        Public Property sucursal_destino_id As Integer
        Public Property entidad_origen_id As Integer
        Public Property entidad_destino_id As Integer
        Public Property cliente_sucursal_id As Integer
        Public Property factura_id As Integer
        Public Property pto_vta_id As Integer

#Region "Relaciones"
        Private _EntidadOrigen As entidad
        Public Property EntidadOrigen As entidad
            Get
                Return FilaRelacionada(_EntidadOrigen, entidad_origen_id)
            End Get
            Set(value As entidad)
                _EntidadOrigen = value
            End Set
        End Property

        Private _EntidadDestino As entidad
        Public Property EntidadDestino As entidad
            Get
                Return FilaRelacionada(_EntidadDestino, entidad_destino_id)
            End Get
            Set(value As entidad)
                _EntidadDestino = value
            End Set
        End Property

        Private _ClienteSucursal As cliente_sucursal
        Public Property ClienteSucursal As cliente_sucursal
            Get
                Return FilaRelacionada(_ClienteSucursal, cliente_sucursal_id)
            End Get
            Set(value As cliente_sucursal)
                _ClienteSucursal = value
            End Set
        End Property

        Private _Usuario As usuario
        Public Property Usuario As usuario
            Get
                Return FilaRelacionada(_Usuario, usuario_id)
            End Get
            Set(value As usuario)
                _Usuario = value
            End Set
        End Property

        Private _SucursalOrigen As sucursal
        Public ReadOnly Property SucursalOrigen As sucursal
            Get
                Return FilaRelacionada(_SucursalOrigen, sucursal_origen_id)
            End Get
        End Property

        Private _SucursalDestino As sucursal
        Public ReadOnly Property SucursalDestino As sucursal
            Get
                Return FilaRelacionada(_SucursalDestino, sucursal_destino_id)
            End Get
        End Property

        Private _lst_RemitoLinea As List(Of remito_linea)
        Public Property lst_RemitoLinea As List(Of remito_linea)
            Get
                If _lst_RemitoLinea Is Nothing AndAlso id = 0 Then _lst_RemitoLinea = New List(Of remito_linea)
                Return FilasRelacionadas(_lst_RemitoLinea, "SELECT * FROM remito_linea WHERE remito_id=@p0 ORDER BY id", id)
            End Get
            Set(value As List(Of remito_linea))
                _lst_RemitoLinea = value
            End Set
        End Property
#End Region

#Region "Calculados"
        ''' <summary>"apellido nombre" of the entity.</summary>
        Private Shared Function NombreEntidad(ByVal entidad_id As Integer) As String
            Return CStr(If(EscalarSQL(Nothing, Nothing, "SELECT TRIM(CONCAT(IFNULL(apellido,''),' ',IFNULL(nombre,''))) FROM entidad WHERE id=@p0", entidad_id), ""))
        End Function

        ''' <summary>Where the goods come from: the entity, or else the branch.</summary>
        Public ReadOnly Property v_Origen As String
            Get
                If entidad_origen_id > 0 Then Return NombreEntidad(entidad_origen_id)
                Return SucursalOrigen.nombre
            End Get
        End Property

        ''' <summary>Where the goods go: the entity, or else the branch.</summary>
        Public ReadOnly Property v_Destino As String
            Get
                If entidad_destino_id > 0 Then Return NombreEntidad(entidad_destino_id)
                Return SucursalDestino.nombre
            End Get
        End Property

        Public ReadOnly Property v_ClienteSucursal As String
            Get
                If cliente_sucursal_id = 0 Then Return ""
                Return CStr(If(EscalarSQL(Nothing, Nothing, "SELECT TRIM(CONCAT(IFNULL(nombre,''),' ',IFNULL(domicilio,''))) FROM cliente_sucursal WHERE id=@p0", cliente_sucursal_id), ""))
            End Get
        End Property

        Public ReadOnly Property v_Usuario As String
            Get
                Return Usuario.usuario
            End Get
        End Property

        ''' <summary>The delivery time as text, "" while the note isn't delivered.</summary>
        Public ReadOnly Property v_entregado As String
            Get
                If entregado.Year <= 1900 Then Return ""
                Return entregado.ToString("dd/MM/yyyy HH:mm")
            End Get
        End Property

        ''' <summary>The deposit the first line takes the goods from (0 without lines).</summary>
        Public ReadOnly Property v_ReposicionOrigenId As Integer
            Get
                Return If(lst_RemitoLinea.Count = 0, 0, lst_RemitoLinea.First.deposito_origen_id)
            End Get
        End Property

        Public ReadOnly Property v_ReposicionDestinoId As Integer
            Get
                Return If(lst_RemitoLinea.Count = 0, 0, lst_RemitoLinea.First.deposito_destino_id)
            End Get
        End Property

        Public ReadOnly Property v_DepositoOrigen As String
            Get
                Return If(lst_RemitoLinea.Count = 0, "", lst_RemitoLinea.First.Deposito_Origen.nombre)
            End Get
        End Property

        Public ReadOnly Property v_DepositoDestino As String
            Get
                Return If(lst_RemitoLinea.Count = 0, "", lst_RemitoLinea.First.Deposito_Destino.nombre)
            End Get
        End Property

#End Region

#Region "Numeración"
        ''' <summary>The number the next transfer between deposits of the session's branch takes.</summary>
        Public Function ReturnLastNroReposicion() As Integer
            Dim suc = ClsVariablesSesion.Instancia.Sucursal.id
            Return SiguienteNumero("sucursal_origen_id=@p0 AND sucursal_destino_id=@p0", suc)
        End Function

        ''' <summary>The number the next remito of the point of sale takes (interno: of the internal notes of the branch).</summary>
        Public Function ReturnLastNro(ByVal pto_vta_id As Integer, Optional ByVal interno As Boolean = False) As Integer
            If interno Then Return SiguienteNumero("sucursal_origen_id=@p0 AND pto_vta_id=0 AND sucursal_destino_id<>@p0", ClsVariablesSesion.Instancia.Sucursal.id)
            Return SiguienteNumero("pto_vta_id=@p0", pto_vta_id)
        End Function

        ''' <summary>The greatest number after the dash of the matching num_remito ("0001-00000041" → 41), plus one.</summary>
        Private Function SiguienteNumero(ByVal condicion As String, ByVal valor As Integer) As Integer
            Dim n = EscalarSQL(Nothing, ClsVariablesSesion.Instancia.getTrn, "SELECT MAX(CAST(SUBSTRING_INDEX(num_remito,'-',-1) AS UNSIGNED)) FROM remito WHERE " & condicion, valor)
            Return If(n Is Nothing, 0, CInt(n)) + 1
        End Function
#End Region

#Region "Búsquedas"
        Public Shared Function FillListByIds(ByVal ids As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of remito)
            Return ListaSQL(Of remito)(conn, "SELECT * FROM remito WHERE id IN (@p0) ORDER BY id", ids)
        End Function

        ''' <summary>The remitos on a route sheet.</summary>
        Public Shared Function FillListByHojaDeRuta(ByVal hoja_ruta_id As Integer) As List(Of remito)
            Return ListaSQL(Of remito)(Nothing, "SELECT * FROM remito WHERE id IN (SELECT remito_id FROM hoja_ruta_comprobante WHERE hoja_ruta_id=@p0) ORDER BY id", hoja_ruta_id)
        End Function

        ''' <summary>
        ''' Remitos between two dates (by day). anulados keeps the voided ones only; the branch ids
        ''' and deposito_id (of any line) filter when above 0; entregados is "entregados",
        ''' "pendientes" or "ambos"; ids narrows to those remitos; entidad_id keeps the ones from or
        ''' to that entity; pto_vta_id, hojaRuta and factura narrow further. cargarLineas loads the
        ''' lines with their units.
        ''' </summary>
        Public Shared Function FillListByParameters(ByVal anulados As Boolean, ByVal sucursal_origen_id As Integer, ByVal sucursal_destino_id As Integer,
                                                    ByVal deposito_id As Integer, ByVal entregados As String, ByVal desde As Date, ByVal hasta As Date,
                                                    Optional ByVal ids As List(Of Integer) = Nothing, Optional ByVal cargarLineas As Boolean = False,
                                                    Optional ByVal ordenDescendente As Boolean = False, Optional ByVal entidad_id As Integer = 0,
                                                    Optional ByVal pto_vta_id As Integer = 0, Optional ByVal hojaRuta As hoja_ruta = Nothing,
                                                    Optional ByVal factura As factura = Nothing, Optional ByVal soloSinFactura As Boolean = False) As List(Of remito)
            Dim sql = "SELECT * FROM remito r WHERE DATE(r.fechahora)>=@p0 AND DATE(r.fechahora)<=@p1 AND (@p2=0 OR r.anulado=1) " &
                      "AND (@p3=0 OR r.sucursal_origen_id=@p3) AND (@p4=0 OR r.sucursal_destino_id=@p4) " &
                      "AND (@p5=0 OR r.id IN (SELECT remito_id FROM remito_linea WHERE deposito_origen_id=@p5 OR deposito_destino_id=@p5)) " &
                      "AND (@p6<>'entregados' OR r.entregado>'1900-01-01') AND (@p6<>'pendientes' OR r.entregado IS NULL OR r.entregado<='1900-01-01') " &
                      "AND (@p7=0 OR r.id IN (@p8)) AND (@p9=0 OR r.entidad_origen_id=@p9 OR r.entidad_destino_id=@p9) AND (@p10=0 OR r.pto_vta_id=@p10) " &
                      "AND (@p11=0 OR r.id IN (SELECT remito_id FROM hoja_ruta_comprobante WHERE hoja_ruta_id=@p11)) AND (@p12=0 OR r.factura_id=@p12) " &
                      "AND (@p13=0 OR IFNULL(r.factura_id,0)=0) ORDER BY r.fechahora " & If(ordenDescendente, "DESC", "") & ", r.id " & If(ordenDescendente, "DESC", "")
            Dim l = ListaSQL(Of remito)(Nothing, sql, desde.Date, hasta.Date, If(anulados, 1, 0), sucursal_origen_id, sucursal_destino_id, deposito_id,
                                        If(entregados, "ambos").ToLower, If(ids Is Nothing, 0, 1), If(ids, New List(Of Integer)), entidad_id, pto_vta_id,
                                        If(hojaRuta Is Nothing, 0, hojaRuta.id), If(factura Is Nothing, 0, factura.id), If(soloSinFactura, 1, 0))
            If cargarLineas Then l = CargarRelaciones(l, Nothing)
            Return l
        End Function

        ''' <summary>
        ''' The remitos received between two dates: from entities (suppliers) when deEntidad, else
        ''' from other branches into sucursal_id (into any branch when 0); the
        ''' transfers within a branch are left out.
        ''' </summary>
        Public Shared Function FillListByRemitosRecibidos(ByVal desde As Date, ByVal hasta As Date, ByVal deEntidad As Boolean, ByVal sucursal_id As Integer) As List(Of remito)
            Dim sql = "SELECT * FROM remito WHERE DATE(fechahora)>=@p0 AND DATE(fechahora)<=@p1 AND " &
                      If(deEntidad, "entidad_origen_id>0", "sucursal_origen_id>0 AND sucursal_destino_id>0 AND sucursal_origen_id<>sucursal_destino_id AND (@p2=0 OR sucursal_destino_id=@p2)") & " ORDER BY fechahora, id"
            Return ListaSQL(Of remito)(Nothing, sql, desde.Date, hasta.Date, sucursal_id)
        End Function

        ''' <summary>
        ''' The remitos the session's branch sent between two dates: to entities (customers) when
        ''' aEntidad, else to the branch sucursal_id (to any other branch when 0).
        ''' </summary>
        Public Shared Function FillListByRemitosEnviados(ByVal desde As Date, ByVal hasta As Date, ByVal aEntidad As Boolean, ByVal sucursal_id As Integer,
                                                         ByVal sucursalSesion_id As Integer) As List(Of remito)
            Dim sql = "SELECT * FROM remito WHERE DATE(fechahora)>=@p0 AND DATE(fechahora)<=@p1 AND sucursal_origen_id=@p3 AND " &
                      If(aEntidad, "entidad_destino_id>0", "sucursal_destino_id>0 AND sucursal_destino_id<>@p3 AND (@p2=0 OR sucursal_destino_id=@p2)") & " ORDER BY fechahora, id"
            Return ListaSQL(Of remito)(Nothing, sql, desde.Date, hasta.Date, sucursal_id, sucursalSesion_id)
        End Function

        ''' <summary>
        ''' Puts the lines on each remito: the ones given (for instance grouped by product), or the
        ''' stored ones with their units when Nothing is given.
        ''' </summary>
        Public Shared Function CargarRelaciones(ByVal lstRemito As List(Of remito), ByVal lstRemitoLineas As List(Of remito_linea)) As List(Of remito)
            If lstRemito.Count = 0 Then Return lstRemito
            Dim ids = lstRemito.Select(Function(r) r.id).Distinct.ToList
            If lstRemitoLineas Is Nothing OrElse lstRemitoLineas.Count = 0 Then
                lstRemitoLineas = remito_linea.FillListByRemitoIds(ids, Nothing)
                Dim unidades = producto_stk.FillListByRemitoIds(ids)
                For Each l In lstRemitoLineas
                    If l.producto_stk_id > 0 Then l.Producto_Stk = unidades.Find(Function(u) u.id = l.producto_stk_id)
                Next
            End If
            For Each r In lstRemito
                Dim rem_id = r.id
                r.lst_RemitoLinea = lstRemitoLineas.FindAll(Function(l) l.remito_id = rem_id)
                For Each l In r.lst_RemitoLinea
                    l.Remito = r
                Next
            Next
            Return lstRemito
        End Function
#End Region

        Public Overrides Function ToString() As String
            Return num_remito
        End Function
    End Class
End Namespace
