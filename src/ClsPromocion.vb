' Keeps the promocion, marketing and related entities being edited, saves them through the
' connection and transaction inherited from ClsMain, and answers lookups. Marketing searches
' filter the shared cache in ClsEnumerados.Instancia, and marketing saves keep both lst_marketing
' and that cache in step. Promotion lines for a product include those attached to its rubro and
' each ancestor rubro, found by walking parent links recursively into the shared lst_Rubros_Padres
' field. ControlarPorcentaje checks a discount against a configured maximum and shows a message
' when it is exceeded.
Imports modEntities

Public Class ClsPromocion
    Inherits ClsMain

    ''' <summary>
    ''' Comma-separated rubro ids built by FindPromociones, e.g. "12,5", and passed to
    ''' promocion_linea.FillListByRubro.
    ''' </summary>
    Private list_rubro_id As String
    Private _Cuenta As cuenta
    Private _Marketing As marketing
    Private _Promocion As promocion
    Private _Producto As producto
    Private _Entidad As entidad
    Private _Promocion_linea As promocion_linea
    ''' <summary>
    ''' Each lazy getter in this class never returns Nothing: assigning Nothing only makes the next
    ''' read create a new empty instance.
    ''' </summary>
    Public Property Cuenta As cuenta
        Get
            If _Cuenta Is Nothing Then
                _Cuenta = New cuenta
            End If
            Return _Cuenta
        End Get
        Set(value As cuenta)
            _Cuenta = value
        End Set
    End Property
    Public Property Marketing As marketing
        Get
            If _Marketing Is Nothing Then
                _Marketing = New marketing
            End If
            Return _Marketing
        End Get
        Set(value As marketing)
            _Marketing = value
        End Set
    End Property
    Public Property Promocion As promocion
        Get
            If _Promocion Is Nothing Then
                _Promocion = New promocion
            End If
            Return _Promocion
        End Get
        Set(value As promocion)
            _Promocion = value
        End Set
    End Property
    Public Property Producto As producto
        Get
            If _Producto Is Nothing Then
                _Producto = New producto
            End If
            Return _Producto
        End Get
        Set(value As producto)
            _Producto = value
        End Set
    End Property
    Public Property Entidad As entidad
        Get
            If _Entidad Is Nothing Then
                _Entidad = New entidad
            End If
            Return _Entidad
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property
    Public Property Promocion_linea As promocion_linea
        Get
            If _Promocion_linea Is Nothing Then
                _Promocion_linea = New promocion_linea
            End If
            Return _Promocion_linea
        End Get
        Set(value As promocion_linea)
            _Promocion_linea = value
        End Set
    End Property

    Private _lst_marketing As List(Of marketing)
    Public Property lst_marketing As List(Of marketing)
        Get
            If _lst_marketing Is Nothing Then
                _lst_marketing = New List(Of marketing)
            End If
            Return _lst_marketing
        End Get
        Set(value As List(Of marketing))
            _lst_marketing = value
        End Set
    End Property


    Private _lst_Rubros As List(Of rubro)
    ''' <summary>
    ''' The getter always returns the shared rubro list from ClsEnumerados.Instancia, which
    ''' getArbolRubros walks.
    ''' </summary>
    Public Property lst_Rubros As List(Of rubro)
        Get
            Return ClsEnumerados.Instancia.lst_Rubro
        End Get
        Set(value As List(Of rubro))
            _lst_Rubros = value
        End Set
    End Property

    Private _lst_Rubros_Padres As List(Of rubro)
    ''' <summary>
    ''' Holds a rubro followed by its ancestors up to the root, rebuilt and cleared by every
    ''' listarRubrosPadres call.
    ''' </summary>
    Public Property lst_Rubros_Padres As List(Of rubro)
        Get
            If _lst_Rubros_Padres Is Nothing Then
                _lst_Rubros_Padres = New List(Of rubro)
            End If
            Return _lst_Rubros_Padres
        End Get
        Set(value As List(Of rubro))
            _lst_Rubros_Padres = value
        End Set
    End Property

    Private _lst_Promociones As List(Of promocion)
    Public Property lst_Promociones As List(Of promocion)
        Get
            If _lst_Promociones Is Nothing Then
                _lst_Promociones = New List(Of promocion)
            End If
            Return _lst_Promociones
        End Get
        Set(value As List(Of promocion))
            _lst_Promociones = value
        End Set
    End Property
    ''' <summary>
    ''' The promotion is saved before its lines so that Promocion.id is known. Lines marked "D" are
    ''' deleted when that id is not 0; every other line gets the id and is inserted or updated. No
    ''' transaction is started or ended here.
    ''' </summary>
    Public Sub PersistirPromocion()
        Promocion.InsertUpdate(getConn, gettrn)
        For Each linea In Promocion.lstPromocionLinea
            If linea.EstadoFila = "D" And Promocion.id <> 0 Then
                linea.Delete(getConn, gettrn)
            Else
                linea.promocion_id = Promocion.id
                linea.InsertUpdate(getConn, gettrn)
            End If
        Next
    End Sub
    Public Sub Persistir_marketing()

        ' Id 0 means new: Insert returns the id, which is stored back. An id above 0 is deleted
        ' when marked "D", otherwise updated; a negative id does nothing.
        With Marketing
            If .id = 0 Then
                .id = Marketing.Insert(getConn, gettrn)
                ' After an unfiltered Find_marketing, lst_marketing is the cache list itself; this
                ' check keeps the entry from being added to it twice.
                If lst_marketing IsNot ClsEnumerados.Instancia.lst_marketing Then lst_marketing.Add(Marketing)
                ClsEnumerados.Instancia.lst_marketing.Add(Marketing)
            ElseIf .id > 0 Then
                If .EstadoFila = "D" Then
                    Marketing.Delete(getConn, gettrn)
                    lst_marketing.Remove(Marketing)
                    ClsEnumerados.Instancia.lst_marketing.Remove(Marketing)

                Else
                    Marketing.Update(getConn, gettrn)
                    ClsEnumerados.Instancia.lst_marketing.Find(Function(x) x.id = Marketing.id).fecha = Marketing.fecha
                    ClsEnumerados.Instancia.lst_marketing.Find(Function(x) x.id = Marketing.id).descripcion = Marketing.descripcion

                End If

            End If
        End With

    End Sub

    ''' <summary>
    ''' Filters the cache only, with no query. desc matches case-insensitively anywhere in
    ''' descripcion; with fecha_flag, fechadesde &lt;= fecha &lt;= fechahasta, both ends inclusive.
    ''' Example: desc "prom" without fecha_flag keeps "Promo verano" whatever its date.
    ''' </summary>
    Public Sub Find_marketing(ByVal desc As String, ByVal fecha_flag As Boolean, Optional ByVal fechadesde As Date = Nothing, Optional ByVal fechahasta As Date = Nothing)

        lst_marketing = Nothing
        If desc <> "" And fecha_flag Then


            lst_marketing = ClsEnumerados.Instancia.lst_marketing.Where(Function(t) t.descripcion.ToLower.Contains(desc.ToLower) And fechadesde <= t.fecha And t.fecha <= fechahasta).ToList
        Else
            If desc = "" And fecha_flag Then


                lst_marketing = ClsEnumerados.Instancia.lst_marketing.Where(Function(t) fechadesde <= t.fecha And t.fecha <= fechahasta).ToList
            Else
                If desc <> "" And Not fecha_flag Then


                    lst_marketing = ClsEnumerados.Instancia.lst_marketing.Where(Function(t) t.descripcion.ToLower.Contains(desc.ToLower)).ToList
                Else

                    ' No filter: lst_marketing becomes the cache list itself, not a copy.
                    lst_marketing = ClsEnumerados.Instancia.lst_marketing


                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Returns the first product FillListByFilter finds for Cod, or Nothing when it finds none.
    ''' </summary>
    Public Function FindProducto(ByVal Cod As String) As producto
        Dim lst_prod As New List(Of producto)

        lst_prod = producto.FillListByFilter(getConn, "", Cod, "", 0, "", Nothing, "", 0, 0, False, 0, False, False, Nothing, Date.MinValue, False, Nothing, Date.MinValue, "", 0, "", False, Nothing, Nothing, 0)
        If lst_prod.Count > 0 Then
            Return lst_prod(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Depth-first: each child of Id is followed by its own subtree, and DescripcionModif holds the
    ''' ancestor path. Example: with Separador "", child "Bebidas" and grandchild "Gaseosas" give
    ''' "Bebidas", then "Bebidas -&gt; Gaseosas".
    ''' </summary>
    Public Function getArbolRubros(ByVal Id As Integer, ByVal Separador As String) As List(Of rubro)

        Dim lst_Rubros As New List(Of rubro)

        For Each r In Me.lst_Rubros.Where(Function(x) x.rubro_padre_id = Id).ToList

            r.DescripcionModif = Separador & r.descripcion
            lst_Rubros.Add(r)
            lst_Rubros.AddRange(getArbolRubros(r.id, r.DescripcionModif & " -> "))

        Next

        Return lst_Rubros

    End Function
    ''' <summary>
    ''' Product id 0 is sent when prod is Nothing. With a product, lines of its rubro and every
    ''' ancestor rubro are added, then all are sorted by descripcion, then tipo.
    ''' </summary>
    Public Function FindPromociones(ByVal vigente As Boolean, Optional ByVal prod As producto = Nothing, Optional ByVal entidad_id As Int32 = 0, Optional ByVal fecha As Boolean = False, Optional ByVal fechadesde As Date = Nothing, Optional ByVal fechahasta As Date = Nothing) As List(Of promocion_linea)
        Dim lst_prom As New List(Of promocion_linea)
        If prod IsNot Nothing Then

            lst_prom = promocion_linea.FillListByParameters(getConn, vigente, prod.id, entidad_id, fecha, fechadesde, fechahasta)

        Else

            lst_prom = promocion_linea.FillListByParameters(getConn, vigente, 0, entidad_id, fecha, fechadesde, fechahasta)

        End If

        If prod IsNot Nothing Then
            list_rubro_id = ""
            ' The list always holds at least the rubro itself, so the Remove below always finds
            ' the trailing comma to drop.
            listarRubrosPadres(prod.Rubro)
            For Each rb In lst_Rubros_Padres
                list_rubro_id = list_rubro_id & rb.id & ","
            Next
            list_rubro_id = list_rubro_id.Remove(list_rubro_id.Length - 1, 1)
            lst_prom.AddRange(promocion_linea.FillListByRubro(getConn, list_rubro_id))

        End If

        Return lst_prom.OrderBy(Function(l) l.descripcion).ThenBy(Function(l) l.tipo).ToList

    End Function

    ''' <summary>
    ''' A rubro_padre_id of 0 marks the root. The recursive call returns the same shared list
    ''' object, so it is copied into padres before Clear empties it; the result is this rubro
    ''' followed by its ancestors.
    ''' </summary>
    Private Function listarRubrosPadres(ByVal rp As rubro) As List(Of rubro)

        lst_Rubros_Padres.Clear()

        If rp.rubro_padre_id = 0 Then
            lst_Rubros_Padres.Add(rp)

        Else
            Dim padres As New List(Of rubro)(listarRubrosPadres(rp.Rubro_padre))
            lst_Rubros_Padres.Clear()
            lst_Rubros_Padres.Add(rp)

            lst_Rubros_Padres.AddRange(padres)

        End If

        Return lst_Rubros_Padres
    End Function
    ''' <summary>
    ''' The limit comes from parameter "MAXIMO PORCENTAJE PROMOCION"; an empty value or one not
    ''' above 0 means no limit. Signs are dropped first. For "PORCENTAJE", descuento is compared
    ''' with the limit directly; any other tipo is an amount compared with that share of importe.
    ''' Example: limit 5 and importe 200 give c1 = 10, so descuento 12 returns False.
    ''' </summary>
    Public Function ControlarPorcentaje(ByVal importe As Decimal, ByVal descuento As Decimal, ByVal tipo As String) As Boolean
        importe = Math.Abs(importe)
        descuento = Math.Abs(descuento)
        Dim porc_max As String
        porc_max = parametro.GetValor("MAXIMO PORCENTAJE PROMOCION", "5", "Maximo Porcentaje de Promocion")
        If porc_max <> "" Then
            If porc_max > 0 Then
                If tipo = "PORCENTAJE" Then
                    If Convert.ToDouble(descuento) <= porc_max Then
                        Return True
                    Else
                        MessageBox.Show("El porcentaje de descuento no puede ser mayor al " & porc_max.ToString & "%.")
                    End If
                Else
                    Dim c1 As Decimal
                    c1 = CDec(porc_max * Convert.ToDouble(importe) / 100)
                    If descuento <= c1 Then
                        Return True
                    Else
                        MessageBox.Show("El descuento no puede ser mayor a $" & Math.Round(c1, 2).ToString & ".")
                    End If
                End If
            Else
                Return True
            End If
        Else
            Return True
        End If

        Return False
    End Function
End Class
