Namespace Global.modEntities
    ''' <summary>
    ''' A role that users have (usuario_rol) and that holds permissions (rol_permiso). Its
    ''' adicionales tune it: PERMISOS names a group of screens it opens (FACTURA, NC, VENDEDOR…),
    ''' es_vendedor = "1" marks salespeople, and filtrar_categoria_cliente lists the ids of the
    ''' customer categories (comma separated) that the role is restricted to.
    ''' </summary>
    Public Class rol
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""

        ''' <summary>The customer categories named by filtrar_categoria_cliente (the shared list's objects).</summary>
        Public ReadOnly Property vLstClienteCategoria As List(Of cliente_categoria)
            Get
                Dim ids = getAdicional("filtrar_categoria_cliente").Split(","c).Select(Function(s) s.Trim).Where(Function(s) IsNumeric(s)).Select(Function(s) CInt(s)).ToList
                Return ClsEnumerados.Instancia.lstClienteCategoria.FindAll(Function(c) ids.Contains(c.id))
            End Get
        End Property

        ''' <summary>
        ''' As the base, but a customer's categories (valor, comma separated) fit filtrar_categoria_cliente
        ''' when one of them is among the role's.
        ''' </summary>
        Public Shadows Function hasAdicional(ByVal nombre As String, Optional ByVal valor As String = Nothing) As Boolean
            If nombre <> "filtrar_categoria_cliente" OrElse valor Is Nothing OrElse Not MyBase.hasAdicional(nombre) Then Return MyBase.hasAdicional(nombre, valor)
            Return getAdicional(nombre).Split(","c).Select(Function(s) s.Trim).Intersect(valor.Split(","c).Select(Function(s) s.Trim)).Any
        End Function
    End Class
End Namespace
