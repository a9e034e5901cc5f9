Namespace Global.modEntities
    ''' <summary>A batch of tickets (type T) issued through the fiscal printer in one session.</summary>
    Public Class fiscal_lote
        Inherits EntidadBase

        Public Property id As Integer
        Public Property usuario_id As Integer
        Public Property sucursal_id As Integer
        Public Property fechahora As Date
    End Class
End Namespace
