Namespace Global.modGeografia
    ''' <summary>
    ''' The country → province → locality lists that the address combos cascade through.
    ''' </summary>
    Public Class ClsGeografia
        Inherits ClsMain

        ''' <summary>The provinces of a country, by name.</summary>
        Public Function getProvincias(ByVal pais_id As Integer) As List(Of provincia)
            Return provincia.FillListByPais(pais_id)
        End Function

        ''' <summary>The localities of a province, by name.</summary>
        Public Function getLocalidades(ByVal provincia_id As Integer) As List(Of localidad)
            Return localidad.FillListByProvincia(provincia_id)
        End Function
    End Class
End Namespace
