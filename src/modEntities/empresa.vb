Namespace Global.modEntities
    ''' <summary>
    ''' Company data held as plain columns; each string property starts as an empty string, not
    ''' Nothing.
    ''' </summary>
    Public Class empresa
        Inherits EntidadBase

        Public Property id As Integer
        Public Property razonsocial As String = ""
        Public Property cuit As String = ""
        Public Property marca As String = ""
        Public Property condicion_iva As String = ""
    End Class
End Namespace
