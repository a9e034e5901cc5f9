Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>A supplier: an entidad with its own row in proveedor linked by entidad_id.</summary>
    Public Class proveedor
        Inherits entidad

        Public Shadows Property id As Integer
        Public Property entidad_id As Integer
        Public Property razon_social As String = ""
        Public Property legajo As String = ""
        Public Property codigo As String = ""

        ''' <summary>The supplier's entity: the supplier itself; setting one copies its columns.</summary>
        Public Property Entidad As entidad
            Get
                Return Me
            End Get
            Set(ByVal value As entidad)
                If value Is Nothing OrElse value Is Me Then Return
                For Each c In ColumnasDe(GetType(entidad))
                    c.SetValue(Me, c.GetValue(value, Nothing), Nothing)
                Next
                entidad_id = value.id
                LimpiarRelacionadas()
            End Set
        End Property

        ''' <summary>The business name, or the entity's name when it has none.</summary>
        Public ReadOnly Property v_ProveedorAyN As String
            Get
                If razon_social IsNot Nothing AndAlso razon_social.Trim <> "" Then Return razon_social
                Return ApeyNom
            End Get
        End Property

        ''' <summary>Whether the supplier's entity is also a user of the program (a salesperson).</summary>
        Public ReadOnly Property v_EsUsuario As Boolean
            Get
                If entidad_id = 0 Then Return False
                Return CInt(EscalarSQL(Nothing, Nothing, "SELECT COUNT(*) FROM usuario WHERE entidad_id=@p0", entidad_id)) > 0
            End Get
        End Property

        ''' <summary>
        ''' What the business owes the supplier: haber minus debe of its entries on the payables
        ''' account (parametro CUENTA_PROVEEDORES).
        ''' </summary>
        Public Function Saldo() As Decimal
            Dim cuenta = CInt(parametro.GetValor("CUENTA_PROVEEDORES", "21110001", "Cuenta de las deudas con proveedores (facturas de compra)"))
            Dim v = EscalarSQL(Nothing, Nothing, "SELECT SUM(haber) - SUM(debe) FROM libro_diario WHERE entidad_id=@p0 AND cuenta_id=@p1", entidad_id, cuenta)
            Return If(v Is Nothing, 0D, CDec(v))
        End Function

        Public Overrides Sub Refresh()
            If id <> 0 Then FillBy(id)
            LimpiarRelacionadas()
        End Sub

        ''' <summary>
        ''' The suppliers whose business name, surname, name or document contains every word of
        ''' the text, and whose file number starts with the one given (when given).
        ''' </summary>
        Public Shared Function FillListByFiltro(ByVal texto As String, ByVal legajo As String, Optional ByVal conn As MySqlConnection = Nothing) As List(Of proveedor)
            Dim palabras = If(texto, "").Split({" "c}, StringSplitOptions.RemoveEmptyEntries).ToList
            Dim sql = "SELECT p.* FROM proveedor p JOIN entidad e ON e.id=p.entidad_id WHERE IFNULL(e.baja,0)=0"
            For i = 0 To palabras.Count - 1
                sql &= " AND CONCAT_WS(' ', p.razon_social, e.apellido, e.nombre, e.nro_documento, e.cuil) LIKE CONCAT('%',@p" & (i + 1) & ",'%')"
            Next
            If If(legajo, "") <> "" Then sql &= " AND p.legajo LIKE CONCAT(@p0,'%')"
            sql &= " ORDER BY p.razon_social, e.apellido, e.nombre LIMIT 500"
            Dim p As New List(Of Object) From {legajo}
            p.AddRange(palabras)
            Return ListaSQL(Of proveedor)(conn, sql, p.ToArray)
        End Function
    End Class
End Namespace
