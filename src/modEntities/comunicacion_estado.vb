Namespace Global.modEntities
    ''' <summary>The state of a communication: INICIADA, PROCESANDO, FINALIZADA, …</summary>
    Public Class comunicacion_estado
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property baja As Boolean

        Public ReadOnly Property vDadaDeBaja As Boolean
            Get
                ' Only mirrors baja under another name; there is no setter.
                Return baja
            End Get
        End Property

        Public Overrides Function ToString() As String
            ' Gives nombre, so list controls and string conversions show the state's name.
            Return nombre
        End Function
    End Class
End Namespace
