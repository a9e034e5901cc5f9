Namespace Global.modEntities
    ''' <summary>A place where stock units stay; it belongs to a sector of a branch.</summary>
    Public Class deposito
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property descripcion As String = ""
        Public Property sector_id As Integer
        Public Property nro_deposito As String = ""

        Private _Sector As sector
        Public ReadOnly Property Sector As sector
            Get
                Return FilaRelacionada(_Sector, sector_id)
            End Get
        End Property

        ''' <summary>The entities (sellers, customers) tied to the deposit.</summary>
        Private _lst_DepositoEntidad As List(Of deposito_entidad)
        Public Property lst_DepositoEntidad As List(Of deposito_entidad)
            Get
                Return FilasRelacionadas(_lst_DepositoEntidad, "SELECT * FROM deposito_entidad WHERE deposito_id=@p0", id)
            End Get
            Set(value As List(Of deposito_entidad))
                _lst_DepositoEntidad = value
            End Set
        End Property

        ''' <summary>"nombre - descripcion", or the name alone.</summary>
        Public ReadOnly Property v_NombreDesc As String
            Get
                Return If(String.IsNullOrEmpty(descripcion), nombre, nombre & " - " & descripcion)
            End Get
        End Property

        ''' <summary>The deposit and the branch its sector belongs to.</summary>
        Public ReadOnly Property vDepositoSucursal As String
            Get
                If sector_id = 0 Then Return nombre
                Return nombre & " (" & Sector.Sucursal.nombre & ")"
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return nombre
        End Function
    End Class
End Namespace
