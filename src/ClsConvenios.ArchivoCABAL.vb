Imports modEntidad
Imports modEntities

Partial Public Class ClsConvenios
    Inherits ClsMain

    ''' <summary>
    ''' Clase Metodo de Pago
    ''' </summary>
    Partial Public Class ArchivoCABAL
        ''' <summary>
        ''' Every field is a string starting empty, never Nothing. This class applies no padding,
        ''' widths or numeric formatting.
        ''' </summary>
        Property IdentificacionSocio As String = ""
        Property NroTarjeta As String = ""
        Property ImporteDebito As String = ""
        Property Filler1 As String = ""
        Property ResumenUsuario As String = ""
        Property FechaPresentacion As String = ""
        Property Filler2 As String = ""
        ''' <summary>
        ''' The default is read from the configuration parameter when each instance is created, so
        ''' each object keeps the value current at its construction.
        ''' </summary>
        Property NroComercio As String = cfg_Configuracion.Param_NRO_COMERCIO_CONVENIO
        Property CodMoneda As String = ""
        Property Filler3 As String = ""
        Property NroCupon As String = ""
        Property Filler4 As String = ""
        Property CodOperacion As String = ""
        Property IdentificacionSocio2 As String = ""
        Property ImporteDebito2 As String = ""
        Property Libre As String = ""
    End Class

    ''' <summary>
    ''' NOMENCLATURA NBCH
    ''' </summary>
    Enum CategoriaNBCH

        ''' <summary>
        ''' SECTOR PRIVADO ACTIVO
        ''' </summary>
        ACTIVO_PR

        ''' <summary>
        ''' ADMINISTRACION PUBLICA
        ''' </summary>
        ACTIVO_AP

        ''' <summary>
        ''' SECTOR PRIVADO PASIVO
        ''' </summary>
        PASIVO

        ''' <summary>
        ''' SEGUNDA CUENTA
        ''' </summary>
        SC

    End Enum

End Class
