Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A sales or purchase voucher: invoice (tipo_factura VENTA), credit or debit note (NOTA DE
    ''' CREDITO / NOTA DE DEBITO) or purchase (COMPRA). nro_factura is "PPPP-NNNNNNNN" (point of
    ''' sale, dash, sequence); tipo is the letter (A, B, C, T, X). entidad_id is the customer's
    ''' (or supplier's) entidad. Its lines and payments are loaded on first use.
    ''' </summary>
    Public Class factura
        Inherits EntidadBase

        Public Property id As Integer
        Public Property tipo_factura As String = ""
        Public Property tipo As String = ""
        Public Property nro_factura As String = ""
        Public Property fecha As Date
        Public Property vencimiento As Date
        Public Property entidad_id As Integer
        Public Property sucursal_id As Integer
        Public Property usuario_id As Integer
        Public Property pto_vta_id As Integer
        Public Property proceso_id As Integer
        Public Property prefactura_id As Integer
        Public Property comunicacion_linea_id As Integer
        Public Property conciliado As Boolean
        Public Property anulado As Boolean
        Public Property observacion As String = ""
        Public Property ticket_proforma As String = ""
        Public Property fe_request As String = ""
        Public Property fe_response As String = ""

#Region "Relaciones"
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

        Private _Cliente As cliente
        ''' <summary>The customer whose entidad is entidad_id (an empty one when there is none).</summary>
        Public Property Cliente As cliente
            Get
                If _Cliente Is Nothing Then _Cliente = ClienteDeEntidad(entidad_id)
                Return _Cliente
            End Get
            Set(value As cliente)
                _Cliente = value
            End Set
        End Property

        ''' <summary>The customer of an entidad, or an empty one.</summary>
        Friend Shared Function ClienteDeEntidad(entidadId As Integer) As cliente
            If entidadId <> 0 Then
                Dim l = ListaSQL(Of cliente)(Nothing, "SELECT * FROM cliente WHERE entidad_id=@p0", entidadId)
                If l.Count > 0 Then Return l(0)
            End If
            Return New cliente
        End Function

        Private _Sucursal As sucursal
        Public Property Sucursal As sucursal
            Get
                Return FilaRelacionada(_Sucursal, sucursal_id)
            End Get
            Set(value As sucursal)
                _Sucursal = value
                If value IsNot Nothing Then sucursal_id = value.IdFila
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

        Private _Pto_vta As pto_vta
        Public Property Pto_vta As pto_vta
            Get
                Return FilaRelacionada(_Pto_vta, pto_vta_id)
            End Get
            Set(value As pto_vta)
                _Pto_vta = value
                If value IsNot Nothing Then pto_vta_id = value.IdFila
            End Set
        End Property

        Private _Proceso As proceso
        Public Property Proceso As proceso
            Get
                Return FilaRelacionada(_Proceso, proceso_id)
            End Get
            Set(value As proceso)
                _Proceso = value
                If value IsNot Nothing Then proceso_id = value.IdFila
            End Set
        End Property

        Private _Prefactura As prefactura
        Public Property Prefactura As prefactura
            Get
                Return FilaRelacionada(_Prefactura, prefactura_id)
            End Get
            Set(value As prefactura)
                _Prefactura = value
                If value IsNot Nothing Then prefactura_id = value.IdFila
            End Set
        End Property

        Private _Comunicacion_linea As comunicacion_linea
        Public Property Comunicacion_linea As comunicacion_linea
            Get
                Return FilaRelacionada(_Comunicacion_linea, comunicacion_linea_id)
            End Get
            Set(value As comunicacion_linea)
                _Comunicacion_linea = value
                If value IsNot Nothing Then comunicacion_linea_id = value.IdFila
            End Set
        End Property

        Private _lst_FacturaLinea As List(Of factura_linea)
        Public Property lst_FacturaLinea As List(Of factura_linea)
            Get
                Return FilasRelacionadas(_lst_FacturaLinea, "SELECT * FROM factura_linea WHERE factura_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of factura_linea))
                _lst_FacturaLinea = value
            End Set
        End Property

        Private _lst_Pago As List(Of pago)
        Public Property lst_Pago As List(Of pago)
            Get
                Return FilasRelacionadas(_lst_Pago, "SELECT * FROM pago WHERE factura_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of pago))
                _lst_Pago = value
            End Set
        End Property

        Private _lst_FacturaImpuesto As List(Of factura_impuesto)
        ''' <summary>The taxes of the voucher, one row per VAT rate (RecalcularImpuestos).</summary>
        Public Property lst_FacturaImpuesto As List(Of factura_impuesto)
            Get
                Return FilasRelacionadas(_lst_FacturaImpuesto, "SELECT * FROM factura_impuesto WHERE factura_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of factura_impuesto))
                _lst_FacturaImpuesto = value
            End Set
        End Property

        ''' <summary>The stock units sold on the voucher's lines.</summary>
        Public ReadOnly Property lst_Productos_stk As List(Of producto_stk)
            Get
                Return lst_FacturaLinea.Where(Function(l) l.producto_stk_id > 0 AndAlso l.EstadoFila <> "D").Select(Function(l) l.Producto_stk).ToList
            End Get
        End Property

        Private _v_LstLibroDiarioComprobanteEntidad As List(Of libro_diario)
        ''' <summary>
        ''' The journal entries of this voucher (its number and entity); loaded on first use or
        ''' handed in by a caller that read many vouchers' entries at once.
        ''' </summary>
        Public Property v_LstLibroDiarioComprobanteEntidad As List(Of libro_diario)
            Get
                If _v_LstLibroDiarioComprobanteEntidad Is Nothing Then
                    _v_LstLibroDiarioComprobanteEntidad = ListaSQL(Of libro_diario)(Nothing, "SELECT * FROM libro_diario WHERE comprobante=@p0 AND entidad_id=@p1 ORDER BY cuota, id", nro_factura, entidad_id)
                End If
                Return _v_LstLibroDiarioComprobanteEntidad
            End Get
            Set(value As List(Of libro_diario))
                _v_LstLibroDiarioComprobanteEntidad = value
            End Set
        End Property

        ''' <summary>The payment form of a "Promocion Especial", chosen on the invoice screen.</summary>
        Public Property v_FormaPagoPromocionEspecial As forma_pago
#End Region

#Region "Calculados"
        ''' <summary>The sum of the subtotals of the lines not marked for deletion.</summary>
        Public ReadOnly Property v_TotalFactura As Decimal
            Get
                Return lst_FacturaLinea.Where(Function(l) l.EstadoFila <> "D").Sum(Function(l) l.v_Subtotal)
            End Get
        End Property

        ''' <summary>
        ''' The total before the general discounts: the lines that are not promotion-only lines
        ''' (a promotion line with no product, stock unit, order or service).
        ''' </summary>
        Public ReadOnly Property v_TotSinBonifGral As Decimal
            Get
                Return lst_FacturaLinea.Where(Function(l) l.EstadoFila <> "D" AndAlso Not l.vEsPromocionGeneral).Sum(Function(l) l.v_Subtotal)
            End Get
        End Property

        ''' <summary>Type "X" is the pre-invoice (prefactura) kind.</summary>
        Public ReadOnly Property v_isPreFactura As Boolean
            Get
                Return tipo = "X"
            End Get
        End Property

        Private Shared Function EsPagoTarjeta(p As pago) As Boolean
            Return p.Forma_pago.tipo.ToUpper.Contains("TARJETA") OrElse p.Forma_pago.nombre.ToLower.Contains("tarjeta")
        End Function

        Public ReadOnly Property v_isHavePagoTarjeta As Boolean
            Get
                Return lst_Pago.Exists(Function(p) EsPagoTarjeta(p))
            End Get
        End Property

        ''' <summary>False while a card payment still lacks its lot or its coupon.</summary>
        Public ReadOnly Property v_isHaveCompleteDataPagoTarjeta As Boolean
            Get
                Return Not lst_Pago.Exists(Function(p) EsPagoTarjeta(p) AndAlso (p.PagoTarjeta.Lote_ Is Nothing OrElse p.PagoTarjeta.cupon = 0))
            End Get
        End Property

        ''' <summary>The voucher's entries on the accounts of its current-account payments.</summary>
        Private ReadOnly Property CuotasCtaCte As List(Of libro_diario)
            Get
                Dim cuentas = lst_Pago.Where(Function(p) p.Forma_pago.tipo = "CTA CTE").Select(Function(p) p.Forma_pago.cuenta_id).ToList
                Return v_LstLibroDiarioComprobanteEntidad.Where(Function(ld) cuentas.Contains(ld.cuenta_id)).ToList
            End Get
        End Property

        ''' <summary>What is still owed on the voucher's instalments (debits minus credits).</summary>
        Public ReadOnly Property v_DeudaTotal As Decimal
            Get
                Return CuotasCtaCte.Sum(Function(ld) ld.debe - ld.haber)
            End Get
        End Property

        ''' <summary>
        ''' ANULADA when voided; FINALIZADA when nothing is owed; MOROSO when an instalment past its
        ''' due date is still owed; VIGENTE otherwise.
        ''' </summary>
        Public ReadOnly Property v_Estado As String
            Get
                If anulado Then Return "ANULADA"
                Dim cuotas = CuotasCtaCte
                If Math.Round(cuotas.Sum(Function(ld) ld.debe - ld.haber), 2) <= 0 Then Return "FINALIZADA"
                For Each g In cuotas.GroupBy(Function(ld) ld.cuota)
                    Dim debito = g.Where(Function(ld) ld.debe > 0).OrderBy(Function(ld) ld.vencimiento).FirstOrDefault
                    If debito IsNot Nothing AndAlso debito.vencimiento.Date < ClsMain.FechaHoy AndAlso Math.Round(g.Sum(Function(ld) ld.debe - ld.haber), 2) > 0 Then Return "MOROSO"
                Next
                Return "VIGENTE"
            End Get
        End Property

        ''' <summary>The total (with interest) of the current-account payments.</summary>
        Public ReadOnly Property v_TotalEnCtaCte As Decimal
            Get
                Return lst_Pago.Where(Function(p) p.Forma_pago.tipo = "CTA CTE").Sum(Function(p) p.v_total)
            End Get
        End Property

        ''' <summary>The instalment amount of the first current-account payment.</summary>
        Public ReadOnly Property v_CuotaImporte As Decimal
            Get
                Dim p = lst_Pago.Find(Function(x) x.Forma_pago.tipo = "CTA CTE")
                If p Is Nothing Then Return 0
                Return p.v_importe_cuota
            End Get
        End Property

        ''' <summary>The electronic-invoice authorisation code (CAE), kept as an adicional.</summary>
        Public ReadOnly Property v_CAE As String
            Get
                Return getAdicional("fe_cae")
            End Get
        End Property

        Public ReadOnly Property v_PrefijoTipoNro As String
            Get
                Dim prefijo = "FC"
                If tipo_factura = "NOTA DE CREDITO" Then prefijo = "NC"
                If tipo_factura = "NOTA DE DEBITO" Then prefijo = "ND"
                If tipo_factura = "COMPRA" Then prefijo = "FP"
                Return prefijo & " " & tipo & " " & nro_factura
            End Get
        End Property

        ''' <summary>
        ''' A credit note can be made while some line still has units not returned; mensaje tells
        ''' why not.
        ''' </summary>
        Public Function v_PuedeHacerseNC(ByRef mensaje As String) As Boolean
            If anulado Then
                mensaje = "La factura está anulada."
                Return False
            End If
            If Not lst_FacturaLinea.Exists(Function(l) l.v_CantidadRemanente > 0) Then
                mensaje = "Ya se han devuelto todos los productos de la factura."
                Return False
            End If
            mensaje = ""
            Return True
        End Function

        ''' <summary>True when some line already has a stored delivery-order line.</summary>
        Public ReadOnly Property v_TieneOEntregaEnBD As Boolean
            Get
                Return lst_FacturaLinea.Exists(Function(l) l.lst_OrdenEntregaLinea.Exists(Function(oel) oel.id > 0))
            End Get
        End Property

        ''' <summary>
        ''' The instalment credits that came from a debit (posted by a LIQUIDACION BANCARIA or
        ''' DESCUENTO ECOM process, or one named for a debit) and were not reverted yet.
        ''' </summary>
        Public ReadOnly Property vLstLibroDiarioCuotasDebitadas As List(Of libro_diario)
            Get
                Return ListaSQL(Of libro_diario)(Nothing, "SELECT ld.* FROM libro_diario ld JOIN proceso p ON p.id=ld.proceso_id " &
                                                 "WHERE ld.comprobante=@p0 AND ld.entidad_id=@p1 AND ld.cuota>0 AND ld.haber>0 " &
                                                 "AND (p.nombre IN ('LIQUIDACION BANCARIA','DESCUENTO ECOM') OR p.nombre LIKE '%DEBITO%') AND p.nombre<>'REVERSION DEBITO' " &
                                                 "AND NOT EXISTS (SELECT 1 FROM libro_diario r JOIN proceso rp ON rp.id=r.proceso_id WHERE rp.nombre='REVERSION DEBITO' " &
                                                 "AND r.comprobante=ld.comprobante AND r.entidad_id=ld.entidad_id AND r.cuenta_id=ld.cuenta_id AND r.cuota=ld.cuota AND r.debe=ld.haber) " &
                                                 "ORDER BY ld.cuota, ld.id", nro_factura, entidad_id)
            End Get
        End Property

        Public ReadOnly Property vTieneCuotasDebitadas As Boolean
            Get
                Return vLstLibroDiarioCuotasDebitadas.Count > 0
            End Get
        End Property

        ''' <summary>True when a receipt (recibo_linea) not voided cites this voucher's number for its entity.</summary>
        Public ReadOnly Property vTieneReciboAsociado As Boolean
            Get
                Return CInt(EscalarSQL(Nothing, Nothing, "SELECT COUNT(*) FROM recibo_linea rl JOIN recibo r ON r.id=rl.recibo_id " &
                                       "WHERE rl.comprobante=@p0 AND r.cliente_id=@p1 AND IFNULL(r.anulado,0)=0", nro_factura, entidad_id)) > 0
            End Get
        End Property

        ''' <summary>A credit note that gives back products (not one by concept).</summary>
        Public ReadOnly Property vEsDevolucion As Boolean
            Get
                Return tipo_factura = "NOTA DE CREDITO" AndAlso lst_FacturaLinea.Exists(Function(l) l.producto_stk_id > 0 OrElse l.producto_id > 0)
            End Get
        End Property

        Public ReadOnly Property vDetalleFormaPago As String
            Get
                Return String.Join(", ", lst_Pago.Select(Function(p) p.vFormaPago))
            End Get
        End Property

        Public ReadOnly Property AyNentidad As String
            Get
                Return Entidad.AyN
            End Get
        End Property

        Public ReadOnly Property v_cuitOdni As String
            Get
                Return Entidad.cuitOdni
            End Get
        End Property

        Public ReadOnly Property UsuarioNombre As String
            Get
                Return Usuario.ApeyNom
            End Get
        End Property

        ''' <summary>The branch the voucher was made in (the Sucursal column of the voucher grids).</summary>
        Public ReadOnly Property SucursalNombre As String
            Get
                Return Sucursal.nombre
            End Get
        End Property

        ''' <summary>The instalments of the first current-account payment, as v_CuotaImporte (0 without one).</summary>
        Public ReadOnly Property v_Cuotas As Integer
            Get
                Dim p = lst_Pago.Find(Function(x) x.Forma_pago.tipo = "CTA CTE")
                If p Is Nothing Then Return 0
                Return Math.Max(1, p.PagoCtaCte.cuotas)
            End Get
        End Property

        ''' <summary>When the last collection of its instalments was made (Nothing, an empty cell, when none was).</summary>
        Public ReadOnly Property v_FechaUltimoCobro As Date?
            Get
                Dim cobros = CuotasCtaCte.Where(Function(ld) ld.haber > 0).ToList
                If cobros.Count = 0 Then Return Nothing
                Return cobros.Max(Function(ld) ld.Proceso.fecha_operacion)
            End Get
        End Property
#End Region

#Region "Numeración"
        ''' <summary>
        ''' The next sequence number for this kind of voucher (tipo_factura) of the branch, letter
        ''' and reconciled flag, and of the point of sale when one is given: the highest stored
        ''' sequence plus one.
        ''' </summary>
        Public Function ReturnLastNro(ByVal sucursal_id As Integer, ByVal tipo As String, ByVal conciliado As Boolean, Optional ByVal pto_vta_id As Integer = 0) As Integer
            Dim sql = "SELECT MAX(CAST(SUBSTRING_INDEX(nro_factura,'-',-1) AS UNSIGNED)) FROM factura WHERE sucursal_id=@p0 AND tipo=@p1 AND conciliado=@p2 AND tipo_factura=@p3"
            If pto_vta_id <> 0 Then sql &= " AND pto_vta_id=@p4"
            Dim v = EscalarSQL(Nothing, Nothing, sql, sucursal_id, tipo, conciliado, tipo_factura, pto_vta_id)
            Return If(v Is Nothing, 0, CInt(v)) + 1
        End Function

        ''' <summary>The same, with the point of sale given as text ("" for any).</summary>
        Public Function ReturnLastNro(ByVal sucursal_id As Integer, ByVal tipo As String, ByVal conciliado As Boolean, ByVal pto_vta As String) As Integer
            Return ReturnLastNro(sucursal_id, tipo, conciliado, CInt(Val(pto_vta)))
        End Function

        ''' <summary>The next sequence number of this kind of voucher for the voucher's entity.</summary>
        Public Function ReturnLastNroEntidad() As Integer
            Dim v = EscalarSQL(Nothing, Nothing, "SELECT MAX(CAST(SUBSTRING_INDEX(nro_factura,'-',-1) AS UNSIGNED)) FROM factura WHERE entidad_id=@p0 AND tipo_factura=@p1 AND tipo=@p2",
                               entidad_id, tipo_factura, tipo)
            Return If(v Is Nothing, 0, CInt(v)) + 1
        End Function

        ''' <summary>
        ''' True when another stored voucher of the same kind, letter and reconciled flag already
        ''' has this number (the row with id excluirId, and this one, do not count).
        ''' </summary>
        Public Function nroRepetido(Optional ByVal excluirId As Integer = 0) As Boolean
            Return CInt(EscalarSQL(Nothing, Nothing, "SELECT COUNT(*) FROM factura WHERE nro_factura=@p0 AND tipo=@p1 AND tipo_factura=@p2 AND conciliado=@p3 AND id<>@p4 AND id<>@p5",
                                   nro_factura, tipo, tipo_factura, conciliado, id, excluirId)) > 0
        End Function

        ''' <summary>
        ''' The letters a company of condicionEmpresa may issue to a customer of condicionCliente:
        ''' A between registered taxpayers, B from a registered one to anyone else, C from a
        ''' non-registered company; the flags add X (pre-invoice), T (ticket), B and C.
        ''' </summary>
        Public Shared Function getTipoDeFactura(ByVal condicionEmpresa As String, ByVal condicionCliente As String,
                                                Optional ByVal incluirX As Boolean = False, Optional ByVal incluirT As Boolean = False,
                                                Optional ByVal incluirB As Boolean = False, Optional ByVal incluirC As Boolean = False) As IEnumerable(Of String)
            Dim l As New List(Of String)
            Dim empresaRI = (If(condicionEmpresa, "")).ToUpper.Contains("INSCRIPTO")
            Dim clienteRI = (If(condicionCliente, "")).ToUpper.Contains("INSCRIPTO")
            If empresaRI Then
                l.Add(If(clienteRI, "A", "B"))
            Else
                l.Add("C")
            End If
            If incluirB AndAlso Not l.Contains("B") Then l.Add("B")
            If incluirC AndAlso Not l.Contains("C") Then l.Add("C")
            If incluirT Then l.Add("T")
            If incluirX Then l.Add("X")
            Return l
        End Function
#End Region

        ''' <summary>
        ''' A copy of the voucher that shares none of its lists: the copy's lines, payments and
        ''' taxes load again for its own id (the stored ones, none for a new voucher). So the copy
        ''' keeps the voucher as stored while this one's lines are changed (a credit note's
        ''' FacturaDeNota), and a note made as a copy of a new invoice starts with no lines.
        ''' </summary>
        Public Shadows Function Clone() As factura
            Dim c = DirectCast(MyBase.Clone, factura)
            c._lst_FacturaLinea = Nothing : c._lst_Pago = Nothing : c._lst_FacturaImpuesto = Nothing
            Return c
        End Function

#Region "Lecturas"
        Private Sub LimpiarRelaciones()
            _Entidad = Nothing : _Cliente = Nothing : _Sucursal = Nothing : _Usuario = Nothing : _Pto_vta = Nothing
            _Proceso = Nothing : _Prefactura = Nothing : _Comunicacion_linea = Nothing
            _lst_FacturaLinea = Nothing : _lst_Pago = Nothing : _lst_FacturaImpuesto = Nothing
            _v_LstLibroDiarioComprobanteEntidad = Nothing
        End Sub

        Public Function FillByfactura(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            LimpiarRelaciones()
            Return FillBy(id, conn)
        End Function

        ''' <summary>Loads the voucher of a process (the first one when there are several).</summary>
        Public Function FillFacturaByProceso(ByVal proceso_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            LimpiarRelaciones()
            Return CargarSQL(conn, "SELECT * FROM factura WHERE proceso_id=@p0 AND @p0<>0 ORDER BY id LIMIT 1", proceso_id)
        End Function

        ''' <summary>Reloads the voucher from the database, dropping what was loaded with it.</summary>
        Public Sub Refresh()
            If id <> 0 Then FillByfactura(id)
        End Sub

        Public Shared Function FillListByIds(ByVal ids As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of factura)
            Return ListaSQL(Of factura)(conn, "SELECT * FROM factura WHERE id IN (@p0) ORDER BY fecha, id", ids)
        End Function

        Public Shared Function FillListByProcesoIds(ByVal ids As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of factura)
            Return ListaSQL(Of factura)(conn, "SELECT * FROM factura WHERE proceso_id IN (@p0) ORDER BY id", ids)
        End Function

        ''' <summary>
        ''' Vouchers of a kind ("VENTA", "COMPRA"; "" for all) between two dates, of one entity
        ''' (0 for all), voided ones only when incluirAnuladas.
        ''' </summary>
        Public Shared Function FillListByTipoEntidadFecha(ByVal conn As MySqlConnection, ByVal entidad_id As Integer, ByVal tipo_factura As String,
                                                          ByVal incluirAnuladas As Boolean, ByVal desde As Date, ByVal hasta As Date) As List(Of factura)
            Return ListaSQL(Of factura)(conn, "SELECT * FROM factura WHERE (@p0=0 OR entidad_id=@p0) AND (@p1='' OR tipo_factura=@p1) AND (@p2 OR anulado=0) " &
                                        "AND fecha>=@p3 AND fecha<@p4 ORDER BY fecha, id", entidad_id, tipo_factura, incluirAnuladas, desde.Date, hasta.Date.AddDays(1))
        End Function

        ''' <summary>
        ''' The vouchers of the given points of sale between two dates, of one kind ("" for all),
        ''' voided ones only when incluirAnuladas.
        ''' </summary>
        Public Shared Function FillListByPtoVenta(ByVal lstPtoVta As List(Of Integer), ByVal desde As Date, ByVal hasta As Date,
                                                  ByVal incluirAnuladas As Boolean, ByVal tipo_factura As String) As List(Of factura)
            Return ListaSQL(Of factura)(Nothing, "SELECT * FROM factura WHERE pto_vta_id IN (@p0) AND fecha>=@p1 AND fecha<@p2 AND (@p3 OR anulado=0) " &
                                        "AND (@p4='' OR tipo_factura=@p4) ORDER BY nro_factura", lstPtoVta, desde.Date, hasta.Date.AddDays(1), incluirAnuladas, If(tipo_factura, ""))
        End Function

        ''' <summary>
        ''' Vouchers by any of the filters given (a filter left at its default does not apply).
        ''' aplicable "CLIENTE" keeps sales vouchers and "PROVEEDOR" purchase ones; conciliados is
        ''' "SI", "NO" or "AMBOS"; lstTipoFactura limits the kinds.
        ''' </summary>
        Public Shared Function FillListByParameters(ByVal conn As MySqlConnection, Optional ByVal nro_factura As String = "",
                                                    Optional ByVal desde As Date = Nothing, Optional ByVal hasta As Date = Nothing,
                                                    Optional ByVal entidad_id As Integer = 0, Optional ByVal incluirAnuladas As Boolean = False,
                                                    Optional ByVal aplicable As String = "", Optional ByVal usuario_id As Integer = 0,
                                                    Optional ByVal conciliados As String = "AMBOS", Optional ByVal cargarRelaciones As Boolean = False,
                                                    Optional ByVal sucursal_id As Integer = 0, Optional ByVal pto_vta_id As Integer = 0,
                                                    Optional ByVal lstTipoFactura As List(Of String) = Nothing, Optional ByVal proceso_id As Integer = 0,
                                                    Optional ByVal prefactura_id As Integer = 0, Optional ByVal soloConCAE As Boolean = False,
                                                    Optional ByVal forma_pago_id As Integer = 0, Optional ByVal empresa_id As Integer = 0,
                                                    Optional ByVal lstEntidadIds As List(Of Integer) = Nothing, Optional ByVal producto_id As Integer = 0,
                                                    Optional ByVal soloConStock As Boolean = False, Optional ByVal soloSinStock As Boolean = False,
                                                    Optional ByVal tipo As String = Nothing, Optional ByVal ticket_proforma As String = Nothing,
                                                    Optional ByVal observacion As String = Nothing, Optional ByVal lstIds As List(Of Integer) = Nothing,
                                                    Optional ByVal lstNroFactura As List(Of String) = Nothing) As List(Of factura)
            Dim sql As New Text.StringBuilder("SELECT f.* FROM factura f WHERE 1=1")
            Dim p As New List(Of Object)
            Dim Filtro = Sub(cond As String, valor As Object)
                             sql.Append(" AND " & cond.Replace("@p", "@p" & p.Count))
                             p.Add(valor)
                         End Sub
            If Not String.IsNullOrEmpty(nro_factura) Then Filtro("f.nro_factura=@p", nro_factura)
            If desde <> Date.MinValue Then Filtro("f.fecha>=@p", desde.Date)
            If hasta <> Date.MinValue Then Filtro("f.fecha<@p", hasta.Date.AddDays(1))
            If entidad_id <> 0 Then Filtro("f.entidad_id=@p", entidad_id)
            If Not incluirAnuladas Then sql.Append(" AND f.anulado=0")
            If (If(aplicable, "")).ToUpper = "CLIENTE" Then sql.Append(" AND f.tipo_factura IN ('VENTA','NOTA DE CREDITO','NOTA DE DEBITO')")
            If (If(aplicable, "")).ToUpper = "PROVEEDOR" Then sql.Append(" AND f.tipo_factura NOT IN ('VENTA','NOTA DE CREDITO','NOTA DE DEBITO')")
            If usuario_id <> 0 Then Filtro("f.usuario_id=@p", usuario_id)
            If (If(conciliados, "")).ToUpper = "SI" Then sql.Append(" AND f.conciliado=1")
            If (If(conciliados, "")).ToUpper = "NO" Then sql.Append(" AND f.conciliado=0")
            If sucursal_id <> 0 Then Filtro("f.sucursal_id=@p", sucursal_id)
            If pto_vta_id <> 0 Then Filtro("f.pto_vta_id=@p", pto_vta_id)
            If lstTipoFactura IsNot Nothing AndAlso lstTipoFactura.Count > 0 Then Filtro("f.tipo_factura IN (@p)", lstTipoFactura)
            If proceso_id <> 0 Then Filtro("f.proceso_id=@p", proceso_id)
            If prefactura_id <> 0 Then Filtro("f.prefactura_id=@p", prefactura_id)
            If soloConCAE Then sql.Append(" AND EXISTS (SELECT 1 FROM adicional a WHERE a.tabla='factura' AND a.registro_id=f.id AND a.nombre='fe_cae' AND a.valor<>'')")
            If forma_pago_id <> 0 Then Filtro("EXISTS (SELECT 1 FROM pago pg WHERE pg.factura_id=f.id AND pg.forma_pago_id=@p)", forma_pago_id)
            If empresa_id <> 0 Then Filtro("f.sucursal_id IN (SELECT s.id FROM sucursal s WHERE s.empresa_id=@p)", empresa_id)
            If lstEntidadIds IsNot Nothing AndAlso lstEntidadIds.Count > 0 Then Filtro("f.entidad_id IN (@p)", lstEntidadIds)
            If producto_id <> 0 Then Filtro("EXISTS (SELECT 1 FROM factura_linea fl WHERE fl.factura_id=f.id AND fl.producto_id=@p)", producto_id)
            If soloConStock Then sql.Append(" AND EXISTS (SELECT 1 FROM factura_linea fl WHERE fl.factura_id=f.id AND fl.producto_stk_id>0)")
            If soloSinStock Then sql.Append(" AND NOT EXISTS (SELECT 1 FROM factura_linea fl WHERE fl.factura_id=f.id AND fl.producto_stk_id>0)")
            If Not String.IsNullOrEmpty(tipo) Then Filtro("f.tipo=@p", tipo)
            If Not String.IsNullOrEmpty(ticket_proforma) Then Filtro("f.ticket_proforma=@p", ticket_proforma)
            If Not String.IsNullOrEmpty(observacion) Then Filtro("f.observacion LIKE @p", "%" & observacion & "%")
            If lstIds IsNot Nothing AndAlso lstIds.Count > 0 Then Filtro("f.id IN (@p)", lstIds)
            If lstNroFactura IsNot Nothing AndAlso lstNroFactura.Count > 0 Then Filtro("f.nro_factura IN (@p)", lstNroFactura)
            sql.Append(" ORDER BY f.fecha DESC, f.id DESC")
            Dim l = ListaSQL(Of factura)(conn, sql.ToString, p.ToArray)
            If cargarRelaciones Then factura.CargarRelaciones(l)
            Return l
        End Function

        ''' <summary>
        ''' Loads the lines (and the payments when cargarPagos) of many vouchers with one query
        ''' each and hands them to their vouchers; lstLineas returns the lines read.
        ''' </summary>
        Public Shared Function CargarRelaciones(ByVal lst As List(Of factura), Optional ByRef lstLineas As List(Of factura_linea) = Nothing,
                                                Optional ByVal cargarPagos As Boolean = True) As List(Of factura)
            Dim ids = lst.Select(Function(f) f.id).Distinct.ToList
            lstLineas = factura_linea.FillListByFacturaIDS(ids)
            Dim lineas = lstLineas
            Dim pagos = If(cargarPagos, pago.FillListByFacturaIds(ids), Nothing)
            For Each f In lst
                Dim fid = f.id
                f.lst_FacturaLinea = lineas.Where(Function(l) l.factura_id = fid).ToList
                If pagos IsNot Nothing Then f.lst_Pago = pagos.Where(Function(pg) pg.factura_id = fid).ToList
            Next
            Return lst
        End Function
#End Region
    End Class
End Namespace
