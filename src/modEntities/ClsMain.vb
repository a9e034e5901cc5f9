Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' Base of the Cls* classes: they write through the session's connection and transaction.
    ''' </summary>
    Public Class ClsMain

        Public Function getConn() As MySqlConnection
            Return ClsVariablesSesion.Instancia.getConn
        End Function

        Public Function gettrn() As MySqlTransaction
            Return ClsVariablesSesion.Instancia.getTrn
        End Function

        Public Function IniciarTrn() As MySqlTransaction
            Return ClsVariablesSesion.Instancia.IniciarTrn
        End Function

        Public Shared Function FechaHoy() As Date
            Return Date.Today
        End Function

        Public Shared Function FechaHora() As Date
            Return Date.Now
        End Function

        ''' <summary>The first day of the month of the date (of today when none is given).</summary>
        Public Function FirstDay(Optional ByVal fecha As Date = Nothing) As Date
            If fecha = Date.MinValue Then fecha = FechaHoy()
            Return New Date(fecha.Year, fecha.Month, 1)
        End Function
    End Class
End Namespace
