Namespace Global.modEntities
    ''' <summary>A customer's state (lookup list; a saved customer takes the first one).</summary>
    Public Class estado
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
    End Class
End Namespace
