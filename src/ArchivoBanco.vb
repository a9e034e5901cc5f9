' Maps bank rejection codes to fixed text descriptions and holds the field values for a file made
' of header and detail records. The code lookup is a shared function, so it needs no instance. The
' record class only stores strings, several of them preset to fixed values, and does no
' formatting, padding or validation of its own.
Imports ModTesoreria.ArchivoBcoClass
Imports ModGeografia.Geografia
Imports ModEntidad.Entidades

Public Class ArchivoBanco

#Region "Cargar Pago de Prestamos Masivo Efectivo"


#End Region


    ''' <summary>
    ''' Matching is exact and case-sensitive on the whole string, so "r02" or " R02" fall through to
    ''' the Else text. Nothing matches no listed code either, so any unknown input returns the
    ''' not-found message rather than failing. For example, "R10" gives "FONDOS INSUFICIENTES",
    ''' while "R11" gets "NO SE ENCONTRO EL CODIGO DE ERROR".
    ''' </summary>
    Public Shared Function GetDescripcionRechazo(Codigo As String)
        Select Case Codigo
            Case "R02"
                Return "CUENTA CERRADA / BLOQUEADA / INMOVILIZADA"
            Case "R03"
                Return "CUENTA INEXISTENTE"
            Case "R04"
                Return "NUMERO DE CUENTA INVALIDO"
            Case "R08"
                Return "ORDEN DE NO PAGAR"
            Case "R10"
                Return "FONDOS INSUFICIENTES"
            Case "R13"
                Return "ENTIDAD O DESTINO INEXISTENTE"
            Case "R14"
                Return "IDENTIFICACION DEL CLIENTE EN LA EMPRESA ERRONEA"
            Case "R15"
                Return "BAJA DEL SERVICIO"
            Case "R17"
                Return "ERROR DE FORMATO"
            Case "R19"
                Return "IMPORTE ERRONEO"
            Case "R20"
                Return "MONEDA DISTINTA A LA CUENTA DE DEBITO"
            Case "R23"
                Return "SUCURSAL NO HABILITADA"
            Case "R24"
                Return "TRANSACCION DUPLICADA"
            Case "R26"
                Return "ERROR POR CAMPO MANDATORIO"
            Case "R28"
                Return "RECHAZO PRIMER VENCIMIENTO"
            Case "R29"
                Return "REVERSION YA EFECTUADA"
            Case "R75"
                Return "FECHA INVALIDA"
            Case "R81"
                Return "FUERZA MAYOR"
            Case "R87"
                Return "MONEDA INVALIDA"
            Case "R89"
                Return "ERRORES EN ADHESIONES"
            Case "R91"
                Return "CODIGO DE BANCO INCOMPATIBLE CON MONEDA DE TRANSACCION"
            Case "R95"
                Return "REVERSION RECEPTORA PRESETNADA FUERA DE TERMINO"
            Case Else
                Return "NO SE ENCONTRO EL CODIGO DE ERROR"
        End Select
    End Function
End Class

''' <summary>
''' One instance carries the values for a single header record and a single detail record side by
''' side.
''' </summary>
Public Class ArchivoBcoEntreRios


    ' Registro de Cabezal
    Public Property CabIdRegistro As String = "5"
    ''' <summary>
    ''' Header fields with literal defaults keep those values unless a caller overwrites them. The
    ''' header fields without defaults stay Nothing until they are set.
    ''' </summary>
    Public Property CabCodClaseTransaccion As String = "200"
    Public Property CabNombreEmpresa As String
    Public Property CabInfoDiscrecional As String
    Public Property CabCuitEmpresa As String
    Public Property CabPPD As String = "PPD"
    Public Property CabDescripcionTransaccion As String
    Public Property CabFechaVencimientoPago As String
    Public Property CabFechaCompensacion As String = "000000"
    Public Property CabReservado As String = "000"
    Public Property CabDigitoVerifCuil As String = "0"
    Public Property CabIdEntidadOriginante As String = "00000000"
    Public Property CabNroLote As String

    ' Registro de Detalle
    Public Property DetIdentificadorRegistro As String = "6"
    ''' <summary>
    ''' As in the header, detail fields without a default start as Nothing and must be filled by the
    ''' caller before use.
    ''' </summary>
    Public Property DetCodClaseTransaccion As String = "37"
    Public Property DetCBU As String
    Public Property DetImporte As String
    Public Property DetRefUnivoca As String
    Public Property DetIdentCliente As String
    Public Property DetLibres As String


End Class
