Namespace Global.modCompras
    ''' <summary>
    ''' How the supplier's delivery notes tab behaves: which products and projects it lists,
    ''' whether a purchase invoice is generated from a delivery note, and whether the notes carry
    ''' values (prices and totals shown).
    ''' </summary>
    Public Class Cfg_RemitosProveedor
        Public Enum cfg_tipoDeProducto
            SinFiltro
        End Enum
        Public Enum cfg_proyecto
            SinFiltro
        End Enum
        Public Enum cfg_generarFacturaAPartirDeRemito
            NoGenerarAutomaticamente
        End Enum
        Public Enum cfg_utilizaRemitosValorizados
            [False]
            [True]
        End Enum

        Public Property TipoDeProducto As cfg_tipoDeProducto
        Public Property Proyecto As cfg_proyecto
        Public Property GenerarFacturaAPartirDeRemito As cfg_generarFacturaAPartirDeRemito
        Public Property UtilizaRemitosValorizados As cfg_utilizaRemitosValorizados

        Public Sub New()
        End Sub

        Public Sub New(ByVal tipoDeProducto As cfg_tipoDeProducto, ByVal proyecto As cfg_proyecto,
                       ByVal generarFactura As cfg_generarFacturaAPartirDeRemito, ByVal valorizados As cfg_utilizaRemitosValorizados)
            Me.TipoDeProducto = tipoDeProducto
            Me.Proyecto = proyecto
            Me.GenerarFacturaAPartirDeRemito = generarFactura
            Me.UtilizaRemitosValorizados = valorizados
        End Sub
    End Class
End Namespace
