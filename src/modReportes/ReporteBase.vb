Imports MySql.Data.MySqlClient

Namespace Global.modReportes
    ''' <summary>
    ''' Base of the program's reports: the session they read with (the current one when none is
    ''' given) and the helpers to read a query into the report.
    ''' </summary>
    Public MustInherit Class ReporteBase
        Inherits Telerik.Reporting.Report

        Private _sesion As ClsVariablesSesion

        Protected Sub New()
        End Sub

        Protected Sub New(ByVal sesion As ClsVariablesSesion)
            _sesion = sesion
        End Sub

        Protected Property Sesion As ClsVariablesSesion
            Get
                If _sesion Is Nothing Then _sesion = ClsVariablesSesion.Instancia
                Return _sesion
            End Get
            Set(ByVal value As ClsVariablesSesion)
                _sesion = value
            End Set
        End Property

        Protected Friend Function Conn() As MySqlConnection
            Return Sesion.getConn
        End Function

        ''' <summary>The rows of the query (parameters @p0, @p1, … as EntidadBase takes them).</summary>
        Protected Function Tabla(ByVal sql As String, ByVal ParamArray p() As Object) As DataTable
            Return FuncReportes.Tabla(Conn, sql, p)
        End Function

        ''' <summary>The entidad of a customer (its row in entidad).</summary>
        Protected Function EntidadDeCliente(ByVal cli As cliente) As Integer
            If cli Is Nothing Then Return 0
            Return cli.entidad_id
        End Function

        ''' <summary>"Surname name (document)" of an entity.</summary>
        Protected Function DescripcionEntidad(ByVal entidadId As Integer) As String
            Dim f = EntidadBase.LeerSQL(Conn, "SELECT " & FuncReportes.SqlNombre("e") & " AS nombre, e.nro_documento FROM entidad e WHERE e.id = @p0", entidadId)
            If f.Count = 0 Then Return ""
            Dim doc = If(IsDBNull(f(0)("nro_documento")), "", CStr(f(0)("nro_documento")))
            Return CStr(f(0)("nombre") & "") & If(doc = "" OrElse doc = "0", "", " (" & doc & ")")
        End Function

        ''' <summary>"    Sucursal: name", or "    Todas las sucursales" for 0.</summary>
        Protected Friend Function TextoSucursal(ByVal sucursalId As Integer) As String
            If sucursalId = 0 Then Return "    Todas las sucursales"
            Return "    Sucursal: " & CStr(EntidadBase.EscalarSQL(Conn, Nothing, "SELECT nombre FROM sucursal WHERE id = @p0", sucursalId) & "")
        End Function

        ''' <summary>The session the report reads with.</summary>
        Protected Friend ReadOnly Property SesionReporte As ClsVariablesSesion
            Get
                Return Sesion
            End Get
        End Property

        ''' <summary>The report's rows as a table (Nothing until the data is loaded).</summary>
        Public ReadOnly Property Datos As DataTable
            Get
                Return TryCast(DataSource, DataTable)
            End Get
        End Property
    End Class
End Namespace
