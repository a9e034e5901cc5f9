Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' An account of the chart of accounts. Its id is the account number (11410001, …): the
    ''' parameters and payment forms name accounts by it. madre_id is the parent account (the
    ''' current accounts hang from MADRE_CTAS_CTES); acobrar and ingreso are the receivable and the
    ''' income accounts that postings on this one use.
    ''' </summary>
    Public Class cuenta
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""
        Public Property madre_id As Integer
        Public Property moneda_id As Integer
        Public Property acobrar As Integer
        Public Property ingreso As Integer

        Public Function FillBycuenta(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return FillBy(id, conn)
        End Function

        Public Overrides Function ToString() As String
            Return id & " - " & descripcion
        End Function
    End Class
End Namespace
