Namespace Global.modEntities
    ''' <summary>A phone number of an entity.</summary>
    Public Class telefono
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property tipo As String = ""
        Public Property cod_area As String = ""
        Public Property numero As String = ""
        Public Property observaciones As String = ""
        Public Property horario_manana As String = ""
        Public Property horario_tarde As String = ""

        ''' <summary>The number as shown: "(area) number".</summary>
        Public ReadOnly Property v_Telefono As String
            Get
                Return If(cod_area <> "", "(" & cod_area & ") ", "") & numero
            End Get
        End Property

        ''' <summary>Another entity that has the same number and the document and name of its owner.</summary>
        Public Class TelefonosRepetidos
            Public Property entidad_id As Integer
            Public Property dni As String = ""
            Public Property ayn As String = ""
        End Class

        ''' <summary>The other entities (not this phone's own one) that have the same area code and number.</summary>
        Public Function BuscarDatosTelRepetidos() As List(Of TelefonosRepetidos)
            Dim l As New List(Of TelefonosRepetidos)
            For Each f In LeerSQL(Nothing, "SELECT DISTINCT e.id, e.nro_documento, e.apellido, e.nombre FROM telefono t JOIN entidad e ON e.id=t.entidad_id " &
                                  "WHERE IFNULL(t.cod_area,'')=@p0 AND t.numero=@p1 AND t.entidad_id<>@p2 AND t.id<>@p3", If(cod_area, ""), If(numero, ""), entidad_id, id)
                l.Add(New TelefonosRepetidos With {.entidad_id = CInt(f("id")), .dni = If(f("nro_documento") Is DBNull.Value, "", f("nro_documento").ToString),
                                                  .ayn = (If(f("apellido") Is DBNull.Value, "", CStr(f("apellido"))) & " " & If(f("nombre") Is DBNull.Value, "", CStr(f("nombre")))).Trim})
            Next
            Return l
        End Function

        ''' <summary>Whether another entity already has this number.</summary>
        Public ReadOnly Property Repetido As Boolean
            Get
                If If(numero, "").Trim = "" Then Return False
                Return BuscarDatosTelRepetidos.Count > 0
            End Get
        End Property

    End Class
End Namespace
