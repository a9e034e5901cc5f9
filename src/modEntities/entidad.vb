Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A person or company the business deals with. Customers (cliente), suppliers (proveedor)
    ''' and users inherit it and keep their own rows linked by entidad_id.
    ''' </summary>
    Public Class entidad
        Inherits EntidadBase

        Public Property id As Integer
        Public Property apellido As String = ""
        Public Property nombre As String = ""
        Public Property cuil As String = ""
        Public Property tipo_documento As String = ""
        ''' <summary>
        ''' 0 means no number: FillListByFilter skips the document filter for 0, and cuitOdni
        ''' returns "0" when cuil is blank too.
        ''' </summary>
        Public Property nro_documento As Long
        Public Property sexo As String = ""
        Public Property estado_civil As String = ""
        ''' <summary>
        ''' Starts at 1900-01-01 rather than the Date default of year 1.
        ''' </summary>
        Public Property fecha_nacimiento As Date = New Date(1900, 1, 1)
        Public Property domicilio As String = ""
        Public Property localidad_id As Integer
        Public Property mail As String = ""
        Public Property iva As String = ""
        Public Property observacion As String = ""
        Public Property foto As Byte()
        ''' <summary>
        ''' FillListByFilter and FillListByCBU leave out entities with baja set unless asked, and
        ''' treat a NULL column as 0; FillByCUIDNI only ranks them last.
        ''' </summary>
        Public Property baja As Boolean

#Region "related rows"
        Private _Localidad As localidad
        ''' <summary>
        ''' The setter also copies the id into localidad_id so the getter's lookup stays on the same
        ''' row; assigning Nothing leaves localidad_id as it was.
        ''' </summary>
        Public Property Localidad As localidad
            Get
                Return FilaRelacionada(_Localidad, localidad_id)
            End Get
            Set(ByVal value As localidad)
                _Localidad = value
                If value IsNot Nothing Then localidad_id = value.id
            End Set
        End Property

        Private _lst_Telefono As List(Of telefono)
        Public Property lst_Telefono As List(Of telefono)
            Get
                ' The @p0<>0 term makes an entity with id 0 get no rows, rather than every
                ' telephone stored with entidad_id 0; each list below uses the same guard.
                Return FilasRelacionadas(_lst_Telefono, "SELECT * FROM telefono WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(ByVal value As List(Of telefono))
                _lst_Telefono = value
            End Set
        End Property

        Private _lstMail As List(Of mail)
        Public Property lstMail As List(Of mail)
            Get
                Return FilasRelacionadas(_lstMail, "SELECT * FROM mail WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(ByVal value As List(Of mail))
                _lstMail = value
            End Set
        End Property

        Private _lstFoto As List(Of foto)
        Public Property lstFoto As List(Of foto)
            Get
                Return FilasRelacionadas(_lstFoto, "SELECT * FROM foto WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(ByVal value As List(Of foto))
                _lstFoto = value
            End Set
        End Property

        Private _lstEntidadCuenta As List(Of entidad_cuenta)
        Public Property lstEntidadCuenta As List(Of entidad_cuenta)
            Get
                Return FilasRelacionadas(_lstEntidadCuenta, "SELECT * FROM entidad_cuenta WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(ByVal value As List(Of entidad_cuenta))
                _lstEntidadCuenta = value
            End Set
        End Property

        Private _lstEntidadCaracteristica As List(Of entidad_caracteristica)
        Public Property lstEntidadCaracteristica As List(Of entidad_caracteristica)
            Get
                Return FilasRelacionadas(_lstEntidadCaracteristica, "SELECT * FROM entidad_caracteristica WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(ByVal value As List(Of entidad_caracteristica))
                _lstEntidadCaracteristica = value
            End Set
        End Property

        ''' <summary>The relations that start at this entity (entidad_id_Origen).</summary>
        Private _lst_Relacion As List(Of relacion)
        ''' <summary>
        ''' Relations where this entity is the destination are not included.
        ''' </summary>
        Public Property lst_Relacion As List(Of relacion)
            Get
                Return FilasRelacionadas(_lst_Relacion, "SELECT * FROM relacion WHERE entidad_id_Origen=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(ByVal value As List(Of relacion))
                _lst_Relacion = value
            End Set
        End Property

        Private _lst_Proveedor As List(Of proveedor)
        Public Property lst_Proveedor As List(Of proveedor)
            Get
                Return FilasRelacionadas(_lst_Proveedor, "SELECT * FROM proveedor WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(ByVal value As List(Of proveedor))
                _lst_Proveedor = value
            End Set
        End Property

        Private _lstDepositoEntidad As List(Of deposito_entidad)
        ''' <summary>The deposits this entity is linked to (deposito_entidad rows).</summary>
        Public Property lstDepositoEntidad As List(Of deposito_entidad)
            Get
                Return FilasRelacionadas(_lstDepositoEntidad, "SELECT * FROM deposito_entidad WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(ByVal value As List(Of deposito_entidad))
                _lstDepositoEntidad = value
            End Set
        End Property

        ''' <summary>
        ''' Method form of lstDepositoEntidad; it returns whatever that property returns.
        ''' </summary>
        Public Function lst_DepositoEntidad() As List(Of deposito_entidad)
            Return lstDepositoEntidad
        End Function

        Private _Cliente As cliente
        ''' <summary>
        ''' Holds the id that _Cliente was loaded for; -1 means nothing is loaded yet and differs
        ''' from 0, so even a new entity builds its empty customer once.
        ''' </summary>
        Private _ClienteDe As Integer = -1
        ''' <summary>
        ''' The customer row of this entity (the object itself when it is a customer; an empty one
        ''' when the entity isn't a customer), loaded on first use.
        ''' </summary>
        Public Property Cliente As cliente
            Get
                ' An object that is itself a cliente answers with itself, never with a cached
                ' copy.
                If TypeOf Me Is cliente Then Return DirectCast(Me, cliente)
                ' Rebuilt when the id has changed since the last load: loaded for id 5 and then
                ' refilled as id 8, the next read builds a new cliente for 8.
                If _Cliente Is Nothing OrElse _ClienteDe <> id Then
                    _Cliente = New cliente
                    ' Id 0 skips the query, leaving a blank cliente.
                    If id <> 0 Then _Cliente.FillByEntidad(id)
                    _ClienteDe = id
                End If
                Return _Cliente
            End Get
            Set(ByVal value As cliente)
                _Cliente = value
                ' Stamping the current id keeps the getter from replacing the assigned value; if
                ' id changes later, the getter drops it and builds another.
                _ClienteDe = id
            End Set
        End Property
#End Region

#Region "computed"
        Public ReadOnly Property ApeyNom As String
            Get
                ' Trim removes the joining space when one part is empty: apellido "" and nombre
                ' "Ana" give "Ana".
                Return (apellido & " " & nombre).Trim
            End Get
        End Property

        Public ReadOnly Property AyN As String
            Get
                ' Same text as ApeyNom under another name.
                Return ApeyNom
            End Get
        End Property

        ''' <summary>The CUIT/CUIL when there is one, otherwise the document number.</summary>
        Public ReadOnly Property cuitOdni As String
            Get
                ' A cuil of only spaces counts as none; the document number is used instead,
                ' giving "0" when that is unset too.
                If cuil IsNot Nothing AndAlso cuil.Trim <> "" Then Return cuil.Trim
                Return nro_documento.ToString
            End Get
        End Property

        ''' <summary>The digits of the given CUIT/CUIL, or the document number when it is empty.</summary>
        Public Function LimpiarCuitODni(ByVal cuit As String) As String
            ' Works on the argument, not on this entity's cuil: "20-12345678-9" gives
            ' "20123456789"; Nothing or a string without digits falls back to nro_documento.
            Dim digitos = New String((If(cuit, "")).Where(Function(ch) Char.IsDigit(ch)).ToArray)
            If digitos = "" Then Return nro_documento.ToString
            Return digitos
        End Function

        Public ReadOnly Property v_telefonos As String
            Get
                ' Telephones whose EstadoFila is "D" are left out; v_telefonosLinea below does the
                ' same but joins with " / " instead of ", ".
                Return String.Join(", ", lst_Telefono.Where(Function(t) t.EstadoFila <> "D").Select(Function(t) t.v_Telefono))
            End Get
        End Property

        Public ReadOnly Property v_telefonosLinea As String
            Get
                Return String.Join(" / ", lst_Telefono.Where(Function(t) t.EstadoFila <> "D").Select(Function(t) t.v_Telefono))
            End Get
        End Property

        Public ReadOnly Property v_FirstTelefono As String
            Get
                ' The first telephone not marked "D", or an empty string when there is none.
                Dim t = lst_Telefono.FirstOrDefault(Function(x) x.EstadoFila <> "D")
                Return If(t Is Nothing, "", t.v_Telefono)
            End Get
        End Property

        Public ReadOnly Property v_FirstMail As String
            Get
                Dim m = lstMail.FirstOrDefault(Function(x) x.EstadoFila <> "D")
                ' A mail row wins over the entity's own mail column, which is used, as "" when
                ' Nothing, only when no row qualifies.
                If m IsNot Nothing Then Return m.email
                Return If(mail, "")
            End Get
        End Property

        Public ReadOnly Property vLocalidad As String
            Get
                ' Checking localidad_id first avoids reading the relation for an entity without a
                ' locality; vProvincia follows the same rule through Localidad.Provincia.
                Return If(localidad_id = 0, "", Localidad.nombre)
            End Get
        End Property

        Public ReadOnly Property vProvincia As String
            Get
                Return If(localidad_id = 0, "", Localidad.Provincia.nombre)
            End Get
        End Property
#End Region

#Region "finders"
        ''' <summary>Loads the entity with that id.</summary>
        Public Overridable Function FillByEntidad(ByVal entidad_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            ' Overridable, and the Cliente property calls it on a cliente object, so that class's
            ' version, if it has one, is what runs there.
            Return CargarSQL(conn, "SELECT * FROM entidad WHERE id=@p0", entidad_id)
        End Function

        ''' <summary>Reloads the row and drops the cached related rows.</summary>
        Public Overridable Sub Refresh()
            ' The reload happens only for a stored row (IdFila not 0), but the cached relations
            ' are cleared in every case.
            If IdFila <> 0 Then FillBy(IdFila)
            LimpiarRelacionadas()
        End Sub

        Protected Sub LimpiarRelacionadas()
            ' Resets every backing field of the related-rows region, and _ClienteDe to -1, so
            ' Cliente rebuilds even if the id did not change.
            _Localidad = Nothing : _lst_Telefono = Nothing : _lstMail = Nothing : _lstFoto = Nothing
            _lstEntidadCuenta = Nothing : _lstEntidadCaracteristica = Nothing : _lst_Relacion = Nothing
            _lst_Proveedor = Nothing : _lstDepositoEntidad = Nothing : _Cliente = Nothing : _ClienteDe = -1
        End Sub

        ''' <summary>
        ''' Entities by surname, name (both as prefixes), document number, CUIT, kind ("TODOS",
        ''' "CLIENTES", "PROVEEDORES"), whether those given of baja are included, and address.
        ''' Empty values (0 for the number) don't filter.
        ''' </summary>
        Public Shared Function FillListByFilter(ByVal conn As MySqlConnection, ByVal apellido As String, ByVal nombre As String, ByVal nro_documento As Long,
                                                ByVal cuil As String, ByVal tipo As String, ByVal conBajas As Boolean, ByVal domicilio As String) As List(Of entidad)
            ' 1=1 lets each optional filter simply append " AND ...".
            Dim sql = "SELECT * FROM entidad e WHERE 1=1"
            ' Prefix match: "Gon" finds surnames starting with "Gon", not ones that merely contain
            ' it.
            If apellido <> "" Then sql &= " AND e.apellido LIKE CONCAT(@p0,'%')"
            If nombre <> "" Then sql &= " AND e.nombre LIKE CONCAT(@p1,'%')"
            If nro_documento <> 0 Then sql &= " AND e.nro_documento=@p2"
            ' Dashes are removed on both sides, so "20-12345678-9" matches a stored "20123456789".
            If cuil <> "" Then sql &= " AND REPLACE(e.cuil,'-','')=REPLACE(@p3,'-','')"
            If domicilio <> "" Then sql &= " AND e.domicilio LIKE CONCAT('%',@p4,'%')"
            If Not conBajas Then sql &= " AND IFNULL(e.baja,0)=0"
            Select Case UCase(tipo)
                Case "CLIENTE", "CLIENTES"
                    sql &= " AND EXISTS (SELECT 1 FROM cliente c WHERE c.entidad_id=e.id)"
                Case "PROVEEDOR", "PROVEEDORES"
                    sql &= " AND EXISTS (SELECT 1 FROM proveedor p WHERE p.entidad_id=e.id)"
            End Select
            ' At most 500 rows come back, sorted by surname and then name.
            sql &= " ORDER BY e.apellido, e.nombre LIMIT 500"
            ' All five values are always passed so that @p0 to @p4 keep their positions, even when
            ' a filter is not in the SQL.
            Return ListaSQL(Of entidad)(conn, sql, apellido, nombre, nro_documento, cuil, domicilio)
        End Function

        Public Shared Function FillListByEntidadIds(ByVal ids As IEnumerable(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of entidad)
            ' The ids are turned into a List before being bound to the IN (@p0) parameter.
            Return ListaSQL(Of entidad)(conn, "SELECT * FROM entidad WHERE id IN (@p0)", ids.ToList)
        End Function

        ''' <summary>The entities that have a bank account with that CBU.</summary>
        Public Shared Function FillListByCBU(ByVal cbu As String, Optional ByVal conn As MySqlConnection = Nothing, Optional ByVal conBajas As Boolean = False) As List(Of entidad)
            ' The CBU is trimmed and Nothing becomes ""; entities with baja set are excluded
            ' unless conBajas is True.
            Return ListaSQL(Of entidad)(conn, "SELECT e.* FROM entidad e WHERE EXISTS (SELECT 1 FROM entidad_cuenta c WHERE c.entidad_id=e.id AND c.cbu=@p0)" &
                                        If(conBajas, "", " AND IFNULL(e.baja,0)=0"), If(cbu, "").Trim)
        End Function

        ''' <summary>
        ''' The entities with an account whose CBU has that bank (digits 1-3), branch (4-7) and
        ''' account (9-21).
        ''' </summary>
        Public Shared Function FillListByCBUSeparado(ByVal banco As String, ByVal sucursal As String, ByVal cuenta As String) As List(Of entidad)
            ' SUBSTRING is 1-based: digits 1-3, 4-7 and 9-21 are compared, so digit 8 and anything
            ' after 21 don't matter; unlike FillListByCBU, entities with baja set are included.
            Return ListaSQL(Of entidad)(Nothing, "SELECT e.* FROM entidad e WHERE EXISTS (SELECT 1 FROM entidad_cuenta c WHERE c.entidad_id=e.id" &
                                        " AND SUBSTRING(c.cbu,1,3)=@p0 AND SUBSTRING(c.cbu,4,4)=@p1 AND SUBSTRING(c.cbu,9,13)=@p2)", banco, sucursal, cuenta)
        End Function

        ''' <summary>
        ''' The entity whose document number or CUIT (digits only) is the given one; an empty
        ''' entity (id 0) when there is none.
        ''' </summary>
        Public Shared Function FillByCUIDNI(ByVal dni As String) As entidad
            ' Only digits are kept: "20-12345678-9" becomes "20123456789"; with no digits at all,
            ' no query runs.
            Dim digitos = New String((If(dni, "")).Where(Function(ch) Char.IsDigit(ch)).ToArray)
            If digitos = "" Then Return New entidad
            ' Two forms of the input are bound: @p0 as a number after leading zeros are dropped
            ' ("0012345678" gives 12345678, and "000" pads back to "0"), and @p1 as the digit
            ' string, compared with cuil stripped of dashes and dots. Entities without baja come
            ' first, then the lowest id.
            Dim l = ListaSQL(Of entidad)(Nothing, "SELECT * FROM entidad WHERE nro_documento=@p0 OR REPLACE(REPLACE(cuil,'-',''),'.','')=@p1 ORDER BY IFNULL(baja,0), id LIMIT 1",
                                         CLng(digitos.TrimStart("0"c).PadLeft(1, "0"c)), digitos)
            ' An empty entidad with id 0, never Nothing, when no row matched.
            Return If(l.Count > 0, l(0), New entidad)
        End Function
#End Region
    End Class
End Namespace
