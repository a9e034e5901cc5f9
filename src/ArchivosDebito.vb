' Three classes hold the field values of output records. The first and last are plain string
' holders grouped by name prefix, and callers must supply already-formatted text. The middle class
' formats in its setters and getters: it strips separators and passes values through CerosAIzq
' with fixed widths and fills. It also reads the company from ClsVariablesSesion.Instancia.Empresa
' on every get, so the session must hold a company before any of those properties are read.
Imports modEntities
Imports modFunciones
Imports modFunciones.FuncUtiles

''' <summary>
''' Every property is a plain auto-property with no formatting, so whatever text a caller assigns is
''' kept unchanged.
''' </summary>
Public Class ArchivoBcoRioDirecto

    ''' <summary>
    ''' This is the only property that starts with a non-empty value; all the others start as "".
    ''' </summary>
    Public Property CabTipoRegistro As String = "10"
    Public Property CabCantidadRegistros As String = ""
    Public Property CabFechaPresentacion As String = ""
    Public Property CabImporteTotal As String = ""

    Public Property DetCbu As String = ""
    Public Property DetFechaVencimiento As String = ""
    Public Property DetFiller As String = ""
    Public Property DetIdentificacionDebito As String = ""
    Public Property DetImporteDebito As String = ""
    Public Property DetNombreAdherente As String = ""
    Public Property DetPartida As String = ""
    Public Property DetReferenciaEmpresa As String = ""
    Public Property DetServicio As String = ""
    Public Property DetTipoRegistro As String = ""
End Class

''' <summary>
''' Formatting is split between the two sides: setters format the stored text at the moment of
''' assignment, while computed getters build their text again on each read from Date, Decimal or
''' session values.
''' </summary>
Public Class ArchivoBcoPatagonia
    Dim _tipoNovedadEncabezado As String
    Public ReadOnly Property tipoNovedadEncabezado As String
        Get
            Return "H"
        End Get
    End Property

    Dim _cuitEmpresa As String
    Public Property cuitEmpresa As String
        Get
            Return _cuitEmpresa
        End Get
        Set(value As String)
            ' Only dashes and spaces are removed here, unlike cuitCliente, which also strips dots.
            ' The result then goes to CerosAIzq with width 11 and fill "0". A Nothing value throws
            ' at the first Replace.
            value = value.Replace("-", "")
            value = value.Replace(" ", "")
            value = CerosAIzq(value, 11, "0", True)
            _cuitEmpresa = value
        End Set
    End Property

    Public ReadOnly Property productoPrestacion As String
        Get
            ' The session company's cuit is compared with one literal on every read, and this same
            ' test picks the branch in OrigenComercial and razonSocial as well.
            If ClsVariablesSesion.Instancia.Empresa.cuit = "30716024578" Then
                Return CerosAIzq("CUOTA", 10, " ", 0)
            Else
                Return CerosAIzq("CUOTA VTA", 10, " ", 0)
            End If
        End Get
    End Property

    Public ReadOnly Property OrigenComercial As String
        Get
            Dim Origen As String
            If ClsVariablesSesion.Instancia.Empresa.cuit = "30716024578" Then
                Origen = "023"
            Else
                Origen = "246"
            End If
            Return Origen
        End Get
    End Property


    Public Property fechaPresentacionDate As Date
    Public ReadOnly Property fechaPresentacion As String
        Get
            ' Day and month go through CerosAIzq with width 2 and year with width 4, giving day,
            ' month, year order. A Date left at Nothing gives day 1, month 1, year 1.
            Dim presDiaDebito As String = CerosAIzq(fechaPresentacionDate.Day, 2, "0", True)
            Dim presMesDebito As String = CerosAIzq(fechaPresentacionDate.Month, 2, "0", True)
            Dim presAnioDebito As String = CerosAIzq(fechaPresentacionDate.Year, 4, "0", True)
            Return presDiaDebito & presMesDebito & presAnioDebito
        End Get
    End Property

    Dim _razonSocial As String
    Public ReadOnly Property razonSocial As String
        Get
            Dim razon As String
            If ClsVariablesSesion.Instancia.Empresa.cuit = "30716024578" Then
                razon = CerosAIzq("PRENSA ALBA", 35, " ", 0).ToUpper
            Else
                ' All spaces are removed from the company name before CerosAIzq with width 35 and
                ' fill " ", and the result is upper-cased afterwards.
                razon = CerosAIzq(ClsVariablesSesion.Instancia.Empresa.razonsocial.Replace(" ", ""), 35, " ", 0).ToUpper
            End If
            Return razon
        End Get
    End Property

    Dim _tipoNovedadCuerpo As String
    Public ReadOnly Property tipoNovedadCuerpo As String
        Get
            Return "D"
        End Get
    End Property

    Dim _cuitCliente As String
    Public Property cuitCliente As String
        Get
            Return _cuitCliente
        End Get
        Set(value As String)
            Dim cuit As String = value
            ' Dashes, dots and spaces are removed before CerosAIzq with width 11 and fill "0".
            ' Assigning Nothing throws at Replace.
            cuit = cuit.Replace("-", "").Replace(".", "").Replace(" ", "")
            cuit = CerosAIzq(cuit, 11, "0", True)
            _cuitCliente = cuit

        End Set
    End Property

    Dim _identificadorClientePagador_EntidadID As String
    Public Property identificadorClientePagador_EntidadID As String
        Get
            Return _identificadorClientePagador_EntidadID
        End Get
        Set(value As String)
            Dim id As String = value
            ' Commas and spaces are dropped, then the text goes through CerosAIzq with width 22
            ' and fill " ", and is upper-cased after that call.
            id = id.Replace(",", "").Replace(" ", "")

            id = CerosAIzq(id, 22, " ", 0).ToUpper
            _identificadorClientePagador_EntidadID = id
        End Set
    End Property

    Public Property FechaVtoDate As Date
    Public ReadOnly Property fechaVto As String
        Get
            Dim vtoDiaDebito As String = CerosAIzq(FechaVtoDate.Day, 2, "0", True)
            Dim vtoMesDebito As String = CerosAIzq(FechaVtoDate.Month, 2, "0", True)
            ' Unlike fechaPresentacion, the year here is an Integer appended as its plain digits
            ' with no CerosAIzq call, so year 1 adds the single character "1".
            Dim vtoAnioDebito As Integer = FechaVtoDate.Year
            Return vtoDiaDebito & vtoMesDebito & vtoAnioDebito
        End Get
    End Property

    Dim _CbuCliente As entidad_cuenta
    Public Property cbuCliente As entidad_cuenta
        Get
            ' Created on first read, so this getter never returns Nothing, even after the
            ' constructor assigns Nothing.
            If _CbuCliente Is Nothing Then _CbuCliente = New entidad_cuenta
            Return _CbuCliente
        End Get
        Set(value As entidad_cuenta)
            _CbuCliente = value
        End Set
    End Property

    Dim _referenciaDebito_FacturaId As String
    Public Property referenciaDebito_FacturaId As String
        Get
            Return _referenciaDebito_FacturaId
        End Get
        Set(value As String)
            Dim ref As String = value
            ' No characters are stripped here; the text goes straight to CerosAIzq with width 15
            ' and fill "0".
            ref = CerosAIzq(ref, 15, "0", True)
            _referenciaDebito_FacturaId = ref
        End Set
    End Property

    Dim _importeDecimal As Decimal
    Public Property importeDecimal As Decimal
        Get
            Return _importeDecimal
        End Get
        Set(value As Decimal)
            _importeDecimal = value
        End Set
    End Property


    Public ReadOnly Property importe As String
        Get
            ' Decimal Math.Round with no mode rounds half to even, so 1234.567 becomes 123456.7
            ' and then 123457, and 1234.565 becomes 123456.5 and then 123456. The digits then go
            ' through CerosAIzq with width 10 and fill "0".
            Dim importeTexto As String = CerosAIzq(CStr(Math.Round((_importeDecimal * 100), 0)).ToString, 10, "0", True)
            Return importeTexto
        End Get
    End Property

    Public ReadOnly Property tipoMoneda As String
        Get
            Return "P"
        End Get
    End Property

    Public ReadOnly Property tipoNovedadPie As String
        Get
            Return "T"
        End Get
    End Property

    Dim _cantidadCasos As String
    ''' <summary>
    ''' Stored exactly as given with no formatting, like importeCasos, so callers must pass the
    ''' final text.
    ''' </summary>
    Public Property cantidadCasos As String
        Get
            Return _cantidadCasos
        End Get
        Set(value As String)
            _cantidadCasos = value
        End Set
    End Property

    Dim _importeCasos As String
    Public Property importeCasos As String
        Get
            Return _importeCasos
        End Get
        Set(value As String)
            _importeCasos = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning through the properties runs the cuit, identifier and reference setters on "", so
    ''' those fields hold CerosAIzq output rather than Nothing.
    ''' </summary>
    Public Sub New()
        Me.cuitEmpresa = ""
        Me.fechaPresentacionDate = Nothing
        Me.cuitCliente = ""
        Me.cbuCliente = Nothing
        Me.identificadorClientePagador_EntidadID = ""
        Me.FechaVtoDate = Nothing
        Me.referenciaDebito_FacturaId = ""
        Me.importeDecimal = 0
        Me.cantidadCasos = ""
        ' The number 0 is assigned to a String property, so the stored value is converted text,
        ' not Nothing.
        Me.importeCasos = 0

    End Sub
End Class

''' <summary>
''' Three groups of string properties, marked by the E, C and P prefixes, start empty and are never
''' formatted here.
''' </summary>
Public Class ArchivoBcoNacionDirecto

    Public Property EIdRegistro As String = ""
    Public Property EIdArchivo As String = ""
    Public Property EDestino As String = ""
    Public Property EOrigen As String = ""
    Public Property EFechaPresentacion As String = ""
    Public Property EHoraPresentacion As String = ""
    Public Property EMoneda As String = ""
    Public Property EPrestacion As String = ""
    Public Property EFiller1 As String = ""
    Public Property EFechaVto As String = ""
    Public Property EFiller2 As String = ""
    Public Property ENombreEmpresa As String = ""
    Public Property ENroLote As String = ""


    Public Property CIdReg As String = ""
    Public Property CFiller1CodTransaccion As String = ""
    Public Property CCbuBco As String = ""
    Public Property CCbuSucursal As String = ""
    Public Property CCbuDigVerif As String = ""
    Public Property CCbuNroCuenta As String = ""
    Public Property CImporte As String = ""
    Public Property CRefDebitoNroFactura As String = ""
    Public Property CRefClienteDniCliente As String = ""
    Public Property CFiller2CodRechazo As String = ""
    Public Property CFechaVto As String = ""
    Public Property CFechaCompensacion As String = ""
    Public Property CFiller3 As String = ""
    Public Property CNombreEmpresa As String = ""
    Public Property CNroLote As String = ""


    Public Property PIDRegistro As String = ""
    Public Property PCantRegistro As String = ""
    Public Property PSumaTotal As String = ""
    Public Property PFiller1 As String = ""
    Public Property PFechaVto As String = ""
    Public Property PFiller2 As String = ""
    Public Property PNombreEmpresa As String = ""
    Public Property PNroLote As String = ""


End Class
