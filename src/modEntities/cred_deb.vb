Namespace Global.modEntities
    ''' <summary>
    ''' Links a credit or debit note's line (cred_deb_linea_id) to the invoice line it credits
    ''' or debits (factura_linea_id), with the reason given.
    ''' </summary>
    Public Class cred_deb
        Inherits EntidadBase

        Public Property id As Integer
        Public Property factura_linea_id As Integer
        Public Property cred_deb_linea_id As Integer
        Public Property observaciones As String = ""

        Private _Factura_linea As factura_linea
        ''' <summary>The invoice line credited or debited.</summary>
        Public ReadOnly Property Factura_linea As factura_linea
            Get
                Return FilaRelacionada(_Factura_linea, factura_linea_id)
            End Get
        End Property

        ''' <summary>Loads the link of a note's line; False when it has none.</summary>
        Public Function FillByCredDebLinea(ByVal cred_deb_linea_id As Integer) As Boolean
            Return CargarSQL(Nothing, "SELECT * FROM cred_deb WHERE cred_deb_linea_id=@p0 ORDER BY id LIMIT 1", cred_deb_linea_id)
        End Function
    End Class
End Namespace
