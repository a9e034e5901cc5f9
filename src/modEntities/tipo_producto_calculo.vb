Namespace Global.modEntities
    ''' <summary>A component of a product's price: PRECIO VENTA, MAYORISTA, IVA, COSTO BRUTO, UTILIDAD…</summary>
    Public Class tipo_producto_calculo
        Inherits EntidadBase

        Public Property id As Integer
        Public Property tipo As String = ""
        Public Property descripcion As String = ""
        Public Property orden As Integer
    End Class
End Namespace
