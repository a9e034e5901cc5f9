''' <summary>
''' Holds one vehicle record as plain get/set properties over private fields, with no validation or
''' logic: an id, a make, a plate, a client id, a code and three trip figures.
''' </summary>
Public Class VehiculoSiut

    ''' <summary>
    ''' Integer fields default to 0 and string fields to Nothing until they are assigned.
    ''' </summary>
    Private _id As Integer
    Private _marca As String
    Private _chapa As String
    ''' <summary>
    ''' Links the vehicle to a client only by numeric id; nothing here checks that such a client
    ''' exists.
    ''' </summary>
    Private _cliente_id As Integer
    Private _codigo As String
    ''' <summary>
    ''' The distance and both speeds are kept as strings, so units, formatting and parsing are left
    ''' to the code that reads or writes them, and empty or non-numeric text is accepted as it is.
    ''' </summary>
    Private _distancia_conducida As String
    Private _velocidad_promedio As String
    Private _velocidad_maxima As String

    Public Property id() As Integer
        Get
            Return _id
        End Get
        Set(value As Integer)
            _id = value
        End Set
    End Property

    Public Property marca() As String
        Get
            Return _marca
        End Get
        Set(value As String)
            _marca = value
        End Set
    End Property

    Public Property chapa() As String
        Get
            Return _chapa
        End Get
        Set(value As String)
            _chapa = value
        End Set
    End Property

    Public Property cliente_id() As Integer
        Get
            Return _cliente_id
        End Get
        Set(value As Integer)
            _cliente_id = value
        End Set
    End Property

    Public Property codigo() As String
        Get
            Return _codigo
        End Get
        Set(value As String)
            _codigo = value
        End Set
    End Property

    Public Property distancia_conducida() As String
        Get
            Return _distancia_conducida
        End Get
        Set(value As String)
            _distancia_conducida = value
        End Set
    End Property

    Public Property velocidad_promedio() As String
        Get
            Return _velocidad_promedio
        End Get
        Set(value As String)
            _velocidad_promedio = value
        End Set
    End Property

    Public Property velocidad_maxima() As String
        Get
            Return _velocidad_maxima
        End Get
        Set(value As String)
            _velocidad_maxima = value
        End Set
    End Property
End Class
