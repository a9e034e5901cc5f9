Imports System
Public Class ArchivoNaranja

    Public Property CabTipoRegistro() As String = ""
    Public Property CabNroComercio() As String = ""
    Public Property CabSinUso() As String = ""
    Public Property CabFechaPresentacion() As String = ""
    Public Property DetTipoRegistro() As String = ""
    Public Property DetNroTarjeta() As String = ""
    Public Property DetImporte() As String = ""
    Public Property DetFecahAlta() As String = ""
    Public Property DetNroDebitoFACTURAID() As String = ""
    Public Property DetFechaVencimiento() As String = ""
    Public Property DetNroCuota() As String = ""
    Public Property DetNroFactura() As String = ""
    Public Property DetAnoCuota() As String = ""
    Public Property DetDatosAdicionalesFACTURAID() As String = ""
    Public Property DetSinUso() As String = ""
    Public Property PieTipoRegistro() As String = ""
    Public Property PieCantidadRegistros() As String = ""
    Public Property PieMontoTotal() As String = ""
    Public Property PieSinUso1() As String = ""
    Public Property PieSinUso2() As String = ""
End Class
