Namespace Global.modEntities
    ''' <summary>
    ''' The lookup lists. Each is read from its table on first use and kept until it is set to
    ''' Nothing (or Instancia is), so that the next use reads it again. The lists of plain values
    ''' (sexes, document types, …) are the rows of table enumerado with their list's name. The
    ''' lists that depend on the session are read for the session's branch.
    ''' </summary>
    Public Class ClsEnumerados
        ''' <summary>
        ''' The one shared instance behind Instancia, built by the getter on first read. Every
        ''' cached list lives in instance fields, so assigning Nothing to Instancia discards all of
        ''' them at once: the next read creates a fresh object whose fields are all empty, and every
        ''' list is queried again on its next use.
        ''' </summary>
        Private Shared _instancia As ClsEnumerados
        Public Shared Property Instancia As ClsEnumerados
            Get
                If _instancia Is Nothing Then _instancia = New ClsEnumerados
                Return _instancia
            End Get
            Set(ByVal value As ClsEnumerados)
                _instancia = value
            End Set
        End Property

        ''' <summary>What a user may do with a deposit's stock.</summary>
        Public Enum PermisoDeposito
            ''' <summary>
            ''' Each member carries an explicit number, so code that stores or compares these values
            ''' as integers keeps its meaning even if the members are reordered here.
            ''' </summary>
            Ninguno = 0
            ParaStockLeer = 1
            SoloLecturaEscritura = 2
            Todos = 3
        End Enum

        ''' <summary>Who may see and change a parametro.</summary>
        Public Enum Acceso
            ''' <summary>
            ''' As with PermisoDeposito the values are fixed numbers; Sistema is 0, which is also
            ''' what an Acceso variable holds when it is never assigned.
            ''' </summary>
            Sistema = 0
            Administrador = 1
            Usuario = 2
            Interno = 3
        End Enum

        ''' <summary>The values of the list nombre in table enumerado, in their order.</summary>
        Private Shared Function Valores(ByVal nombre As String) As List(Of String)
            ' The list name goes in as the parameter @p0 rather than being pasted into the SQL
            ' text. Rows are sorted by orden and, when two share an orden, by id, so the order is
            ' stable. Each row's valor is turned into a string with CStr. A name with no rows
            ' gives an empty list, which the caching properties then keep, since only Nothing
            ' makes them read again.
            Return EntidadBase.LeerSQL(Nothing, "SELECT valor FROM enumerado WHERE lista=@p0 ORDER BY orden, id", nombre).Select(Function(f) CStr(f("valor"))).ToList
        End Function

        ''' <summary>The column's definition in the database (information_schema), Nothing when there is none.</summary>
        Private Shared Function DefinicionColumna(ByVal tabla As String, ByVal nombre As String) As dbCOLUMNS
            ' Both getLengthColumn and getPrecisionColumn go through here, so each of their calls
            ' is a fresh lookup; column definitions are not cached like the lists below.
            Return dbCOLUMNS.FillByTablaColumna(tabla, nombre)
        End Function

        ''' <summary>The largest number of characters of a text column (0 when it has none).</summary>
        Public Function getLengthColumn(ByVal tabla As String, ByVal columna As String) As Long
            Dim c = DefinicionColumna(tabla, columna)
            ' An unknown table or column gives 0 instead of an error.
            If c Is Nothing Then Return 0
            ' The length is capped at Integer.MaxValue: a column reporting a larger maximum, say
            ' 5000000000, comes back as 2147483647, so the result never exceeds Integer range even
            ' though the function returns Long.
            Return Math.Min(c.character_maximum_length, Integer.MaxValue)
        End Function

        ''' <summary>The number of digits of a numeric column (0 when it has none).</summary>
        Public Function getPrecisionColumn(ByVal tabla As String, ByVal columna As String) As Long
            Dim c = DefinicionColumna(tabla, columna)
            If c Is Nothing Then Return 0
            ' Unlike getLengthColumn, the precision is returned as stored, without a cap.
            Return c.numeric_precision
        End Function

        Private _Formas_Pago As List(Of forma_pago)
        ''' <summary>The payment forms.</summary>
        Public Property Formas_Pago As List(Of forma_pago)
            Get
                ' The first read runs the query and later reads return that same List object, so
                ' items a caller adds or removes are seen by every other user of Instancia until
                ' the property is set to Nothing.
                If _Formas_Pago Is Nothing Then _Formas_Pago = EntidadBase.ListaSQL(Of forma_pago)(Nothing, "SELECT * FROM forma_pago ORDER BY id")
                Return _Formas_Pago
            End Get
            Set(ByVal value As List(Of forma_pago))
                _Formas_Pago = value
            End Set
        End Property

        Private _lstFormasPagoSesion As List(Of forma_pago)
        ''' <summary>The payment forms enabled in the session's branch.</summary>
        Public Property lstFormasPagoSesion As List(Of forma_pago)
            Get
                ' The branch is taken from the session at the moment of the first read and fixed
                ' into the cached list; if the session's Sucursal changes afterwards, this list
                ' keeps the earlier branch's rows until it is set to Nothing. Unlike Formas_Pago,
                ' rows are sorted by orden before id.
                If _lstFormasPagoSesion Is Nothing Then _lstFormasPagoSesion = EntidadBase.ListaSQL(Of forma_pago)(Nothing, "SELECT * FROM forma_pago WHERE id IN (SELECT forma_pago_id FROM forma_pago_sucursal WHERE sucursal_id=@p0) ORDER BY orden, id", ClsVariablesSesion.Instancia.Sucursal.id)
                Return _lstFormasPagoSesion
            End Get
            Set(ByVal value As List(Of forma_pago))
                _lstFormasPagoSesion = value
            End Set
        End Property

        Private _lstPtoVta As List(Of pto_vta)
        ''' <summary>The points of sale.</summary>
        Public Property lstPtoVta As List(Of pto_vta)
            Get
                ' Holds every point of sale regardless of branch and is cached apart from
                ' lstPtoVtaSucursal, so resetting one leaves the other as it was.
                If _lstPtoVta Is Nothing Then _lstPtoVta = EntidadBase.ListaSQL(Of pto_vta)(Nothing, "SELECT * FROM pto_vta ORDER BY id")
                Return _lstPtoVta
            End Get
            Set(ByVal value As List(Of pto_vta))
                _lstPtoVta = value
            End Set
        End Property

        Private _lstPtoVtaSucursal As List(Of pto_vta)
        ''' <summary>The points of sale of the session's branch.</summary>
        Public Property lstPtoVtaSucursal As List(Of pto_vta)
            Get
                ' Filters on the point of sale's own sucursal_id column, with the branch read from
                ' the session once, when the list is first built.
                If _lstPtoVtaSucursal Is Nothing Then _lstPtoVtaSucursal = EntidadBase.ListaSQL(Of pto_vta)(Nothing, "SELECT * FROM pto_vta WHERE sucursal_id=@p0 ORDER BY id", ClsVariablesSesion.Instancia.Sucursal.id)
                Return _lstPtoVtaSucursal
            End Get
            Set(ByVal value As List(Of pto_vta))
                _lstPtoVtaSucursal = value
            End Set
        End Property

        Private _lst_Deposito As List(Of deposito)
        ''' <summary>The deposits.</summary>
        Public Property lst_Deposito As List(Of deposito)
            Get
                If _lst_Deposito Is Nothing Then _lst_Deposito = EntidadBase.ListaSQL(Of deposito)(Nothing, "SELECT * FROM deposito ORDER BY id")
                Return _lst_Deposito
            End Get
            Set(ByVal value As List(Of deposito))
                _lst_Deposito = value
            End Set
        End Property

        Private _lst_DepositoSucursal As List(Of deposito)
        ''' <summary>The deposits of the session's branch (through their sector).</summary>
        Public Property lst_DepositoSucursal As List(Of deposito)
            Get
                ' A deposit belongs to a branch only through its sector: the inner join drops any
                ' deposit whose sector_id matches no sector, and the branch test is on the
                ' sector's sucursal_id. Only the deposit's own columns (d.*) are loaded.
                If _lst_DepositoSucursal Is Nothing Then _lst_DepositoSucursal = EntidadBase.ListaSQL(Of deposito)(Nothing, "SELECT d.* FROM deposito d JOIN sector s ON s.id = d.sector_id WHERE s.sucursal_id=@p0 ORDER BY d.id", ClsVariablesSesion.Instancia.Sucursal.id)
                Return _lst_DepositoSucursal
            End Get
            Set(ByVal value As List(Of deposito))
                _lst_DepositoSucursal = value
            End Set
        End Property

        Private _lst_Rubro As List(Of rubro)
        ''' <summary>The product categories.</summary>
        Public Property lst_Rubro As List(Of rubro)
            Get
                ' Filled by its own query, independent of TreeRubros: resetting one does not reset
                ' the other, and the order here is by id rather than by descripcion.
                If _lst_Rubro Is Nothing Then _lst_Rubro = EntidadBase.ListaSQL(Of rubro)(Nothing, "SELECT * FROM rubro ORDER BY id")
                Return _lst_Rubro
            End Get
            Set(ByVal value As List(Of rubro))
                _lst_Rubro = value
            End Set
        End Property

        Private _lst_Moneda As List(Of moneda)
        ''' <summary>The currencies, the local one first.</summary>
        Public Property lst_Moneda As List(Of moneda)
            Get
                ' The order is by id alone, so the currency with the lowest id comes first.
                If _lst_Moneda Is Nothing Then _lst_Moneda = EntidadBase.ListaSQL(Of moneda)(Nothing, "SELECT * FROM moneda ORDER BY id")
                Return _lst_Moneda
            End Get
            Set(ByVal value As List(Of moneda))
                _lst_Moneda = value
            End Set
        End Property

        Private _lstPromocion As List(Of promocion)
        ''' <summary>The promotions.</summary>
        Public Property lstPromocion As List(Of promocion)
            Get
                ' Every row of promocion is loaded, with no filter, in id order.
                If _lstPromocion Is Nothing Then _lstPromocion = EntidadBase.ListaSQL(Of promocion)(Nothing, "SELECT * FROM promocion ORDER BY id")
                Return _lstPromocion
            End Get
            Set(ByVal value As List(Of promocion))
                _lstPromocion = value
            End Set
        End Property

        Private _lstMarca As List(Of marca)
        ''' <summary>The brands.</summary>
        Public Property lstMarca As List(Of marca)
            Get
                If _lstMarca Is Nothing Then _lstMarca = EntidadBase.ListaSQL(Of marca)(Nothing, "SELECT * FROM marca ORDER BY id")
                Return _lstMarca
            End Get
            Set(ByVal value As List(Of marca))
                _lstMarca = value
            End Set
        End Property

        Private _lstMaterial As List(Of material)
        ''' <summary>The materials.</summary>
        Public Property lstMaterial As List(Of material)
            Get
                If _lstMaterial Is Nothing Then _lstMaterial = EntidadBase.ListaSQL(Of material)(Nothing, "SELECT * FROM material ORDER BY id")
                Return _lstMaterial
            End Get
            Set(ByVal value As List(Of material))
                _lstMaterial = value
            End Set
        End Property

        Private _lst_marketing As List(Of marketing)
        ''' <summary>The marketing actions.</summary>
        Public Property lst_marketing As List(Of marketing)
            Get
                If _lst_marketing Is Nothing Then _lst_marketing = EntidadBase.ListaSQL(Of marketing)(Nothing, "SELECT * FROM marketing ORDER BY id")
                Return _lst_marketing
            End Get
            Set(ByVal value As List(Of marketing))
                _lst_marketing = value
            End Set
        End Property

        Private _Empresas As List(Of empresa)
        ''' <summary>The companies.</summary>
        Public Property Empresas As List(Of empresa)
            Get
                ' Empresas, lst_Sucursal, Cuentas and Roles follow the same pattern: every row of
                ' their table in id order, read once and then kept.
                If _Empresas Is Nothing Then _Empresas = EntidadBase.ListaSQL(Of empresa)(Nothing, "SELECT * FROM empresa ORDER BY id")
                Return _Empresas
            End Get
            Set(ByVal value As List(Of empresa))
                _Empresas = value
            End Set
        End Property

        Private _lst_Sucursal As List(Of sucursal)
        ''' <summary>The branches.</summary>
        Public Property lst_Sucursal As List(Of sucursal)
            Get
                If _lst_Sucursal Is Nothing Then _lst_Sucursal = EntidadBase.ListaSQL(Of sucursal)(Nothing, "SELECT * FROM sucursal ORDER BY id")
                Return _lst_Sucursal
            End Get
            Set(ByVal value As List(Of sucursal))
                _lst_Sucursal = value
            End Set
        End Property

        Private _Cuentas As List(Of cuenta)
        ''' <summary>The accounts.</summary>
        Public Property Cuentas As List(Of cuenta)
            Get
                If _Cuentas Is Nothing Then _Cuentas = EntidadBase.ListaSQL(Of cuenta)(Nothing, "SELECT * FROM cuenta ORDER BY id")
                Return _Cuentas
            End Get
            Set(ByVal value As List(Of cuenta))
                _Cuentas = value
            End Set
        End Property

        Private _Roles As List(Of rol)
        ''' <summary>The roles.</summary>
        Public Property Roles As List(Of rol)
            Get
                If _Roles Is Nothing Then _Roles = EntidadBase.ListaSQL(Of rol)(Nothing, "SELECT * FROM rol ORDER BY id")
                Return _Roles
            End Get
            Set(ByVal value As List(Of rol))
                _Roles = value
            End Set
        End Property

        Private _lst_Usuario As List(Of usuario)
        ''' <summary>The users.</summary>
        Public Property lst_Usuario As List(Of usuario)
            Get
                ' All users of every branch; lst_UsuariosSucursal and lst_UsuariosSucursalActivos
                ' narrow this down and are cached on their own.
                If _lst_Usuario Is Nothing Then _lst_Usuario = EntidadBase.ListaSQL(Of usuario)(Nothing, "SELECT * FROM usuario ORDER BY id")
                Return _lst_Usuario
            End Get
            Set(ByVal value As List(Of usuario))
                _lst_Usuario = value
            End Set
        End Property

        Private _lst_UsuariosSucursal As List(Of usuario)
        ''' <summary>The users who work in the session's branch.</summary>
        Public Property lst_UsuariosSucursal As List(Of usuario)
            Get
                ' A user appears here through a usuario_sucursal row for the session's branch;
                ' only the usuario columns (u.*) are loaded, so nothing from the link row is kept
                ' on the objects.
                If _lst_UsuariosSucursal Is Nothing Then _lst_UsuariosSucursal = EntidadBase.ListaSQL(Of usuario)(Nothing, "SELECT u.* FROM usuario u JOIN usuario_sucursal us ON us.usuario_id = u.id WHERE us.sucursal_id=@p0 ORDER BY u.id", ClsVariablesSesion.Instancia.Sucursal.id)
                Return _lst_UsuariosSucursal
            End Get
            Set(ByVal value As List(Of usuario))
                _lst_UsuariosSucursal = value
            End Set
        End Property

        Private _lst_UsuariosSucursalActivos As List(Of usuario)
        ''' <summary>The active users who work in the session's branch.</summary>
        Public Property lst_UsuariosSucursalActivos As List(Of usuario)
            Get
                ' Same join as lst_UsuariosSucursal plus activo = 1. The filter is applied at load
                ' time, so a user activated or deactivated later shows up differently only after
                ' this property is set to Nothing.
                If _lst_UsuariosSucursalActivos Is Nothing Then _lst_UsuariosSucursalActivos = EntidadBase.ListaSQL(Of usuario)(Nothing, "SELECT u.* FROM usuario u JOIN usuario_sucursal us ON us.usuario_id = u.id WHERE us.sucursal_id=@p0 AND u.activo = 1 ORDER BY u.id", ClsVariablesSesion.Instancia.Sucursal.id)
                Return _lst_UsuariosSucursalActivos
            End Get
            Set(ByVal value As List(Of usuario))
                _lst_UsuariosSucursalActivos = value
            End Set
        End Property

        Private _lst_ComunicacionEstado As List(Of comunicacion_estado)
        ''' <summary>The states of a communication.</summary>
        Public Property lst_ComunicacionEstado As List(Of comunicacion_estado)
            Get
                ' All communication states are loaded; unlike lst_ComunicacionCatActivas there is
                ' no filter on whether they are in use.
                If _lst_ComunicacionEstado Is Nothing Then _lst_ComunicacionEstado = EntidadBase.ListaSQL(Of comunicacion_estado)(Nothing, "SELECT * FROM comunicacion_estado ORDER BY id")
                Return _lst_ComunicacionEstado
            End Get
            Set(ByVal value As List(Of comunicacion_estado))
                _lst_ComunicacionEstado = value
            End Set
        End Property

        Private _lst_TareaCategoria As List(Of tarea_categoria)
        ''' <summary>The task categories.</summary>
        Public Property lst_TareaCategoria As List(Of tarea_categoria)
            Get
                If _lst_TareaCategoria Is Nothing Then _lst_TareaCategoria = EntidadBase.ListaSQL(Of tarea_categoria)(Nothing, "SELECT * FROM tarea_categoria ORDER BY id")
                Return _lst_TareaCategoria
            End Get
            Set(ByVal value As List(Of tarea_categoria))
                _lst_TareaCategoria = value
            End Set
        End Property

        Private _lst_Gasto_tipo As List(Of gasto_tipo)
        ''' <summary>The expense types.</summary>
        Public Property lst_Gasto_tipo As List(Of gasto_tipo)
            Get
                If _lst_Gasto_tipo Is Nothing Then _lst_Gasto_tipo = EntidadBase.ListaSQL(Of gasto_tipo)(Nothing, "SELECT * FROM gasto_tipo ORDER BY id")
                Return _lst_Gasto_tipo
            End Get
            Set(ByVal value As List(Of gasto_tipo))
                _lst_Gasto_tipo = value
            End Set
        End Property

        Private _lstServicio As List(Of servicio)
        ''' <summary>The services.</summary>
        Public Property lstServicio As List(Of servicio)
            Get
                ' As with each list here, the cache belongs to the Instancia object, not to a
                ' form, so every screen that reads it shares the same list.
                If _lstServicio Is Nothing Then _lstServicio = EntidadBase.ListaSQL(Of servicio)(Nothing, "SELECT * FROM servicio ORDER BY id")
                Return _lstServicio
            End Get
            Set(ByVal value As List(Of servicio))
                _lstServicio = value
            End Set
        End Property

        Private _lst_PlanesFinanciacion As List(Of planes_financiacion)
        ''' <summary>The financing plans.</summary>
        Public Property lst_PlanesFinanciacion As List(Of planes_financiacion)
            Get
                If _lst_PlanesFinanciacion Is Nothing Then _lst_PlanesFinanciacion = EntidadBase.ListaSQL(Of planes_financiacion)(Nothing, "SELECT * FROM planes_financiacion ORDER BY id")
                Return _lst_PlanesFinanciacion
            End Get
            Set(ByVal value As List(Of planes_financiacion))
                _lst_PlanesFinanciacion = value
            End Set
        End Property

        Private _lstClienteCategoria As List(Of cliente_categoria)
        ''' <summary>The customer categories.</summary>
        Public Property lstClienteCategoria As List(Of cliente_categoria)
            Get
                If _lstClienteCategoria Is Nothing Then _lstClienteCategoria = EntidadBase.ListaSQL(Of cliente_categoria)(Nothing, "SELECT * FROM cliente_categoria ORDER BY id")
                Return _lstClienteCategoria
            End Get
            Set(ByVal value As List(Of cliente_categoria))
                _lstClienteCategoria = value
            End Set
        End Property

        Private _lst_impuesto As List(Of impuesto)
        ''' <summary>The taxes.</summary>
        Public Property lst_impuesto As List(Of impuesto)
            Get
                If _lst_impuesto Is Nothing Then _lst_impuesto = EntidadBase.ListaSQL(Of impuesto)(Nothing, "SELECT * FROM impuesto ORDER BY id")
                Return _lst_impuesto
            End Get
            Set(ByVal value As List(Of impuesto))
                _lst_impuesto = value
            End Set
        End Property

        Private _lst_ComunicacionCatActivas As List(Of comunicacion_cat)
        ''' <summary>The communication categories in use.</summary>
        Public Property lst_ComunicacionCatActivas As List(Of comunicacion_cat)
            Get
                ' Only categories with activa = 1 at the time of the first read are kept; this is
                ' the only comunicacion_cat list in the class, so inactive ones cannot be had from
                ' it.
                If _lst_ComunicacionCatActivas Is Nothing Then _lst_ComunicacionCatActivas = EntidadBase.ListaSQL(Of comunicacion_cat)(Nothing, "SELECT * FROM comunicacion_cat WHERE activa = 1 ORDER BY id")
                Return _lst_ComunicacionCatActivas
            End Get
            Set(ByVal value As List(Of comunicacion_cat))
                _lst_ComunicacionCatActivas = value
            End Set
        End Property

        Private _Paises As List(Of pais)
        ''' <summary>The countries.</summary>
        Public Property Paises As List(Of pais)
            Get
                ' Countries are sorted by nombre, not id, so the first entry is the first
                ' alphabetically rather than the lowest id.
                If _Paises Is Nothing Then _Paises = EntidadBase.ListaSQL(Of pais)(Nothing, "SELECT * FROM pais ORDER BY nombre")
                Return _Paises
            End Get
            Set(ByVal value As List(Of pais))
                _Paises = value
            End Set
        End Property

        Private _Profesiones As List(Of profesion)
        ''' <summary>The professions.</summary>
        Public Property Profesiones As List(Of profesion)
            Get
                ' Professions and occupations are each sorted by their own text column, which has
                ' the same name as the table.
                If _Profesiones Is Nothing Then _Profesiones = EntidadBase.ListaSQL(Of profesion)(Nothing, "SELECT * FROM profesion ORDER BY profesion")
                Return _Profesiones
            End Get
            Set(ByVal value As List(Of profesion))
                _Profesiones = value
            End Set
        End Property

        Private _Ocupaciones As List(Of ocupacion)
        ''' <summary>The occupations.</summary>
        Public Property Ocupaciones As List(Of ocupacion)
            Get
                If _Ocupaciones Is Nothing Then _Ocupaciones = EntidadBase.ListaSQL(Of ocupacion)(Nothing, "SELECT * FROM ocupacion ORDER BY ocupacion")
                Return _Ocupaciones
            End Get
            Set(ByVal value As List(Of ocupacion))
                _Ocupaciones = value
            End Set
        End Property

        Private _Hobbies As List(Of hobbie)
        ''' <summary>The hobbies.</summary>
        Public Property Hobbies As List(Of hobbie)
            Get
                ' Hobbies are sorted by nombre, so a new one takes its alphabetical place once the
                ' list is read again.
                If _Hobbies Is Nothing Then _Hobbies = EntidadBase.ListaSQL(Of hobbie)(Nothing, "SELECT * FROM hobbie ORDER BY nombre")
                Return _Hobbies
            End Get
            Set(ByVal value As List(Of hobbie))
                _Hobbies = value
            End Set
        End Property

        Private _Estados As List(Of estado)
        ''' <summary>The customer states, the one a new customer takes first.</summary>
        Public Property Estados As List(Of estado)
            Get
                ' Sorted by id, so the state with the lowest id is first; any code that takes the
                ' first entry as a new customer's state depends on that order.
                If _Estados Is Nothing Then _Estados = EntidadBase.ListaSQL(Of estado)(Nothing, "SELECT * FROM estado ORDER BY id")
                Return _Estados
            End Get
            Set(ByVal value As List(Of estado))
                _Estados = value
            End Set
        End Property

        Private _lst_CondicionIVA As List(Of String)
        ''' <summary>The VAT conditions.</summary>
        Public Property lst_CondicionIVA As List(Of String)
            Get
                ' The value lists from here on come from Valores and hold plain strings rather
                ' than row objects; each list name has its own cache field.
                If _lst_CondicionIVA Is Nothing Then _lst_CondicionIVA = Valores("CONDICION_IVA")
                Return _lst_CondicionIVA
            End Get
            Set(ByVal value As List(Of String))
                _lst_CondicionIVA = value
            End Set
        End Property

        Private _lst_Relacion As List(Of String)
        ''' <summary>The kinds of relation between persons.</summary>
        Public Property lst_Relacion As List(Of String)
            Get
                If _lst_Relacion Is Nothing Then _lst_Relacion = Valores("RELACION")
                Return _lst_Relacion
            End Get
            Set(ByVal value As List(Of String))
                _lst_Relacion = value
            End Set
        End Property

        Private _lst_Sexo As List(Of String)
        ''' <summary>The sexes.</summary>
        Public Property lst_Sexo As List(Of String)
            Get
                If _lst_Sexo Is Nothing Then _lst_Sexo = Valores("SEXO")
                Return _lst_Sexo
            End Get
            Set(ByVal value As List(Of String))
                _lst_Sexo = value
            End Set
        End Property

        Private _lst_Tipo_Doc As List(Of String)
        ''' <summary>The document types.</summary>
        Public Property lst_Tipo_Doc As List(Of String)
            Get
                If _lst_Tipo_Doc Is Nothing Then _lst_Tipo_Doc = Valores("TIPO_DOC")
                Return _lst_Tipo_Doc
            End Get
            Set(ByVal value As List(Of String))
                _lst_Tipo_Doc = value
            End Set
        End Property

        Private _lst_Estado_Civil As List(Of String)
        ''' <summary>The marital states.</summary>
        Public Property lst_Estado_Civil As List(Of String)
            Get
                If _lst_Estado_Civil Is Nothing Then _lst_Estado_Civil = Valores("ESTADO_CIVIL")
                Return _lst_Estado_Civil
            End Get
            Set(ByVal value As List(Of String))
                _lst_Estado_Civil = value
            End Set
        End Property

        Private _lst_ingesta_alimentaria_actual As List(Of String)
        ''' <summary>The kinds of current diet.</summary>
        Public Property lst_ingesta_alimentaria_actual As List(Of String)
            Get
                ' Same mechanism as lst_Sexo: the list name is the key in enumerado, and a name
                ' with no rows gives an empty list that is then kept.
                If _lst_ingesta_alimentaria_actual Is Nothing Then _lst_ingesta_alimentaria_actual = Valores("INGESTA_ALIMENTARIA_ACTUAL")
                Return _lst_ingesta_alimentaria_actual
            End Get
            Set(ByVal value As List(Of String))
                _lst_ingesta_alimentaria_actual = value
            End Set
        End Property

        Private _lst_Estado_Propiedad As List(Of String)
        ''' <summary>The kinds of tenure of a home.</summary>
        Public Property lst_Estado_Propiedad As List(Of String)
            Get
                If _lst_Estado_Propiedad Is Nothing Then _lst_Estado_Propiedad = Valores("ESTADO_PROPIEDAD")
                Return _lst_Estado_Propiedad
            End Get
            Set(ByVal value As List(Of String))
                _lst_Estado_Propiedad = value
            End Set
        End Property

        Private _lst_Pago_Propiedad As List(Of String)
        ''' <summary>The ways a home is paid.</summary>
        Public Property lst_Pago_Propiedad As List(Of String)
            Get
                If _lst_Pago_Propiedad Is Nothing Then _lst_Pago_Propiedad = Valores("PAGO_PROPIEDAD")
                Return _lst_Pago_Propiedad
            End Get
            Set(ByVal value As List(Of String))
                _lst_Pago_Propiedad = value
            End Set
        End Property

        Private _lst_Relacion_Laborales As List(Of String)
        ''' <summary>The kinds of employment.</summary>
        Public Property lst_Relacion_Laborales As List(Of String)
            Get
                ' The property name is plural but the list read is RELACION_LABORAL.
                If _lst_Relacion_Laborales Is Nothing Then _lst_Relacion_Laborales = Valores("RELACION_LABORAL")
                Return _lst_Relacion_Laborales
            End Get
            Set(ByVal value As List(Of String))
                _lst_Relacion_Laborales = value
            End Set
        End Property

        Private _lstComisionPeriodo As List(Of String)
        ''' <summary>The periods of a commission.</summary>
        Public Property lstComisionPeriodo As List(Of String)
            Get
                If _lstComisionPeriodo Is Nothing Then _lstComisionPeriodo = Valores("COMISION_PERIODO")
                Return _lstComisionPeriodo
            End Get
            Set(ByVal value As List(Of String))
                _lstComisionPeriodo = value
            End Set
        End Property

        Private _lst_Posnet As List(Of String)
        ''' <summary>The card terminals.</summary>
        Public Property lst_Posnet As List(Of String)
            Get
                If _lst_Posnet Is Nothing Then _lst_Posnet = Valores("POSNET")
                Return _lst_Posnet
            End Get
            Set(ByVal value As List(Of String))
                _lst_Posnet = value
            End Set
        End Property

        Private _lstTipoProductoCalculo As List(Of tipo_producto_calculo)
        ''' <summary>The kinds of price component (PRECIO VENTA, MAYORISTA, IVA, COSTO BRUTO, UTILIDAD…).</summary>
        Public Property lstTipoProductoCalculo As List(Of tipo_producto_calculo)
            Get
                ' Sorted by orden, then id, so the sequence of price components comes from the
                ' table rather than from the order rows were inserted.
                If _lstTipoProductoCalculo Is Nothing Then _lstTipoProductoCalculo = EntidadBase.ListaSQL(Of tipo_producto_calculo)(Nothing, "SELECT * FROM tipo_producto_calculo ORDER BY orden, id")
                Return _lstTipoProductoCalculo
            End Get
            Set(ByVal value As List(Of tipo_producto_calculo))
                _lstTipoProductoCalculo = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the flattened tree once built; setting it to Nothing makes the next read rebuild
        ''' it, with every DescripcionModif written again.
        ''' </summary>
        Private _TreeRubros As List(Of rubro)
        ''' <summary>
        ''' The rubros as a tree in a flat list: each root followed by its descendants, depth first,
        ''' with DescripcionModif holding the path ("Bebidas -> Gaseosas").
        ''' </summary>
        Public Property TreeRubros As List(Of rubro)
            Get
                If _TreeRubros Is Nothing Then
                    ' The query sorts by descripcion, and AgregarRubros keeps that order within
                    ' each level, so siblings come out alphabetically.
                    Dim todos = EntidadBase.ListaSQL(Of rubro)(Nothing, "SELECT * FROM rubro ORDER BY descripcion")
                    ' The list is created before AgregarRubros runs because that method appends
                    ' straight into _TreeRubros.
                    _TreeRubros = New List(Of rubro)
                    ' The walk starts at parent 0 with an empty prefix, so the roots are the
                    ' rubros whose rubro_padre_id is 0. A rubro whose rubro_padre_id names no
                    ' loaded rubro is never reached and is left out of the tree.
                    AgregarRubros(todos, 0, "")
                End If
                Return _TreeRubros
            End Get
            Set(ByVal value As List(Of rubro))
                _TreeRubros = value
            End Set
        End Property

        ''' <summary>
        ''' Appends each child of padre and then, at once, all of that child's descendants before
        ''' moving to the next sibling. Example: Bebidas (id 1, parent 0) with Gaseosas (id 2,
        ''' parent 1) and Aguas (id 3, parent 1) gives Bebidas, Bebidas -&gt; Aguas, Bebidas -&gt;
        ''' Gaseosas.
        ''' </summary>
        Private Sub AgregarRubros(ByVal todos As List(Of rubro), ByVal padre As Integer, ByVal prefijo As String)
            ' The x.id <> padre test skips a row that names itself as its own parent, which would
            ' otherwise call this method again with the same padre without end.
            For Each r In todos.Where(Function(x) x.rubro_padre_id = padre AndAlso x.id <> padre)
                ' DescripcionModif is written onto the loaded rubro itself: the prefix handed down
                ' plus this rubro's own descripcion.
                r.DescripcionModif = prefijo & r.descripcion
                _TreeRubros.Add(r)
                ' The child's full path plus " -> " becomes the prefix of its children, so each
                ' level adds one separator, and a third level reads like Bebidas -> Gaseosas ->
                ' Cola.
                AgregarRubros(todos, r.id, r.DescripcionModif & " -> ")
            Next
        End Sub
    End Class
End Namespace
