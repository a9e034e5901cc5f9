Namespace Global.modEntities
    Public Class sucursal
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property nro As Integer
        Public Property empresa_id As Integer
        Public Property entidad_id As Integer

        Private _Empresa As empresa
        Public ReadOnly Property Empresa As empresa
            Get
                Return FilaRelacionada(_Empresa, empresa_id)
            End Get
        End Property
    End Class
End Namespace
