''' <summary>
''' Holds one record layout for a bank file as string properties in three groups (header H, detail D
''' and trailer T), each numbered in field order. It inherits from base.ArchivoBanco, and a shared
''' lookup turns a document-type label into a four-digit code that can be stored in D13TipoDoc.
''' </summary>
Public Class ArchivoGalicia
    Inherits base.ArchivoBanco
    ''' <summary>
    ''' Header fields, H1 to H9. Each starts as an empty string, so an unset field is "" rather than
    ''' Nothing.
    ''' </summary>
    Public Property H1TipoRegistro As String = ""
    Public Property H2NroPresentacion As String = ""
    Public Property H3Servicio As String = ""
    Public Property H4FechaGeneracion As String = ""
    Public Property H5IdentificacionArchivo As String = ""
    Public Property H6Origen As String = ""
    Public Property H7ImporteTotal As String = ""
    Public Property H8CantidadRegistros As String = ""
    Public Property H9Libre As String = ""
    ''' <summary>
    ''' Detail fields, D01 to D25, one group per record.
    ''' </summary>
    Public Property D01TipoRegistro As String = ""
    Public Property D02IdentificacionCliente_DNICUIT As String = ""
    Public Property D03cbu As String = ""
    Public Property D04ReferenciaUnivoca_IDFACTURA As String = ""
    Public Property D05FechaPrimerVto As String = ""
    Public Property D06ImportePrimerVto As String = ""
    Public Property D07FechaSegundoVto As String = ""
    Public Property D08ImporteSegundoVto As String = ""
    Public Property D09FechaTercerVto As String = ""
    Public Property D10ImporteTercerVto As String = ""
    Public Property D11MonedaFactura As String = ""
    Public Property D12MotivoRechazo As String = ""
    Public Property D13TipoDoc As String = ""
    Public Property D14NroDoc As String = ""
    Public Property D15NuevaIDCliente As String = ""
    Public Property D16NuevaCbu As String = ""
    Public Property D17ImporteMinimo As String = ""
    Public Property D18FechaProximoVto As String = ""
    Public Property D19IdentificacionCuentaAnterior As String = ""
    Public Property D20MensajeAtm As String = ""
    Public Property D21ConceptoFactura As String = ""
    ''' <summary>
    ''' D22 to D25 have no initializer, so they start as Nothing, unlike every other field, which
    ''' starts as "".
    ''' </summary>
    Public Property D22FechaCobro As String
    Public Property D23ImporteCobrado As String
    Public Property D24FecahAcreditamiento As String
    Public Property D25Libre As String

    ''' <summary>
    ''' Trailer fields, T1 to T9, use the same names and order as the header fields.
    ''' </summary>
    Public Property T1TipoRegistro As String = ""
    Public Property T2NroPresentacion As String = ""
    Public Property T3Servicio As String = ""
    Public Property T4FechaGeneracion As String = ""
    Public Property T5IdentificacionArchivo As String = ""
    Public Property T6Origen As String = ""
    Public Property T7ImporteTotal As String = ""
    Public Property T8CantidadRegistros As String = ""
    Public Property T9Libre As String = ""

    ''' <summary>
    ''' Matches the exact label text and returns a fixed four-character code.
    ''' </summary>
    Public Shared Function GetTipoDocumentoCodigo(tipo As String) As String
        Select Case tipo
            Case "C.U.I.L."
                Return "0086"
            Case "D.N.I."
                Return "0096"
            Case "L.E."
                Return "0089"
            Case "L.C."
                Return "0090"
            Case "Pasaporte"
                Return "0094"
            ' An unknown label, an empty string or Nothing gets the same code as "D.N.I.".
            Case Else
                Return "0096"
        End Select
    End Function


End Class
