Namespace Global.modEntities
    ''' <summary>The credit data of an entity: housing, work and income, and commercial references.</summary>
    Public Class dato_crediticio
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property domicilio_propiedad As String = ""
        Public Property estado_propiedad As String = ""
        Public Property pago_propiedad As String = ""
        ''' <summary>
        ''' Date fields with no initializer start at Date's default of year 1 until set, unlike
        ''' entidad.fecha_nacimiento, which starts at 1900-01-01.
        ''' </summary>
        Public Property habita_desde As Date
        Public Property fecha_fin As Date
        Public Property propietario As String = ""
        Public Property lugar_trabajo As String = ""
        Public Property relacion_laboral As String = ""
        Public Property fecha_ingreso As Date
        Public Property jubilado_caja As String = ""
        Public Property nro_beneficiario As String = ""
        ''' <summary>
        ''' The amounts are Decimal and start at 0.
        ''' </summary>
        Public Property ingresos As Decimal
        Public Property ingresos_demostrables As Decimal
        Public Property otros_ingresos As Decimal
        Public Property observaciones As String = ""
        Public Property referenciascomerciales As String = ""

        ''' <summary>
        ''' When the entity has several credit-data rows, only the one with the highest id is
        ''' loaded, because of ORDER BY id DESC LIMIT 1; the Boolean returned is CargarSQL's result.
        ''' </summary>
        Public Function FillByEntidad(ByVal entidad_id As Integer) As Boolean
            Return CargarSQL(Nothing, "SELECT * FROM dato_crediticio WHERE entidad_id=@p0 ORDER BY id DESC LIMIT 1", entidad_id)
        End Function
    End Class
End Namespace
