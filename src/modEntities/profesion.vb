Namespace Global.modEntities
    ''' <summary>A customer's profession (lookup list).</summary>
    Public Class profesion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property profesion As String = ""
    End Class
End Namespace
