Namespace Global.modEntities
    ''' <summary>The lookup lists, each loaded from its table on first use.</summary>
    Public Class ClsEnumerados
        Private Shared _instancia As ClsEnumerados
        Public Shared Property Instancia As ClsEnumerados
            Get
                If _instancia Is Nothing Then _instancia = New ClsEnumerados
                Return _instancia
            End Get
            Set(ByVal value As ClsEnumerados)
                _instancia = value
            End Set
        End Property

        ''' <summary>What a user may do with a deposit's stock.</summary>
        Public Enum PermisoDeposito
            Ninguno = 0
            ParaStockLeer = 1
            SoloLecturaEscritura = 2
            Todos = 3
        End Enum

        ''' <summary>Who may see and change a parametro.</summary>
        Public Enum Acceso
            Sistema = 0
            Administrador = 1
            Usuario = 2
            Interno = 3
        End Enum
    End Class
End Namespace
