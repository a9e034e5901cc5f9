Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A customer: an entidad with its own row in cliente linked by entidad_id. The customer's
    ''' row takes its entity's id (cliente.id = entidad_id), so callers may use either.
    ''' </summary>
    Public Class cliente
        Inherits entidad

        Public Shadows Property id As Integer
        Public Property entidad_id As Integer
        Public Property legajo As Integer
        Public Property cupo As Decimal
        Public Property fecha_casamiento As Date = New Date(1900, 1, 1)
        Public Property tieneanio As Boolean
        Public Property fecha_bloqueo As Date
        Public Property exdomicilio As String = ""
        Public Property domicilio_laboral As String = ""
        Public Property sucursal_id As Integer
        Public Property profesion_id As Integer
        Public Property ocupacion_id As Integer
        ''' <summary>The salesperson (usuario) assigned to the customer.</summary>
        Public Property usuario_id As Integer
        Public Property tienemail As Boolean
        Public Property tienetelefono As Boolean
        Public Property estado_id As Integer
        Public Property fecha_actualizacion As Date

        ''' <summary>In-memory state of the customer row ("N" new, "U" existing), set by the record form.</summary>
        Public Property EstadoFila_cliente As String = ""

        ''' <summary>
        ''' Inserts the entity row (or updates it when it exists) and the customer row with the
        ''' entity's id, and returns that id.
        ''' </summary>
        Public Overrides Function Insert(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction) As Integer
            Dim ent As entidad = Me
            If ent.id = 0 Then ent.id = entidad_id
            If ent.id = 0 Then
                EjecutarSQL(conn, trn, "INSERT INTO entidad (baja) VALUES (0)")
                ent.id = CInt(EscalarSQL(conn, trn, "SELECT LAST_INSERT_ID()"))
            End If
            entidad_id = ent.id
            id = ent.id
            EjecutarSQL(conn, trn, "INSERT IGNORE INTO cliente (id, entidad_id) VALUES (@p0, @p0)", id)
            ' Writes every column of both rows and the key/value pairs.
            Update(conn, trn)
            Return id
        End Function

#Region "related rows"
        ''' <summary>The customer's entity: the customer itself; setting one copies its columns.</summary>
        Public Property Entidad As entidad
            Get
                Return Me
            End Get
            Set(ByVal value As entidad)
                If value Is Nothing OrElse value Is Me Then Return
                For Each c In ColumnasDe(GetType(entidad))
                    c.SetValue(Me, c.GetValue(value, Nothing), Nothing)
                Next
                If entidad_id = 0 Then entidad_id = value.id
                LimpiarRelacionadas()
            End Set
        End Property

        Private _Dato_Crediticio As dato_crediticio
        Public Property Dato_Crediticio As dato_crediticio
            Get
                If _Dato_Crediticio Is Nothing Then
                    _Dato_Crediticio = New dato_crediticio
                    If entidad_id <> 0 Then _Dato_Crediticio.FillByEntidad(entidad_id)
                End If
                Return _Dato_Crediticio
            End Get
            Set(ByVal value As dato_crediticio)
                _Dato_Crediticio = value
            End Set
        End Property

        Private _ClienteNutricional As cliente_nutricional
        Public Property ClienteNutricional As cliente_nutricional
            Get
                If _ClienteNutricional Is Nothing Then
                    _ClienteNutricional = New cliente_nutricional
                    If entidad_id <> 0 Then _ClienteNutricional.FillByCliente(entidad_id)
                End If
                Return _ClienteNutricional
            End Get
            Set(ByVal value As cliente_nutricional)
                _ClienteNutricional = value
            End Set
        End Property

        Private _lst_ClienteClienteCat As List(Of cliente_cliente_cat)
        Public Property lst_ClienteClienteCat As List(Of cliente_cliente_cat)
            Get
                Return FilasRelacionadas(_lst_ClienteClienteCat, "SELECT * FROM cliente_cliente_cat WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", entidad_id)
            End Get
            Set(ByVal value As List(Of cliente_cliente_cat))
                _lst_ClienteClienteCat = value
            End Set
        End Property

        Private _lst_ClienteHobbie As List(Of cliente_hobbie)
        Public Property lst_ClienteHobbie As List(Of cliente_hobbie)
            Get
                Return FilasRelacionadas(_lst_ClienteHobbie, "SELECT * FROM cliente_hobbie WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", entidad_id)
            End Get
            Set(ByVal value As List(Of cliente_hobbie))
                _lst_ClienteHobbie = value
            End Set
        End Property

        ''' <summary>The customer's branches (delivery points), those not given of baja.</summary>
        Private _lst_Cliente_sucursal As List(Of cliente_sucursal)
        Public Property lst_Cliente_sucursal As List(Of cliente_sucursal)
            Get
                Return FilasRelacionadas(_lst_Cliente_sucursal, "SELECT * FROM cliente_sucursal WHERE cliente_id=@p0 AND @p0<>0 AND IFNULL(baja,0)=0 ORDER BY id", entidad_id)
            End Get
            Set(ByVal value As List(Of cliente_sucursal))
                _lst_Cliente_sucursal = value
            End Set
        End Property

        Private _lst_Motivacion As List(Of motivacion)
        Public Property lst_Motivacion As List(Of motivacion)
            Get
                Return FilasRelacionadas(_lst_Motivacion, "SELECT * FROM motivacion WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", entidad_id)
            End Get
            Set(ByVal value As List(Of motivacion))
                _lst_Motivacion = value
            End Set
        End Property

        ''' <summary>The customer's first category (the instance shared by all the customers' rows).</summary>
        Public ReadOnly Property cliente_categoria As cliente_categoria
            Get
                Dim cc = lst_ClienteClienteCat.FirstOrDefault(Function(x) x.EstadoFila <> "D")
                If cc Is Nothing Then Return Nothing
                Return cc.Cliente_categoria
            End Get
        End Property
#End Region

#Region "computed"
        Public ReadOnly Property AyNCliente As String
            Get
                Return AyN & If(nro_documento <> 0, " (" & nro_documento & ")", "")
            End Get
        End Property

        Public ReadOnly Property v_Ciudad As String
            Get
                Return vLocalidad
            End Get
        End Property

        ''' <summary>True when a blocking date is set (the customer is blocked from that date on).</summary>
        Public ReadOnly Property vTieneFechaBloqueo As Boolean
            Get
                Return fecha_bloqueo > New Date(1900, 1, 1)
            End Get
        End Property

        ''' <summary>Whether test invoices may be made to the customer (key/value factura_prueba = 1).</summary>
        Public ReadOnly Property vEsFacturaPrueba As Boolean
            Get
                Return getAdicional("factura_prueba") = "1"
            End Get
        End Property

        Private Function CategoriasVigentes() As List(Of cliente_categoria)
            Return lst_ClienteClienteCat.Where(Function(x) x.EstadoFila <> "D").Select(Function(x) x.Cliente_categoria).Where(Function(c) c IsNot Nothing AndAlso c.id <> 0).ToList
        End Function

        Public ReadOnly Property vCategorias As String
            Get
                Return String.Join(", ", CategoriasVigentes.Select(Function(c) c.categoria))
            End Get
        End Property

        Public ReadOnly Property vCategoriasID As String
            Get
                Return String.Join(",", CategoriasVigentes.Select(Function(c) c.id.ToString))
            End Get
        End Property

        ''' <summary>
        ''' The payment methods allowed for the customer's categories (table
        ''' cliente_categoria_forma_pago), with those of their parent categories when asked.
        ''' </summary>
        Public Function vLstFormasPagoCategoria(Optional ByVal incluirPadres As Boolean = True) As List(Of forma_pago)
            Dim ids As New List(Of Integer)
            For Each c In CategoriasVigentes()
                ids.Add(c.id)
                If incluirPadres Then ids.AddRange(c.vLstPadres.Select(Function(p) p.id))
            Next
            If ids.Count = 0 Then Return New List(Of forma_pago)
            Return ListaSQL(Of forma_pago)(Nothing, "SELECT * FROM forma_pago WHERE id IN (SELECT forma_pago_id FROM cliente_categoria_forma_pago WHERE cliente_categoria_id IN (@p0))", ids.Distinct.ToList)
        End Function
#End Region

        ''' <summary>
        ''' The customer's balance on its current account: debe minus haber of its ledger lines on
        ''' the current accounts (those under MADRE_CTAS_CTES), due between the dates, either of the
        ''' conciliated documents or of the others.
        ''' </summary>
        Public Function Saldo(ByVal hasta As Date, ByVal conciliado As Boolean, Optional ByVal conn As MySqlConnection = Nothing,
                              Optional ByVal desde As Date = Nothing) As Decimal
            Return SaldoCtaCte(hasta, conciliado, conn, desde)
        End Function

        ''' <summary>
        ''' Whether the customer has a credit balance (haber above debe) on its current account up
        ''' to the date: of the conciliated documents or of the others, or of both when Nothing.
        ''' </summary>
        Public Function TieneSaldoAFavorEnCtaCte(ByVal hasta As Date, Optional ByVal conciliado As Boolean? = Nothing, Optional ByVal conn As MySqlConnection = Nothing,
                                                 Optional ByVal desde As Date = Nothing) As Boolean
            Return SaldoCtaCte(hasta, conciliado, conn, desde) < 0
        End Function

        Private Function SaldoCtaCte(ByVal hasta As Date, ByVal conciliado As Boolean?, ByVal conn As MySqlConnection, ByVal desde As Date) As Decimal
            Dim madre = CInt(parametro.GetValor("MADRE_CTAS_CTES", "11410000", "Cuenta madre de las cuentas corrientes"))
            Dim v = EscalarSQL(conn, Nothing, "SELECT SUM(l.debe) - SUM(l.haber) FROM libro_diario l JOIN cuenta c ON c.id=l.cuenta_id " &
                               "WHERE l.entidad_id=@p0 AND c.madre_id=@p4 AND (@p1 IS NULL OR IFNULL(l.conciliado,0)=@p1) AND DATE(l.vencimiento) BETWEEN DATE(@p2) AND DATE(@p3)",
                               entidad_id, If(conciliado.HasValue, CObj(conciliado.Value), Nothing), If(desde = Date.MinValue, New Date(1900, 1, 1), desde),
                               If(hasta = Date.MinValue, Date.MaxValue, hasta), madre)
            Return If(v Is Nothing, 0D, CDec(v))
        End Function

#Region "finders"
        ''' <summary>Loads the customer of that entity.</summary>
        Public Overrides Function FillByEntidad(ByVal entidad_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            LimpiarCliente()
            Return CargarSQL(conn, "SELECT * FROM cliente WHERE entidad_id=@p0", entidad_id)
        End Function

        ''' <summary>Loads the customer with that id (the same as its entity's).</summary>
        Public Function FillBycliente(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            LimpiarCliente()
            Return CargarSQL(conn, "SELECT * FROM cliente WHERE id=@p0 OR entidad_id=@p0 ORDER BY id=@p0 DESC LIMIT 1", id)
        End Function

        Public Overrides Sub Refresh()
            If id <> 0 Then FillBycliente(id) Else LimpiarCliente()
        End Sub

        Private Sub LimpiarCliente()
            LimpiarRelacionadas()
            _Dato_Crediticio = Nothing : _ClienteNutricional = Nothing : _lst_ClienteClienteCat = Nothing
            _lst_ClienteHobbie = Nothing : _lst_Cliente_sucursal = Nothing : _lst_Motivacion = Nothing
        End Sub

        Public Shared Function FillList(Optional ByVal conn As MySqlConnection = Nothing) As List(Of cliente)
            Return ListaSQL(Of cliente)(conn, "SELECT * FROM cliente ORDER BY id")
        End Function

        Public Shared Function FillListByClienteIds(ByVal ids As IEnumerable(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of cliente)
            Return ListaSQL(Of cliente)(conn, "SELECT * FROM cliente WHERE id IN (@p0)", ids.ToList)
        End Function

        ''' <summary>The customers whose entity has one of those document numbers.</summary>
        Public Shared Function FillListByClienteDnis(ByVal dnis As IEnumerable, Optional ByVal conn As MySqlConnection = Nothing) As List(Of cliente)
            Dim l As New List(Of Long)
            For Each d In dnis
                If IsNumeric(d) Then l.Add(CLng(d))
            Next
            Return ListaSQL(Of cliente)(conn, "SELECT c.* FROM cliente c JOIN entidad e ON e.id=c.entidad_id WHERE e.nro_documento IN (@p0)", l)
        End Function

        ''' <summary>
        ''' The customers whose surname, name, document, CUIT or file number contains every word
        ''' of the text; those given of baja only when asked, of one branch when sucursal_id is
        ''' given.
        ''' </summary>
        Public Function FillListByStrBusqueda(ByVal texto As String, ByVal conBajas As Boolean, Optional ByVal conn As MySqlConnection = Nothing,
                                              Optional ByVal sucursal_id As Integer = 0, Optional ByVal trn As MySqlTransaction = Nothing) As List(Of cliente)
            Dim palabras = If(texto, "").Split({" "c}, StringSplitOptions.RemoveEmptyEntries).ToList
            Dim sql = "SELECT c.* FROM cliente c JOIN entidad e ON e.id=c.entidad_id WHERE 1=1"
            For i = 0 To palabras.Count - 1
                sql &= " AND CONCAT_WS(' ', e.apellido, e.nombre, e.nro_documento, e.cuil, c.legajo) LIKE CONCAT('%',@p" & (i + 1) & ",'%')"
            Next
            If Not conBajas Then sql &= " AND IFNULL(e.baja,0)=0"
            If sucursal_id <> 0 Then sql &= " AND c.sucursal_id=@p0"
            sql &= " ORDER BY e.apellido, e.nombre"
            Dim p As New List(Of Object) From {sucursal_id}
            p.AddRange(palabras)
            Return ListaSQL(Of cliente)(conn, sql, p.ToArray)
        End Function
#End Region

    End Class
End Namespace
