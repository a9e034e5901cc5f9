Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A price component of a product for a company (its tipo_producto_calculo: PRECIO VENTA,
    ''' MAYORISTA, IVA, COSTO BRUTO, UTILIDAD…); one row per product, tipo and company, kept since
    ''' fechahora. The rows it replaces go to producto_calculo_historico.
    ''' </summary>
    Public Class producto_calculo
        Inherits EntidadBase

        Public Property id As Integer
        Public Property producto_id As Integer
        Public Property tipo_producto_calculo_id As Integer
        Public Property importe As Decimal
        Public Property empresa_id As Integer
        Public Property moneda_id As Integer
        Public Property fechahora As Date = ClsMain.FechaHora

        Private _Tipo_producto_calculo As tipo_producto_calculo
        Public ReadOnly Property Tipo_producto_calculo As tipo_producto_calculo
            Get
                Return FilaRelacionada(_Tipo_producto_calculo, tipo_producto_calculo_id)
            End Get
        End Property

        ''' <summary>Deletes the component of this product and tipo for the row's company (empresa_id).</summary>
        Public Overrides Sub Delete(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            EjecutarSQL(conn, trn, "DELETE FROM producto_calculo WHERE producto_id=@p0 AND tipo_producto_calculo_id=@p1 AND empresa_id=@p2",
                        producto_id, tipo_producto_calculo_id, empresa_id)
        End Sub

        Private Shared Function EmpresaSesion() As Integer
            Return ClsVariablesSesion.Instancia.Sucursal.empresa_id
        End Function

        ''' <summary>The components of the product for the session's company (of one currency when moneda_id is above 0).</summary>
        Public Shared Function FillListByProductoEmpresaSesion(ByVal producto_id As Integer, Optional ByVal conn As MySqlConnection = Nothing,
                                                               Optional ByVal moneda_id As Integer = 0) As List(Of producto_calculo)
            Return ListaSQL(Of producto_calculo)(conn, "SELECT * FROM producto_calculo WHERE producto_id=@p0 AND empresa_id=@p1 AND (@p2=0 OR moneda_id=@p2) ORDER BY id",
                                                 producto_id, EmpresaSesion, moneda_id)
        End Function

        ''' <summary>
        ''' The components of the products for a company (the session's when 0), of one tipo when
        ''' tipo_producto_calculo_id (or tipo) is given, in force at fecha when it is given.
        ''' </summary>
        Public Shared Function FillListByProductoIds(ByVal productoIds As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing,
                                                     Optional ByVal empresa_id As Integer = 0, Optional ByVal tipo_producto_calculo_id As Integer = 0,
                                                     Optional ByVal tipo As tipo_producto_calculo = Nothing, Optional ByVal fecha As Date = Nothing) As List(Of producto_calculo)
            If empresa_id = 0 Then empresa_id = EmpresaSesion()
            If tipo IsNot Nothing AndAlso tipo_producto_calculo_id = 0 Then tipo_producto_calculo_id = tipo.id
            Return ListaSQL(Of producto_calculo)(conn, "SELECT * FROM producto_calculo WHERE producto_id IN (@p0) AND empresa_id=@p1 AND (@p2=0 OR tipo_producto_calculo_id=@p2) " &
                                                 "AND (@p3 IS NULL OR fechahora<=@p3) ORDER BY producto_id, id",
                                                 productoIds, empresa_id, tipo_producto_calculo_id, If(fecha = Date.MinValue, Nothing, CObj(fecha)))
        End Function
    End Class
End Namespace
