Imports modEntities
Imports modFunciones

''' <summary>
''' Holds the fields of one detail line and the totals line of the debit file as text. Setters
''' normalise their input when a value is assigned. Read-only fields rebuild their text on every
''' read.
''' </summary>
Public Class ArchivoSuperville

    Private _identificadorCliente_EntidadID As String
    Private _referenciaDebito_FacturaId As String
    Private _cantidadRegistrosTotales As String
    Private _cantidadRegistrosMontearios As String

    '******************** CABECERA **********************
    Public Property fechaPresentacionDate As Date = Date.MinValue
    ''' <summary>
    ''' Indica la fecha de presentación (generación) del archivo con el siguiente formato: DIA (2 Caracteres númericos) MES (2 Caracteres númericos) AÑO (4 Caracteres Númericos)
    ''' Ej: 01012018
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property fechaPresentacion As String
        Get
            ' Codificar el día y el mes en 2 caracteres y el año en 4 caracteres
            Dim dia = FuncUtiles.CerosAIzq(Me.fechaPresentacionDate.Day, 2, "0", True)
            Dim mes = FuncUtiles.CerosAIzq(Me.fechaPresentacionDate.Month, 2, "0", True)
            Dim año = FuncUtiles.CerosAIzq(Me.fechaPresentacionDate.Year, 4, "0", True)
            Dim fecha = (dia & mes & año)
            Return fecha
        End Get
    End Property

    ''' <summary>
    ''' Indica el tipo de novedad Detalle del archivo
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property tipoNovedadDetalle As String
        Get
            Return "D"
        End Get
    End Property

    ''' <summary>
    ''' Es la Clave tributaria del Cliente (CUIT). (Sin guiones ni otro carácter especial)
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property cuitEmpresa As String
        Get
            Dim strResultado As String = ""
            ' The value is read from the session on every access, so it follows whichever company
            ' is current. A Nothing cuit fails at Replace.
            strResultado = ClsVariablesSesion.Instancia.Empresa.cuit
            strResultado = strResultado.Replace("-", "")
            strResultado = strResultado.Replace(" ", "")
            ' Only hyphens and spaces are removed. Any other separator is still in the text when
            ' the width 11 call is made.
            strResultado = FuncUtiles.CerosAIzq(strResultado, 11, "0", True)
            Return strResultado
        End Get
    End Property

    ''' <summary>
    ''' Es determinado por el Banco.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property sectorYprestacion As String
        Get
            ' Los primeros tres caracteres numéricos siempre son 001
            Dim sectorFijoCuatroDigitos = "001"
            ' Luego, 10 caracteres ALFABÉTICOS; con el nombre del producto o suscripción: "CUOTA"
            Dim sectorPrestacion = FuncUtiles.CerosAIzq("CUOTA", 10, " ", False)
            ' Three fixed characters plus the product name at width 10. This gives 13 characters
            ' when that width is honoured.
            Return sectorFijoCuatroDigitos & sectorPrestacion
        End Get
    End Property

    ''' <summary>
    ''' Indica la fecha de Vencimiento antes de la cual debe efectivizarse el débito (Pago)
    ''' </summary>
    ''' <returns></returns>
    Public Property FechaVtoDate As Date = Date.MinValue
    Public ReadOnly Property fechaVto As String
        Get
            ' Codificar el día y el mes en 2 caracteres y el año en 4 caracteres
            Dim dia = FuncUtiles.CerosAIzq(Me.FechaVtoDate.Day, 2, "0", True)
            Dim mes = FuncUtiles.CerosAIzq(Me.FechaVtoDate.Month, 2, "0", True)
            ' The year is appended as plain integer text with no width call. For years 1000 to
            ' 9999 that is four digits, so 5 Mar 2018 gives "05032018".
            Dim año = FechaVtoDate.Year
            Dim fecha = (dia & mes & año)
            Return fecha
        End Get
    End Property

    Public Property cbuBloque1 As String = ""
    Public ReadOnly Property camposFijos As String
        Get
            Return "000"
        End Get
    End Property
    Public Property cbuBloque2 As String = ""

    ''' <summary>
    ''' Representar con 22 caracteres la identificación del cliente.
    ''' </summary>
    ''' <returns></returns>
    Public Property identificadorCliente_EntidadID As String
        Set(ByVal value As String)
            ' Commas and spaces are removed before the width 22 call, and the result is uppercased
            ' after it. A Nothing value fails at Replace.
            value = FuncUtiles.CerosAIzq(value.Replace(",", "").Replace(" ", ""), 22, " ", False).ToUpper
            _identificadorCliente_EntidadID = value
        End Set
        Get
            Return _identificadorCliente_EntidadID
        End Get
    End Property

    ''' <summary>
    ''' Se deben informar específicamente que son 8 ceros.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property vtoDebitoOriginal As String
        Get
            Return "00000000"
        End Get
    End Property

    ''' <summary>
    ''' Identifica a la referencia bancaria que debe dar cuenta el pago, sólo numéricos, debe ser 
    ''' comprobante usado en el recibo. (Ejemplo: N° de Factura, Recibo, etc.)
    ''' </summary>
    ''' <returns></returns>
    Public Property referenciaDebito_FacturaId As String
        Set(ByVal value As String)
            ' The value goes to the width 15 call unfiltered, so non-numeric text passes through.
            value = FuncUtiles.CerosAIzq(value, 15, "0", True)
            _referenciaDebito_FacturaId = value
        End Set
        Get
            Return _referenciaDebito_FacturaId
        End Get
    End Property

    ''' <summary>
    ''' Es el Importe de Pago, sin coma decimal y con dos posiciones para los centavos después de el último dígito entero. 
    ''' Sólo se usan ceros en el relleno, No guión descriptivo en caso de Monto Negativo.
    ''' </summary>
    ''' <returns></returns>
    Public Property importeDecimal As Decimal = 0


    ''' <summary>
    ''' Es el Importe de Pago, sin coma decimal y con dos posiciones para los centavos después de el último dígito entero. 
    ''' Sólo se usan ceros en el relleno, No guión descriptivo en caso de Monto Negativo.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property importe As String
        Get
            ' Math.Round on Decimal defaults to round-half-to-even. 1234.56 gives "123456", while
            ' 12.345 becomes 1234.5 and rounds to "1234".
            Dim importeSinCentavos = Math.Round((_importeDecimal * 100), 0).ToString
            Dim resultado = FuncUtiles.CerosAIzq(importeSinCentavos, 10, "0", True)
            resultado = resultado
            Return resultado
        End Get
    End Property

    ''' <summary>
    ''' Corresponde a la Moneda
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property moneda As String
        Get
            Return "80"
        End Get
    End Property

    Public ReadOnly Property fechaSegundoVto As String
        Get
            ' Tomar la fecha de 1er vto
            Dim fechaVto = Me.FechaVtoDate
            ' The second due date is always five days after the first and crosses month and year
            ' ends: 28 Feb 2018 gives "05032018". AddDays throws if the result passes
            ' Date.MaxValue.
            Dim segundoVencimiento = fechaVto.AddDays(5)

            ' Codificar el día y el mes en 2 caracteres y el año en 4 caracteres (DDMMAAAA)
            Dim dia = FuncUtiles.CerosAIzq(segundoVencimiento.Day, 2, "0", True)
            Dim mes = FuncUtiles.CerosAIzq(segundoVencimiento.Month, 2, "0", True)
            ' As in fechaVto, the year has no width call.
            Dim año = segundoVencimiento.Year
            Dim fecha = (dia & mes & año)
            Return fecha
        End Get
    End Property

    Public ReadOnly Property importeSegundoVto As String
        Get
            Dim importeSinCentavos = Math.Round((_importeDecimal * 100), 0).ToString
            Dim resultado = FuncUtiles.CerosAIzq(importeSinCentavos, 10, "0", True)
            ' The value returned is always Me.importe, so both due dates carry the same amount.
            resultado = Me.importe
            Return resultado
        End Get
    End Property

    ''' <summary>
    ''' con ceros si no es requerido.
    ''' dejar a cero si no se requiere
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property fechaImporteTercerVto As String
        Get
            ' 18 equals an 8-character date plus a 10-character amount, the widths used for the
            ' first two due dates.
            Return FuncUtiles.CerosAIzq("", 18, "0", True)
        End Get
    End Property

    Public ReadOnly Property identificadorPagadorNuevo As String
        Get
            Return FuncUtiles.CerosAIzq("", 22, " ", True)
        End Get
    End Property

    ''' <summary>
    ''' Sólo en los archivos de respuesta, a los debitos que han sido rechazados.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property codigoRechazo As String
        Get
            Return FuncUtiles.CerosAIzq("", 3, " ", True)
        End Get
    End Property

    ''' <summary>
    ''' Sólo a archivos de respuesta, a los débitos que han sido rechazados.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property nroOrden As String
        Get
            Return FuncUtiles.CerosAIzq("", 10, "0", True)
        End Get
    End Property

    ''' <summary>
    ''' Extra
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property nroMovimiento As String
        Get
            Return FuncUtiles.CerosAIzq("", 10, "0", True)
        End Get
    End Property

    ''' <summary>
    ''' Completar con Blancos.
    ''' Obligatorio Longitud: 54
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property fillerDetalle As String
        Get
            Return FuncUtiles.CerosAIzq("", 54, " ", True)
        End Get
    End Property

    '******************************* TOTALES *******************************

    ''' <summary>
    ''' Especifica el Tipo de Registro Total del archivo
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property totalesTipoNovedad As String
        Get
            Return "T"
        End Get
    End Property

    ''' <summary>
    ''' Cantidad total de registros ENVIADOS por el Cliente
    ''' </summary>
    ''' <returns></returns>
    Public Property cantidadRegistrosTotales As String
        Set(ByVal value As String)
            value = FuncUtiles.CerosAIzq(value, 10, "0", True)
            _cantidadRegistrosTotales = value
        End Set
        Get
            Return _cantidadRegistrosTotales
        End Get
    End Property

    ''' <summary>
    ''' Es el Total de Registros que llevan importe en pesos.
    ''' </summary>
    ''' <returns></returns>
    Public Property cantidadRegistrosMontearios As String
        Set(ByVal value As String)
            ' This count uses width 7, unlike the width 10 used for cantidadRegistrosTotales.
            value = FuncUtiles.CerosAIzq(value, 7, "0", True)
            _cantidadRegistrosMontearios = value
        End Set
        Get
            Return _cantidadRegistrosMontearios
        End Get
    End Property

    ''' <summary>
    ''' Es el Total de Registros que llevan importe en cero.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property cantidadRegistrosNoMontearios As String
        Get
            ' Always seven zeros, whatever amounts were set on the detail fields.
            Return FuncUtiles.CerosAIzq(0, 7, "0", True)
        End Get
    End Property

    ''' <summary>
    ''' Indica la fecha de Proceso del archivo (Generación) con el siguiente formato:
    ''' DIA (2 Caracteres númericos) MES (2 Caracteres númericos) AÑO (4 Caracteres Númericos)
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property fechaProceso As String
        Get
            ' Codificar el día y el mes en 2 caracteres y el año en 4 caracteres (DDMMAAAA)
            Dim dia = FuncUtiles.CerosAIzq(Me.fechaPresentacionDate.Day, 2, "0", True)
            Dim mes = FuncUtiles.CerosAIzq(Me.fechaPresentacionDate.Month, 2, "0", True)
            Dim año = FuncUtiles.CerosAIzq(Me.fechaPresentacionDate.Year, 4, "0", True)
            ' Built from fechaPresentacionDate with the same steps, so it always equals
            ' fechaPresentacion.
            Dim fecha = (dia & mes & año)

            Return fecha
        End Get
    End Property

    ''' <summary>
    ''' Obligatorio Longitud: 70, de relleno con blancos.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property fillerTotal1 As String
        Get
            Return FuncUtiles.CerosAIzq("", 70, " ", True)
        End Get
    End Property

    ''' <summary>
    ''' Es la Sumatoria de todos los importes informados en cada uno de los registros.
    ''' </summary>
    ''' <returns></returns>
    Public Property sumaImportesRegistrosDecimal As Decimal = 0

    ''' <summary>
    ''' Es la Sumatoria de todos los importes informados en cada uno de los registros.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property sumaImportesRegistros As String
        Get
            ' Nothing here sums the detail amounts; the caller sets sumaImportesRegistrosDecimal.
            ' Rounding and width match importe, so 1500.25 gives "150025" before the width 10
            ' call.
            Dim importeSinCentavos = Math.Round((sumaImportesRegistrosDecimal * 100), 0).ToString
            Dim resultado = FuncUtiles.CerosAIzq(importeSinCentavos, 10, "0", True)
            resultado = resultado
            Return resultado
        End Get
    End Property

    ''' <summary>
    ''' Obligatorio Longitud: 137, de relleno con blancos.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property fillerTotal2 As String
        Get
            Return FuncUtiles.CerosAIzq("", 137, " ", True)
        End Get
    End Property

    ''' <summary>
    ''' Assigning through the setters stores the normalised empty values, so these three getters
    ''' never return Nothing. cantidadRegistrosMontearios is not assigned here and reads Nothing
    ''' until it is set.
    ''' </summary>
    Public Sub New()
        identificadorCliente_EntidadID = ""
        referenciaDebito_FacturaId = ""
        cantidadRegistrosTotales = ""
    End Sub

End Class
