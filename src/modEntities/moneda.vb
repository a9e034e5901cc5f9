Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>A currency; cotizacion is the pesos one unit is worth (moneda 1 is the peso).</summary>
    Public Class moneda
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property simbolo As String = ""
        Public Property cotizacion As Decimal = 1

        Public Sub New()
        End Sub

        ''' <summary>The currency with that id.</summary>
        Public Sub New(ByVal id As Integer)
            FillBy(id)
        End Sub

        Public Function FillBymoneda(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return FillBy(id, conn)
        End Function

        ''' <summary>Converts an amount in pesos to this currency.</summary>
        Public Function CotizarDePeso(ByVal importe As Decimal) As Decimal
            If id <= 1 OrElse cotizacion = 0 Then Return importe
            Return importe / cotizacion
        End Function

        ''' <summary>Converts an amount in this currency to pesos.</summary>
        Public Function CotizarAPeso(ByVal importe As Decimal) As Decimal
            If id <= 1 OrElse cotizacion = 0 Then Return importe
            Return importe * cotizacion
        End Function
    End Class
End Namespace
