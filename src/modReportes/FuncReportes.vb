Namespace Global.modReportes
    ''' <summary>What the report classes share: the conciliado filter, the period text and totals.</summary>
    Friend Module FuncReportes

        ''' <summary>
        ''' The SQL condition for the conciliado filter on a column: "SI" only reconciled rows, "NO"
        ''' only unreconciled ones, anything else (AMBAS, empty) no condition.
        ''' </summary>
        Public Function FiltroConciliado(ByVal columna As String, ByVal conciliado As String) As String
            Select Case If(conciliado, "").ToUpper
                Case "SI" : Return " AND IFNULL(" & columna & ",0)=1"
                Case "NO" : Return " AND IFNULL(" & columna & ",0)=0"
                Case Else : Return ""
            End Select
        End Function

        Public Function TextoConciliado(ByVal conciliado As String) As String
            Return "Conciliados: " & If(String.IsNullOrEmpty(conciliado), "AMBAS", conciliado.ToUpper)
        End Function

        Public Function TextoPeriodo(ByVal desde As Date, ByVal hasta As Date) As String
            Return "Desde " & desde.ToString("dd/MM/yyyy") & " hasta " & hasta.ToString("dd/MM/yyyy")
        End Function

        ''' <summary>"Total &lt;col&gt;: n" for each of the columns, summed over the table's rows.</summary>
        Public Function Totales(ByVal tabla As DataTable, ByVal ParamArray columnas() As String) As String
            Dim partes As New List(Of String)
            For Each c In columnas
                partes.Add("Total " & c & ": " & Suma(tabla, c).ToString("N2"))
            Next
            Return String.Join("    ", partes)
        End Function

        Public Function Suma(ByVal tabla As DataTable, ByVal columna As String) As Decimal
            Dim s As Decimal = 0
            For Each f As DataRow In tabla.Rows
                If Not f.IsNull(columna) Then s += Convert.ToDecimal(f(columna))
            Next
            Return s
        End Function

        ''' <summary>The ids of the entities of a list (Nothing when the list is Nothing or empty).</summary>
        Public Function Ids(Of T As EntidadBase)(ByVal lista As IEnumerable(Of T)) As List(Of Integer)
            If lista Is Nothing OrElse Not lista.Any Then Return Nothing
            Return lista.Select(Function(e) e.IdFila).ToList
        End Function

        ''' <summary>The account ids of the customers' current accounts: the children of the account in the parameter.</summary>
        Public Function SqlCuentasCorrientes(ByVal parametroMadre As String) As String
            Return "(SELECT cm.id FROM cuenta cm WHERE cm.madre_id = " & parametroMadre & ")"
        End Function

        Public Function CuentaMadreCtasCtes() As Integer
            Return CInt(parametro.GetValor("MADRE_CTAS_CTES", "11410000", "Cuenta madre de las cuentas corrientes"))
        End Function

        Public Function IdCategoriaMayorista() As Integer
            Return CInt(parametro.GetValor("ID CATEGORIA MAYORISTA", "8", "Id de la categoria que corresponde a los mayoristas"))
        End Function

        ''' <summary>
        ''' The condition that the entity in columnaEntidad is a wholesale customer (in the category
        ''' of the given parameter or in one of its children) when mayorista, or is not one
        ''' otherwise. sufijo tells apart the aliases of two such conditions in one query.
        ''' </summary>
        Public Function FiltroMayorista(ByVal columnaEntidad As String, ByVal mayorista As Boolean, ByVal parametroCategoria As String,
                                        Optional ByVal sufijo As String = "") As String
            Dim cc = "ccmy" & sufijo, ca = "camy" & sufijo
            Return " AND " & If(mayorista, "", "NOT ") & "EXISTS (SELECT 1 FROM cliente_cliente_cat " & cc & " " &
                   "LEFT JOIN cliente_categoria " & ca & " ON " & ca & ".id = " & cc & ".cliente_categoria_id WHERE " & cc & ".entidad_id = " & columnaEntidad &
                   " AND (" & cc & ".cliente_categoria_id = " & parametroCategoria & " OR " & ca & ".padre_id = " & parametroCategoria & "))"
        End Function

        ''' <summary>The condition that the entity in columnaEntidad is a customer of one of the categories (a list parameter).</summary>
        Public Function FiltroCategorias(ByVal columnaEntidad As String, ByVal parametroLista As String) As String
            Return " AND EXISTS (SELECT 1 FROM cliente_cliente_cat cccc " &
                   "WHERE cccc.entidad_id = " & columnaEntidad & " AND cccc.cliente_categoria_id IN (" & parametroLista & "))"
        End Function

        ''' <summary>The SQL of an entity's name (surname and name) from the alias of its entidad row.</summary>
        Public Function SqlNombre(ByVal aliasEntidad As String) As String
            Return "TRIM(CONCAT_WS(' ', " & aliasEntidad & ".apellido, " & aliasEntidad & ".nombre))"
        End Function

        ''' <summary>The sign of a sale's amounts: credit notes subtract.</summary>
        Public Function SqlSigno(ByVal aliasFactura As String) As String
            Return "(CASE WHEN " & aliasFactura & ".tipo_factura = 'NOTA DE CREDITO' THEN -1 ELSE 1 END)"
        End Function

        ''' <summary>The sales that count: invoices and credit notes not voided.</summary>
        Public Function SqlFacturasValidas(ByVal aliasFactura As String) As String
            Return aliasFactura & ".tipo_factura IN ('VENTA', 'NOTA DE CREDITO') AND IFNULL(" & aliasFactura & ".anulado, 0) = 0"
        End Function

        ''' <summary>The amount of a sale or pre-sale line: quantity by price (VAT included) less the discount.</summary>
        Public Function SqlImporteLinea(ByVal aliasLinea As String) As String
            Return "(IFNULL(" & aliasLinea & ".cantidad, 0) * IFNULL(" & aliasLinea & ".precio, 0) - IFNULL(" & aliasLinea & ".bonificacion, 0))"
        End Function

        ''' <summary>The amount of a line without the VAT its price includes.</summary>
        Public Function SqlNetoLinea(ByVal aliasLinea As String) As String
            Return "(" & SqlImporteLinea(aliasLinea) & " * 100 / (100 + IFNULL(" & aliasLinea & ".iva, 0)))"
        End Function

        ''' <summary>The condition that a line is not a refinancing (its service is not of that kind).</summary>
        Public Function SqlSinRefinanciacion(ByVal aliasLinea As String) As String
            Return " AND NOT EXISTS (SELECT 1 FROM servicio srf WHERE srf.id = " & aliasLinea & ".servicio_id AND srf.tipo = 'REFINANCIACION')"
        End Function

        ''' <summary>The rows of the query as a DataTable (EntidadBase.TablaSQL).</summary>
        Public Function Tabla(ByVal conn As MySql.Data.MySqlClient.MySqlConnection, ByVal sql As String, ByVal ParamArray p() As Object) As DataTable
            Return EntidadBase.TablaSQL(conn, sql, p)
        End Function

        ''' <summary>
        ''' The importe of a product's price component of that tipo (PRECIO VENTA, COSTO BRUTO, IVA…)
        ''' for the company in the parameter, 0 when it has none.
        ''' </summary>
        Public Function SqlComponente(ByVal columnaProducto As String, ByVal tipo As String, ByVal parametroEmpresa As String) As String
            Return "IFNULL((SELECT pc.importe FROM producto_calculo pc JOIN tipo_producto_calculo tpc ON tpc.id = pc.tipo_producto_calculo_id " &
                   "WHERE pc.producto_id = " & columnaProducto & " AND tpc.tipo = '" & tipo & "' AND pc.empresa_id = " & parametroEmpresa & " LIMIT 1), 0)"
        End Function
    End Module
End Namespace
