Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A line of a voucher: a stock unit (producto_stk_id), a product without stock (producto_id),
    ''' a service or concept (servicio_id), a service order (orden_id), a promotion (a line with
    ''' only promocion_linea_id is a general discount) or an expense (gasto_tipo_id). precio is the
    ''' unit price with VAT, bonificacion the discount amount of the whole line, iva the VAT rate
    ''' and interes the financing interest spread onto the line.
    ''' </summary>
    Public Class factura_linea
        Inherits EntidadBase

        ''' <summary>Names of the adicionales of a line.</summary>
        Public Const vNombreAdicPorcPromocion As String = "porc_promocion"
        Public Const vNombreAdicImporteFinanciado As String = "importe_financiado"
        Public Const vNombreAdicPorcInteres As String = "porc_interes"

        Public Property id As Integer
        Public Property factura_id As Integer
        Public Property producto_id As Integer
        Public Property producto_stk_id As Integer
        Public Property servicio_id As Integer
        Public Property orden_id As Integer
        Public Property promocion_linea_id As Integer
        Public Property prefactura_linea_id As Integer
        Public Property gasto_tipo_id As Integer
        Public Property combo_id As Integer
        Public Property deposito_id As Integer
        Public Property moneda_id As Integer
        Public Property cantidad As Decimal
        Public Property precio As Decimal
        Public Property bonificacion As Decimal
        Public Property iva As Decimal
        Public Property interes As Decimal
        Public Property suntuario As Decimal
        Public Property cod_bar As String = ""
        Public Property descripcion As String = ""

#Region "Relaciones"
        Private _Factura As factura
        Public Property Factura As factura
            Get
                Return FilaVinculada(_Factura, factura_id)
            End Get
            Set(value As factura)
                _Factura = value
                If value IsNot Nothing Then factura_id = value.IdFila
            End Set
        End Property

        Private _Producto As producto
        Public Property Producto As producto
            Get
                Dim pid = If(producto_id = 0 AndAlso producto_stk_id > 0, Producto_stk.producto_id, producto_id)
                Return FilaVinculada(_Producto, pid)
            End Get
            Set(value As producto)
                _Producto = value
                If value IsNot Nothing Then producto_id = value.IdFila
            End Set
        End Property

        Private _Producto_stk As producto_stk
        Public Property Producto_stk As producto_stk
            Get
                Return FilaVinculada(_Producto_stk, producto_stk_id)
            End Get
            Set(value As producto_stk)
                _Producto_stk = value
                If value IsNot Nothing Then producto_stk_id = value.IdFila
            End Set
        End Property

        Private _Servicio As servicio
        Public Property Servicio As servicio
            Get
                Return FilaVinculada(_Servicio, servicio_id)
            End Get
            Set(value As servicio)
                _Servicio = value
                If value IsNot Nothing Then servicio_id = value.IdFila
            End Set
        End Property

        Private _Orden As orden
        Public Property Orden As orden
            Get
                Return FilaVinculada(_Orden, orden_id)
            End Get
            Set(value As orden)
                _Orden = value
                If value IsNot Nothing Then orden_id = value.IdFila
            End Set
        End Property

        Private _Promocion_linea As promocion_linea
        Public Property Promocion_linea As promocion_linea
            Get
                Return FilaVinculada(_Promocion_linea, promocion_linea_id)
            End Get
            Set(value As promocion_linea)
                _Promocion_linea = value
                If value IsNot Nothing Then promocion_linea_id = value.IdFila
            End Set
        End Property

        Private _Deposito As deposito
        Public Property Deposito As deposito
            Get
                Return FilaVinculada(_Deposito, deposito_id)
            End Get
            Set(value As deposito)
                _Deposito = value
                If value IsNot Nothing Then deposito_id = value.IdFila
            End Set
        End Property

        Private _lst_OrdenEntregaLinea As List(Of orden_entrega_linea)
        ''' <summary>The delivery-order lines made for this line.</summary>
        Public Property lst_OrdenEntregaLinea As List(Of orden_entrega_linea)
            Get
                Return FilasRelacionadas(_lst_OrdenEntregaLinea, "SELECT * FROM orden_entrega_linea WHERE factura_linea_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of orden_entrega_linea))
                _lst_OrdenEntregaLinea = value
            End Set
        End Property

        Private _lst_Remito_Linea As List(Of remito_linea)
        ''' <summary>The delivery-note lines that deliver this line.</summary>
        Public ReadOnly Property lst_Remito_Linea As List(Of remito_linea)
            Get
                Return FilasRelacionadas(_lst_Remito_Linea, "SELECT * FROM remito_linea WHERE factura_linea_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
        End Property

        Private _CredDeb As cred_deb
        ''' <summary>On a note's line, the link to the line it credits or debits.</summary>
        Public ReadOnly Property CredDeb As cred_deb
            Get
                If _CredDeb Is Nothing Then
                    _CredDeb = New cred_deb
                    If id <> 0 Then _CredDeb.FillByCredDebLinea(id)
                End If
                Return _CredDeb
            End Get
        End Property
#End Region

#Region "Sólo en memoria"
        ''' <summary>The pre-invoice line this line comes from (empty when none).</summary>
        Public Property vNPPrefacturaLinea As prefactura_linea
            Get
                If _vNPPrefacturaLinea Is Nothing Then _vNPPrefacturaLinea = New prefactura_linea
                Return _vNPPrefacturaLinea
            End Get
            Set(value As prefactura_linea)
                _vNPPrefacturaLinea = value
            End Set
        End Property
        Private _vNPPrefacturaLinea As prefactura_linea

        ''' <summary>The refinanced instalment (journal entry) a refinancing line stands for.</summary>
        Public Property libro_diario_tmp As libro_diario

        Private _v_LibroDiario As libro_diario
        ''' <summary>The journal entry (an advance or a deposit) the line uses up; empty when none.</summary>
        Public Property v_LibroDiario As libro_diario
            Get
                If _v_LibroDiario Is Nothing Then _v_LibroDiario = New libro_diario
                Return _v_LibroDiario
            End Get
            Set(value As libro_diario)
                _v_LibroDiario = value
            End Set
        End Property

        Public Property v_orden_entrega_linea_id As Integer

        Private _v_deposito_id As Integer
        ''' <summary>
        ''' The deposit the stock unit is in now (the reserved deposit for a pre-invoice line);
        ''' the line's own deposit until one is given.
        ''' </summary>
        Public Property v_deposito_id As Integer
            Get
                Return If(_v_deposito_id > 0, _v_deposito_id, deposito_id)
            End Get
            Set(value As Integer)
                _v_deposito_id = value
            End Set
        End Property

        Private _v_v_Deposito As deposito
        Public ReadOnly Property v_v_Deposito As deposito
            Get
                Return FilaRelacionada(_v_v_Deposito, v_deposito_id)
            End Get
        End Property

        ''' <summary>The deposit the unit was taken from (kept as adicional deposito_origen_id).</summary>
        Public ReadOnly Property v_depositoOriginalID As Integer
            Get
                If hasAdicional("deposito_origen_id") AndAlso Val(getAdicional("deposito_origen_id")) > 0 Then Return CInt(Val(getAdicional("deposito_origen_id")))
                Return deposito_id
            End Get
        End Property

        Private _DepositoOriginal As deposito
        Public ReadOnly Property v_depositoFacuraLinea As String
            Get
                Return FilaRelacionada(_DepositoOriginal, v_depositoOriginalID).nombre
            End Get
        End Property

        ''' <summary>The name of the deposit the sold unit came from.</summary>
        Public ReadOnly Property v_DepositoProd As String
            Get
                Return v_depositoFacuraLinea
            End Get
        End Property

        Public Property vTipoIvaAdic As String
            Get
                Return getAdicional("tipo_iva")
            End Get
            Set(value As String)
                setAdicional("tipo_iva", value)
            End Set
        End Property
#End Region

#Region "Calculados"
        ''' <summary>Quantity by price less the line's discount.</summary>
        Public ReadOnly Property v_Subtotal As Decimal
            Get
                Return cantidad * precio - bonificacion
            End Get
        End Property

        ''' <summary>The VAT contained in the subtotal.</summary>
        Public ReadOnly Property vImporteIva As Decimal
            Get
                Return Math.Round(v_Subtotal - v_Subtotal / (1 + iva / 100), 2)
            End Get
        End Property

        Public ReadOnly Property vBonificacionUnitaria As Decimal
            Get
                Return If(cantidad = 0, 0, bonificacion / cantidad)
            End Get
        End Property

        ''' <summary>The card financing surcharge spread onto the line.</summary>
        Public ReadOnly Property vAdicImporteFinanciado As Decimal
            Get
                Return CDec(Val(getAdicional(vNombreAdicImporteFinanciado)))
            End Get
        End Property

        Public ReadOnly Property v_CodigoBarra As String
            Get
                If producto_stk_id > 0 Then Return Producto_stk.v_CodigoBarra
                Return cod_bar
            End Get
        End Property

        Public ReadOnly Property v_EsCombo As Boolean
            Get
                Return (producto_id > 0 OrElse producto_stk_id > 0) AndAlso Producto.v_EsCombo
            End Get
        End Property

        ''' <summary>A general discount: a promotion line with nothing else on it.</summary>
        Public ReadOnly Property vEsPromocionGeneral As Boolean
            Get
                Return promocion_linea_id > 0 AndAlso producto_id = 0 AndAlso producto_stk_id = 0 AndAlso orden_id = 0 AndAlso servicio_id = 0
            End Get
        End Property

        ''' <summary>True when the line is to be picked up later through a delivery order.</summary>
        Public ReadOnly Property vTieneEntregaPosterior As Boolean
            Get
                Return lst_OrdenEntregaLinea.Count > 0
            End Get
        End Property

        ''' <summary>The units not yet given back by credit notes (their product lines linked by cred_deb).</summary>
        Public ReadOnly Property v_CantidadRemanente As Integer
            Get
                If id = 0 Then Return CInt(cantidad)
                Dim devuelto = EscalarSQL(Nothing, Nothing, "SELECT SUM(fl.cantidad) FROM cred_deb cd JOIN factura_linea fl ON fl.id=cd.cred_deb_linea_id " &
                                          "JOIN factura f ON f.id=fl.factura_id WHERE cd.factura_linea_id=@p0 AND f.tipo_factura='NOTA DE CREDITO' AND f.anulado=0 " &
                                          "AND (fl.producto_stk_id>0 OR fl.producto_id>0)", id)
                Return CInt(cantidad - If(devuelto Is Nothing, 0D, CDec(devuelto)))
            End Get
        End Property

        ''' <summary>
        ''' True when credit notes already gave back all the units of this line as stored (their
        ''' product lines linked to it by cred_deb, notes not voided). Lines without a product
        ''' (services, refinancing) never count as given back.
        ''' </summary>
        Public ReadOnly Property vFueDevuelta As Boolean
            Get
                If id = 0 Then Return False
                Return CInt(EscalarSQL(Nothing, Nothing, "SELECT COUNT(*) FROM factura_linea l WHERE l.id=@p0 AND (l.producto_stk_id>0 OR l.producto_id>0) AND l.cantidad <= " &
                                       "(SELECT IFNULL(SUM(fl.cantidad),0) FROM cred_deb cd JOIN factura_linea fl ON fl.id=cd.cred_deb_linea_id JOIN factura f ON f.id=fl.factura_id " &
                                       "WHERE cd.factura_linea_id=l.id AND f.tipo_factura='NOTA DE CREDITO' AND f.anulado=0 AND (fl.producto_stk_id>0 OR fl.producto_id>0))", id)) > 0
            End Get
        End Property
#End Region

        Public Shared Function FillListByFacturaIDS(ByVal ids As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of factura_linea)
            Return ListaSQL(Of factura_linea)(conn, "SELECT * FROM factura_linea WHERE factura_id IN (@p0) ORDER BY factura_id, id", ids)
        End Function

        Public Function FillByfactura_linea(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return FillBy(id, conn)
        End Function
    End Class
End Namespace
