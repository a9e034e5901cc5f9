Namespace Global.modEntities
    ''' <summary>A locality (town) of a province.</summary>
    Public Class localidad
        Inherits EntidadBase

        ''' <summary>
        ''' Primary key; provincia_id refers to a provincia row by this value.
        ''' </summary>
        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property cp As String = ""
        Public Property provincia_id As Integer

        Private _Provincia As provincia
        ''' <summary>
        ''' provincia_id is the stored link and Provincia is a cached object view of it. The getter
        ''' hands the cache and the id to FilaRelacionada and returns its result.
        ''' </summary>
        Public Property Provincia As provincia
            Get
                Return FilaRelacionada(_Provincia, provincia_id)
            End Get
            Set(ByVal value As provincia)
                _Provincia = value
                ' Assigning a province copies its id into provincia_id. Assigning Nothing clears
                ' only the cache, so provincia_id keeps its previous value.
                If value IsNot Nothing Then provincia_id = value.id
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return nombre
        End Function

        Public Shared Function FillListByProvincia(ByVal provincia_id As Integer) As List(Of localidad)
            ' @p0 is bound to provincia_id. The rows come back sorted by name, and Nothing is
            ' passed as the connection.
            Return ListaSQL(Of localidad)(Nothing, "SELECT * FROM localidad WHERE provincia_id=@p0 ORDER BY nombre", provincia_id)
        End Function
    End Class

    ''' <summary>A province (state) of a country.</summary>
    Public Class provincia
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property pais_id As Integer

        Public Overrides Function ToString() As String
            Return nombre
        End Function

        Public Shared Function FillListByPais(ByVal pais_id As Integer) As List(Of provincia)
            ' Same pattern as FillListByProvincia, filtered on pais_id and sorted by nombre.
            Return ListaSQL(Of provincia)(Nothing, "SELECT * FROM provincia WHERE pais_id=@p0 ORDER BY nombre", pais_id)
        End Function
    End Class

    ''' <summary>A country.</summary>
    Public Class pais
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""

        Public Overrides Function ToString() As String
            ' Formatting a country as text gives its name, which is an empty string until one is
            ' set.
            Return nombre
        End Function

    End Class
End Namespace
