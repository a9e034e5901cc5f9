Namespace Global.modEntities
    ''' <summary>A sector of a branch (sales floor, warehouse, reserved goods…); its deposits hang from it.</summary>
    Public Class sector
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property tipo As String = ""
        ''' <summary>
        ''' Resolved through the base helper from sucursal_id, so the branch follows that key.
        ''' </summary>
        Public Property sucursal_id As Integer

        Private _Sucursal As sucursal
        Public ReadOnly Property Sucursal As sucursal
            Get
                Return FilaRelacionada(_Sucursal, sucursal_id)
            End Get
        End Property

        Private _lst_Deposito As List(Of deposito)
        Public Property lst_Deposito As List(Of deposito)
            Get
                ' @p0 binds this sector's id; deposits come sorted by name.
                Return FilasRelacionadas(_lst_Deposito, "SELECT * FROM deposito WHERE sector_id=@p0 ORDER BY nombre", id)
            End Get
            Set(value As List(Of deposito))
                ' Only fills the backing field the getter passes to FilasRelacionadas; nothing is
                ' saved to the database.
                _lst_Deposito = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' A sector shown as text reads as its name, blank by default.
            Return nombre
        End Function
    End Class
End Namespace
