''' <summary>
''' Plain holder for the three record types marked by the trailing comments. Every field is a string
''' that defaults to empty, so none reads Nothing.
''' </summary>
Public Class ArchivoBcoNacionInteligente

#Region ".: Propiedades :. "

    ''' <summary>
    ''' Unlike ArchivoSuperville, no width, padding or filtering is applied to any field here.
    ''' Values are stored exactly as assigned.
    ''' </summary>
    Public Property EtipoRegistro As String = "" 'Reg1
    Public Property Ecasa1 As String = "" 'Reg1
    Public Property Eproducto1 As String = "" 'Reg1
    Public Property Ecuenta1 As String = "" 'Reg1
    Public Property Emoneda As String = "" 'Reg1
    Public Property Eid1 As String = "" 'Reg1
    Public Property Esec1 As String = "" 'Reg1
    Public Property Efechatop1 As String = "" 'Reg1
    Public Property Ebna1 As String = "" 'Reg1
    Public Property EFiller As String = "" 'Reg1
    Public Property Ctiporeg2 As String = "" 'Reg2
    Public Property Csubctacl2 As String = "" 'Reg2
    Public Property Csistctacl2 As String = "" 'Reg2
    Public Property Cctacl2 As String = "" 'Reg2
    Public Property Cimporte2 As String = "" 'Reg2
    Public Property Cfechavto2 As String = "" 'Reg2
    Public Property Cestado2 As String = "" 'Reg2
    Public Property Cdescrech2 As String = "" 'Reg2
    Public Property Cconcdeb2NroFactura As String = "" 'Reg2
    Public Property CFiller As String = "" 'Reg2
    Public Property Ptiporeg3 As String = "" 'Reg3
    Public Property Ptotdeb3 As String = "" 'Reg3
    Public Property Pcantregd3 As String = "" 'Reg3
    Public Property ptotdebbna3 As String = "" 'Reg3
    Public Property Pcantregbna3 As String = "" 'Reg3
    Public Property PFiller As String = "" 'Reg3

#End Region
End Class
