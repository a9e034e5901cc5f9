''' <summary>
''' Holds one debit record with every field stored as a String and no defaults, so any unset field,
''' amount included, is Nothing.
''' </summary>
Public Class CompaniaFinanciera

    Public Property IDENTIFICADOR_DEBITO As String
    Public Property CUIL As String
    Public Property NOMBRE_APELLIDO As String
    Public Property NUMERO_DOCUMENTO As String
    Public Property MONTO As String
    Public Property PERIODO_ABONADO As String
    Public Property DEBITADO As String
    Public Property COMENTARIO As String
    Public Property DATO_OPCIONAL As String
    Public Property DATO_OPCIONAL_2 As String

End Class
