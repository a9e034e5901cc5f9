Namespace Global.modEntities
    ''' <summary>A hobby or occasion a customer may like (for loyalty campaigns).</summary>
    Public Class hobbie
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        ''' <summary>The day it is celebrated, as text (e.g. "20/07").</summary>
        Public Property fecha_celebracion As String = ""
    End Class
End Namespace
