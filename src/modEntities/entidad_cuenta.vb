Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A bank account of an entity, by its CBU (22 digits: bank 1-3, branch 4-7, check 8,
    ''' account 9-21, check 22).
    ''' </summary>
    Public Class entidad_cuenta
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property cbu As String = ""
        Public Property cuit As String = ""
        Public Property titular As String = ""
        ''' <summary>CAJA DE AHORRO or CUENTA CORRIENTE.</summary>
        Public Property tipo As String = ""
        Public Property descripcion As String = ""

        Private Function Parte(ByVal desde As Integer, ByVal largo As Integer) As String
            Dim c = If(cbu, "").Trim
            If c.Length < desde Then Return ""
            Return Mid(c, desde, largo)
        End Function

        ''' <summary>The bank code (CBU digits 1-3).</summary>
        Public ReadOnly Property v_cbuBanco As String
            Get
                Return Parte(1, 3)
            End Get
        End Property

        ''' <summary>The branch code (CBU digits 4-7).</summary>
        Public ReadOnly Property v_cbuSucursal As String
            Get
                Return Parte(4, 4)
            End Get
        End Property

        ''' <summary>The account block (CBU digits 9-21).</summary>
        Public ReadOnly Property v_cbuCuenta As String
            Get
                Return Parte(9, 13)
            End Get
        End Property

        ''' <summary>The account number: the last 11 digits of the account block.</summary>
        Public ReadOnly Property v_cbuCuentaNro As String
            Get
                Dim c = v_cbuCuenta
                Return If(c.Length > 11, c.Substring(c.Length - 11), c)
            End Get
        End Property

        ''' <summary>The account type code of the debit files: 3 current account, 4 savings account.</summary>
        Public ReadOnly Property v_cbuTipoCuenta As String
            Get
                Return If(UCase(If(tipo, "")).Contains("CORRIENTE"), "3", "4")
            End Get
        End Property

        ''' <summary>The account number as the Macro debit file takes it (the account block).</summary>
        Public ReadOnly Property v_cbuNroCuentaMacro As String
            Get
                Return v_cbuCuenta
            End Get
        End Property

        ''' <summary>The CBU as the Galicia debit file takes it (all 22 digits).</summary>
        Public ReadOnly Property v_cbuGalicia As String
            Get
                Return If(cbu, "").Trim
            End Get
        End Property

        Public Shared Function FillByCBU(ByVal cbu As String) As entidad_cuenta
            Dim l = ListaSQL(Of entidad_cuenta)(Nothing, "SELECT * FROM entidad_cuenta WHERE cbu=@p0 ORDER BY id LIMIT 1", If(cbu, "").Trim)
            Return If(l.Count > 0, l(0), New entidad_cuenta)
        End Function

        Public Shared Function FillListByEntidadIds(ByVal ids As IEnumerable(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of entidad_cuenta)
            Return ListaSQL(Of entidad_cuenta)(conn, "SELECT * FROM entidad_cuenta WHERE entidad_id IN (@p0) ORDER BY id", ids.ToList)
        End Function
    End Class
End Namespace
