Namespace Global.modEntities
    ''' <summary>A material (gold, silver, steel…) whose cost goes into the cost of the units made of it.</summary>
    Public Class material
        Inherits EntidadBase

        Public Property id As Integer
        Public Property material As String = ""

        Private _lst_MaterialUtilidad As List(Of material_utilidad)
        ''' <summary>The margins of the material.</summary>
        Public Property lst_MaterialUtilidad As List(Of material_utilidad)
            Get
                Return FilasRelacionadas(_lst_MaterialUtilidad, "SELECT * FROM material_utilidad WHERE material_id=@p0 ORDER BY id", id)
            End Get
            Set(value As List(Of material_utilidad))
                _lst_MaterialUtilidad = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return material
        End Function
    End Class
End Namespace
