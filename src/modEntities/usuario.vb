Namespace Global.modEntities
    Public Class usuario
        Inherits EntidadBase

        Public Property id As Integer
        Public Property usuario As String = ""
        Public Property nombre As String = ""
        Public Property apellido As String = ""
        Public Property entidad_id As Integer
        Public Property superusuario As Boolean

        Public ReadOnly Property ApeyNom As String
            Get
                Return (apellido & " " & nombre).Trim
            End Get
        End Property
    End Class
End Namespace
