Namespace Global.modEntities
    ''' <summary>A value a property may take; codigo is its part of the barcode.</summary>
    Public Class propiedad_valor
        Inherits EntidadBase

        Public Property id As Integer
        Public Property propiedad_id As Integer
        Public Property nombre As String = ""
        Public Property codigo As String = ""

        Private _Propiedad As propiedad
        Public ReadOnly Property Propiedad As propiedad
            Get
                ' The owning property is looked up from propiedad_id through FilaRelacionada,
                ' which is handed the backing field _Propiedad.
                Return FilaRelacionada(_Propiedad, propiedad_id)
            End Get
        End Property

        ''' <summary>
        ''' Gives the owning property's name as plain text; it reads through Propiedad, so it
        ''' follows propiedad_id.
        ''' </summary>
        Public ReadOnly Property v_PropiedadNombre As String
            Get
                Return Propiedad.nombre
            End Get
        End Property

        ''' <summary>
        ''' The value shows as its nombre wherever it is turned into text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return nombre
        End Function
    End Class
End Namespace
