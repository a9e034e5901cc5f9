Namespace Global.modEntities
    ''' <summary>A user who works in a branch.</summary>
    Public Class usuario_sucursal
        Inherits EntidadBase

        Public Property id As Integer
        Public Property usuario_id As Integer
        Public Property sucursal_id As Integer

        Private _Usuario As usuario
        Public Property Usuario As usuario
            Get
                Return FilaRelacionada(_Usuario, usuario_id)
            End Get
            Set(ByVal value As usuario)
                _Usuario = value
                ' Keeps usuario_id in step with the assigned user, so both resolve alike;
                ' assigning Nothing clears the key to 0.
                usuario_id = If(value Is Nothing, 0, value.id)
            End Set
        End Property

        Public ReadOnly Property v_ApeyNom As String
            Get
                ' Reads through Usuario, so the name depends on usuario_id resolving to a user
                ' row.
                Return Usuario.ApeyNom
            End Get
        End Property
    End Class
End Namespace
