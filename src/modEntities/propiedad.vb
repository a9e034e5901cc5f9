Namespace Global.modEntities
    ''' <summary>
    ''' A property of the products of a rubro (size, colour…). tipo SELECCION/MULTIPLE takes its
    ''' values from propiedad_valor, other types are free text; pertenece says whether it describes
    ''' the product (PRODUCTO) or each unit (PRODUCTO_STK); codifica puts its value code into the
    ''' barcode, in orden.
    ''' </summary>
    Public Class propiedad
        Inherits EntidadBase

        Public Property id As Integer
        Public Property rubro_id As Integer
        Public Property nombre As String = ""
        Public Property tipo As String = ""
        Public Property pertenece As String = "PRODUCTO"
        Public Property codifica As Boolean
        Public Property orden As Integer

        Private _lst_PropiedadValor As List(Of propiedad_valor)
        Public Property lst_PropiedadValor As List(Of propiedad_valor)
            Get
                Return FilasRelacionadas(_lst_PropiedadValor, "SELECT * FROM propiedad_valor WHERE propiedad_id=@p0 ORDER BY nombre", id)
            End Get
            Set(value As List(Of propiedad_valor))
                _lst_PropiedadValor = value
            End Set
        End Property

        Private _lst_propiedad_valor_remove As List(Of propiedad_valor)
        ''' <summary>The values taken off the property in the editor, deleted when it is saved.</summary>
        Public Property lst_propiedad_valor_remove As List(Of propiedad_valor)
            Get
                If _lst_propiedad_valor_remove Is Nothing Then _lst_propiedad_valor_remove = New List(Of propiedad_valor)
                Return _lst_propiedad_valor_remove
            End Get
            Set(value As List(Of propiedad_valor))
                _lst_propiedad_valor_remove = value
            End Set
        End Property

        Private _lst_PropiedadProducto As List(Of propiedad_producto)
        ''' <summary>The product values of the property.</summary>
        Public Property lst_PropiedadProducto As List(Of propiedad_producto)
            Get
                Return FilasRelacionadas(_lst_PropiedadProducto, "SELECT pp.* FROM propiedad_producto pp JOIN propiedad_valor pv ON pv.id=pp.propiedad_valor_id WHERE pv.propiedad_id=@p0", id)
            End Get
            Set(value As List(Of propiedad_producto))
                _lst_PropiedadProducto = value
            End Set
        End Property

        Private _lst_PropiedadProducto_stk As List(Of propiedad_producto_stk)
        ''' <summary>The unit values of the property.</summary>
        Public Property lst_PropiedadProducto_stk As List(Of propiedad_producto_stk)
            Get
                Return FilasRelacionadas(_lst_PropiedadProducto_stk, "SELECT * FROM propiedad_producto_stk WHERE propiedad_id=@p0", id)
            End Get
            Set(value As List(Of propiedad_producto_stk))
                _lst_PropiedadProducto_stk = value
            End Set
        End Property

        ''' <summary>The id that the next propiedad_valor will take.</summary>
        Public ReadOnly Property LastIDPropiedadValor As Integer
            Get
                Return CInt(If(EscalarSQL(Nothing, Nothing, "SELECT MAX(id) FROM propiedad_valor"), 0)) + 1
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return nombre
        End Function
    End Class
End Namespace
