' Holds the data for one row: account, confirmation, error, card and amount fields, plus a linked
' entidad and factura. Most text fields start as empty strings, so unset values read as "" rather
' than Nothing. The v-prefixed read-only properties return fields of the linked objects.
' v_Convenio instead runs a database lookup through the session connection each time it is read.
Imports modEntities

Friend Class ArchivoRespBco

#Region "Variables"

    Property CuentaConvenio As String = ""
    Property CuentaCredito As String = ""
    Property NombreArchivo As String
    Property DescripcionConvenio As String = ""
    Property Cbu As String = ""
    Property CodigoConfirmacion As String = ""
    Property DescripcionConfirmacion As String = ""
    ''' <summary>
    ''' Confirmation is kept as text whose starting value is "NO", so it is compared as a string and
    ''' not as a Boolean.
    ''' </summary>
    Property Confirmado As String = "NO"
    ''' <summary>
    ''' Nothing for a Date gives the default date 01/01/0001, not a null value.
    ''' </summary>
    Property FechaRendicion As Date = Nothing
    Property ErrorEntidad As String = ""
    Property ErrorPresentacion As String = ""
    Property NroFila As String = ""
    Property Opcional1 As String = ""
    Property Opcional2 As String = ""
    Property FacturaId As String = ""
    Property NroTarjeta As String = ""
    Property Importe As Decimal = 0
    Property EsUnaReversion As Boolean

#End Region


#Region "Objeto Entidad"
    Private _Entidad As entidad

    ''' <summary>
    ''' Reading Me.Entidad creates an empty entidad if none was assigned, so these getters return
    ''' its blank fields instead of failing on Nothing.
    ''' </summary>
    ReadOnly Property vAyN As String
        Get
            Return Me.Entidad.AyN
        End Get
    End Property

    ReadOnly Property vVendedor As String
        Get
            ' The seller name comes from the linked factura, which is created empty on first
            ' access in the same way as Entidad.
            Return Me.Factura.UsuarioNombre
        End Get
    End Property

    ReadOnly Property vNDoc As String
        Get
            Return Me.Entidad.nro_documento
        End Get
    End Property


    ReadOnly Property vCuit As String
        Get
            Return Me.Entidad.cuil
        End Get
    End Property

    ReadOnly Property vTelefono As String
        Get
            Return Me.Entidad.v_telefonosLinea
        End Get
    End Property

    ReadOnly Property v_Convenio As String
        Get
            Dim lc As New cuenta
            ' No cached value: each read with a non-empty account loads a new cuenta, and an empty
            ' account returns "" without any lookup.
            If CuentaConvenio <> "" Then
                lc.FillBycuenta(CuentaConvenio, ClsVariablesSesion.Instancia.getConn)
            Else
                Return ""
            End If
            Return lc.descripcion
        End Get
    End Property

    Public Property Entidad As entidad
        Get
            ' Assigning Nothing to Entidad only clears the field, so the next read creates a new
            ' empty entidad.
            If Me._Entidad Is Nothing Then Me._Entidad = New entidad
            Return Me._Entidad
        End Get
        Set(value As entidad)
            Me._Entidad = value
        End Set
    End Property
#End Region


#Region "Objeto Factura"
    Private _Factura As factura
    Public Property Factura As factura
        Get
            If Me._Factura Is Nothing Then Me._Factura = New factura
            Return Me._Factura
        End Get
        Set(value As factura)
            Me._Factura = value
        End Set
    End Property

#End Region
End Class
