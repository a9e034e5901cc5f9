Namespace Global.modEntities
    ''' <summary>Stock's part of log: the price import sets the user row of the entry.</summary>
    Partial Public Class log
        Private _Usuario As usuario
        ''' <summary>The user of the entry (usuario_id follows it).</summary>
        Public Property Usuario As usuario
            Get
                Return FilaRelacionada(_Usuario, usuario_id)
            End Get
            Set(ByVal value As usuario)
                _Usuario = value
                If value IsNot Nothing Then usuario_id = value.id
            End Set
        End Property
    End Class
End Namespace
