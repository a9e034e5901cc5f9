Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A pre-invoice (pre-sale): what the customer takes, with its payments, before it is
    ''' invoiced. baja marks one that is closed (invoiced or removed); anulada one that is voided.
    ''' Its stock units are reserved by PREFACTURA movements (lstMovimiento).
    ''' </summary>
    Public Class prefactura
        Inherits EntidadBase

        Public Property id As Integer
        ''' <summary>
        ''' ReturnLastNro reads only the part after the last '-' as the number. For example,
        ''' "0003-000125" counts as 125, so the next number is 126. v_PrefijoNro shows it as "PF
        ''' 0003-000125".
        ''' </summary>
        Public Property nro_prefactura As String = ""
        Public Property tipo_factura As String = ""
        Public Property fecha As Date
        Public Property entidad_id As Integer
        Public Property sucursal_id As Integer
        Public Property usuario_id As Integer
        Public Property usuario_registra_id As Integer
        Public Property comunicacion_linea_id As Integer
        Public Property factura_id As Integer
        Public Property ticket_proforma As String = ""
        Public Property observaciones As String = ""
        ''' <summary>
        ''' FillList leaves out rows with baja set unless the caller passes incluirBajas.
        ''' </summary>
        Public Property baja As Boolean
        ''' <summary>
        ''' FillList leaves out voided rows unless the caller passes incluirAnuladas. v_estaAnulada
        ''' returns only this flag.
        ''' </summary>
        Public Property anulada As Boolean
        Public Property conciliado As Boolean

#Region "Relaciones"
        Private _Entidad As entidad
        ''' <summary>
        ''' The setter copies the object's IdFila into entidad_id. Setting Nothing drops the cached
        ''' object but leaves entidad_id as it was, so the getter still resolves the old id.
        ''' </summary>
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
        ''' <summary>
        ''' Loaded through factura.ClienteDeEntidad from entidad_id on first read. If that call
        ''' returns Nothing, it is called again on every read. The setter does not touch entidad_id,
        ''' so a customer set here can differ from Entidad.
        ''' </summary>
        Public Property Cliente As cliente
            Get
                If _Cliente Is Nothing Then _Cliente = factura.ClienteDeEntidad(entidad_id)
                Return _Cliente
            End Get
            Set(value As cliente)
                _Cliente = value
            End Set
        End Property

        Private _Sucursal As sucursal
        ''' <summary>
        ''' As with Entidad, setting a branch also sets sucursal_id, but setting Nothing keeps the
        ''' id.
        ''' </summary>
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
        ''' <summary>The seller.</summary>
        Public Property Usuario As usuario
            Get
                Return FilaRelacionada(_Usuario, usuario_id)
            End Get
            Set(value As usuario)
                _Usuario = value
                If value IsNot Nothing Then usuario_id = value.IdFila
            End Set
        End Property

        Private _Usuario_registra As usuario
        ''' <summary>Who entered it.</summary>
        Public Property Usuario_registra As usuario
            Get
                Return FilaRelacionada(_Usuario_registra, usuario_registra_id)
            End Get
            Set(value As usuario)
                _Usuario_registra = value
                If value IsNot Nothing Then usuario_registra_id = value.IdFila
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

        Private _lst_PrefacturaLinea As List(Of prefactura_linea)
        Public Property lst_PrefacturaLinea As List(Of prefactura_linea)
            Get
                ' Loaded once and then served from _lst_PrefacturaLinea until LimpiarRelaciones or
                ' the setter replaces it. FillList can fill it in bulk.
                Return FilasRelacionadas(_lst_PrefacturaLinea, "SELECT * FROM prefactura_linea WHERE prefactura_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of prefactura_linea))
                _lst_PrefacturaLinea = value
            End Set
        End Property

        Private _lst_PrefacturaPago As List(Of prefactura_pago)
        Public Property lst_PrefacturaPago As List(Of prefactura_pago)
            Get
                Return FilasRelacionadas(_lst_PrefacturaPago, "SELECT * FROM prefactura_pago WHERE prefactura_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of prefactura_pago))
                _lst_PrefacturaPago = value
            End Set
        End Property

        Private _lst_PreFacturaImpuesto As List(Of prefactura_impuesto)
        Public Property lst_PreFacturaImpuesto As List(Of prefactura_impuesto)
            Get
                Return FilasRelacionadas(_lst_PreFacturaImpuesto, "SELECT * FROM prefactura_impuesto WHERE prefactura_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of prefactura_impuesto))
                _lst_PreFacturaImpuesto = value
            End Set
        End Property

        Private _lstMovimiento As List(Of movimiento)
        ''' <summary>The stock movements that reserve its units.</summary>
        Public Property lstMovimiento As List(Of movimiento)
            Get
                ' Rows of movimiento whose prefactura_id is this pre-invoice, in id order.
                Return FilasRelacionadas(_lstMovimiento, "SELECT * FROM movimiento WHERE prefactura_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of movimiento))
                _lstMovimiento = value
            End Set
        End Property
#End Region

#Region "Calculados"
        Public ReadOnly Property v_Total As Decimal
            Get
                Return lst_PrefacturaLinea.Sum(Function(l) l.v_Subtotal)
            End Get
        End Property

        Public ReadOnly Property v_PrefijoNro As String
            Get
                Return "PF " & nro_prefactura
            End Get
        End Property

        Public ReadOnly Property v_ClienteAyN As String
            Get
                ' Uses the Entidad relation, not Cliente.
                Return Entidad.AyN
            End Get
        End Property

        Public ReadOnly Property v_Usuario As String
            Get
                ' Same value as v_VendedorAyN: both read the seller (usuario_id), not who entered
                ' it.
                Return Usuario.ApeyNom
            End Get
        End Property

        Public ReadOnly Property v_VendedorAyN As String
            Get
                Return Usuario.ApeyNom
            End Get
        End Property

        Public ReadOnly Property v_estaAnulada As Boolean
            Get
                Return anulada
            End Get
        End Property

        ''' <summary>Its payments as "form: amount", one after the other.</summary>
        Public ReadOnly Property vDetallePagos As String
            Get
                ' Lists every payment in lst_PrefacturaPago, including those marked anulado. Each
                ' shows its form's name and the amount in the current culture's currency format,
                ' joined by " / ", e.g. "Efectivo: $100.00 / Tarjeta: $50.00". Each payment's
                ' Forma_pago is read on the way.
                Return String.Join(" / ", lst_PrefacturaPago.Select(Function(p) p.Forma_pago.nombre & ": " & String.Format("{0:c}", p.importe)))
            End Get
        End Property

        ''' <summary>When it was entered, kept as the adicional "fechahora".</summary>
        Public Property vFechahoraAdic As Date
            Get
                Dim d As Date
                ' A missing or unparseable adicional gives Date.MinValue instead of an error. The
                ' setter writes it as yyyy-MM-dd HH:mm:ss.
                If Date.TryParse(getAdicional("fechahora"), d) Then Return d
                Return Date.MinValue
            End Get
            Set(value As Date)
                setAdicional("fechahora", value.ToString("yyyy-MM-dd HH:mm:ss"))
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Empties every cached relation so the next read of each goes back to the database for the
        ''' current ids.
        ''' </summary>
        Private Sub LimpiarRelaciones()
            _Entidad = Nothing : _Cliente = Nothing : _Sucursal = Nothing : _Usuario = Nothing : _Usuario_registra = Nothing
            _Comunicacion_linea = Nothing : _lst_PrefacturaLinea = Nothing : _lst_PrefacturaPago = Nothing
            _lst_PreFacturaImpuesto = Nothing : _lstMovimiento = Nothing
        End Sub

        Public Function FillByprefactura(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            ' Must run before FillBy, or cached lists and rows of the previous pre-invoice would
            ' stay attached after the id changes.
            LimpiarRelaciones()
            Return FillBy(id, conn)
        End Function

        ''' <summary>Reloads it from the database, dropping what was loaded with it.</summary>
        Public Sub Refresh()
            ' A pre-invoice with id 0 has nothing to reload, so the call does nothing.
            If id <> 0 Then FillByprefactura(id)
        End Sub

        ''' <summary>The next pre-invoice number of the session's branch.</summary>
        Public Function ReturnLastNro() As Integer
            ' Takes the highest numeric suffix among the pre-invoices of the session's branch, not
            ' this object's sucursal_id, cast as UNSIGNED.
            Dim v = EscalarSQL(Nothing, Nothing, "SELECT MAX(CAST(SUBSTRING_INDEX(nro_prefactura,'-',-1) AS UNSIGNED)) FROM prefactura WHERE sucursal_id=@p0",
                               ClsVariablesSesion.Instancia.Sucursal.id)
            ' When the query yields Nothing (no pre-invoices in the branch), the numbering starts
            ' at 1.
            Return If(v Is Nothing, 0, CInt(v)) + 1
        End Function

        ''' <summary>
        ''' Pre-invoices of an entity (0 for all), of a branch and a seller (0 for any); closed
        ''' ones only with incluirBajas and voided ones only with incluirAnuladas; their lines are
        ''' read with them when cargarLineas.
        ''' </summary>
        Public Shared Function FillList(ByVal conn As MySqlConnection, ByVal incluirBajas As Boolean, ByVal entidad_id As Integer,
                                        Optional ByVal cargarLineas As Boolean = False, Optional ByVal sucursal_id As Integer = 0,
                                        Optional ByVal usuario_id As Integer = 0, Optional ByVal incluirAnuladas As Boolean = False) As List(Of prefactura)
            ' Each 0 filter passes all rows. A True boolean flag turns its own condition off.
            ' Results come newest first, and by id descending within the same date.
            Dim l = ListaSQL(Of prefactura)(conn, "SELECT * FROM prefactura WHERE (@p0=0 OR entidad_id=@p0) AND (@p1 OR baja=0) AND (@p2 OR anulada=0) " &
                                            "AND (@p3=0 OR sucursal_id=@p3) AND (@p4=0 OR usuario_id=@p4) ORDER BY fecha DESC, id DESC",
                                            entidad_id, incluirBajas, incluirAnuladas, sucursal_id, usuario_id)
            ' Skipped when nothing was found, so the IN list is never empty.
            If cargarLineas AndAlso l.Count > 0 Then
                ' A single query reads the lines of all found pre-invoices, with the id list
                ' passed as @p0. This avoids the one query per pre-invoice that
                ' lst_PrefacturaLinea would make.
                Dim lineas = ListaSQL(Of prefactura_linea)(conn, "SELECT * FROM prefactura_linea WHERE prefactura_id IN (@p0) ORDER BY id", l.Select(Function(p) p.id).ToList)
                For Each p In l
                    ' Copies the id into a local so each lambda compares against that
                    ' pre-invoice's own id.
                    Dim pid = p.id
                    ' Setting the list fills the cache, so later reads (v_Total included) make no
                    ' query. A pre-invoice without lines gets an empty list.
                    p.lst_PrefacturaLinea = lineas.Where(Function(x) x.prefactura_id = pid).ToList
                Next
            End If
            Return l
        End Function
    End Class
End Namespace
