Namespace Global.modEntities
    ''' <summary>A relation from one entity (origin) to another (destination): spouse, child, guarantor, …</summary>
    Public Class relacion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id_Origen As Integer
        Public Property entidad_id_Destino As Integer
        Public Property relacion As String = ""

        Private _Entidad_Destino As entidad
        Public Property Entidad_Destino As entidad
            Get
                Return FilaRelacionada(_Entidad_Destino, entidad_id_Destino)
            End Get
            Set(ByVal value As entidad)
                _Entidad_Destino = value
                If value IsNot Nothing Then entidad_id_Destino = value.id
            End Set
        End Property

        ''' <summary>The related person's name.</summary>
        Public ReadOnly Property AyN As String
            Get
                Return Entidad_Destino.AyN
            End Get
        End Property

        ''' <summary>The related person's birthday (empty when unknown).</summary>
        Public ReadOnly Property Cumpleanios As String
            Get
                Dim f = Entidad_Destino.fecha_nacimiento
                Return If(f > New Date(1900, 1, 1), f.ToString("dd/MM/yyyy"), "")
            End Get
        End Property

        ''' <summary>The related person's wedding anniversary when it is a customer (empty when unknown).</summary>
        Public ReadOnly Property Aniversario As String
            Get
                If entidad_id_Destino = 0 Then Return ""
                Dim f = Entidad_Destino.Cliente.fecha_casamiento
                Return If(f > New Date(1900, 1, 1), f.ToString("dd/MM/yyyy"), "")
            End Get
        End Property
    End Class
End Namespace
