Namespace Global.modEntities
    ''' <summary>A customer's occupation (lookup list).</summary>
    Public Class ocupacion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property ocupacion As String = ""
    End Class
End Namespace
