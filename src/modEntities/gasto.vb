Namespace Global.modEntities
    ''' <summary>
    ''' An expense row with only its id mapped, nothing else.
    ''' </summary>
    Public Class gasto
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
