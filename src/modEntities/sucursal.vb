Namespace Global.modEntities
    ''' <summary>A branch of a company, with its sectors (and their deposits) and its users.</summary>
    Public Class sucursal
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property nro As Integer
        Public Property empresa_id As Integer
        Public Property entidad_id As Integer
        Public Property localidad_id As Integer
        ''' <summary>The branch's icon (an .ico file or an image), shown by some screens.</summary>
        Public Property pic_icon As Byte()
        ''' <summary>The branch's colour (a name or #RRGGBB), marking its rows in some lists.</summary>
        Public Property color As String = ""

        Private _Empresa As empresa
        Public ReadOnly Property Empresa As empresa
            Get
                Return FilaRelacionada(_Empresa, empresa_id)
            End Get
        End Property

        Private _Localidad As localidad
        Public ReadOnly Property Localidad As localidad
            Get
                Return FilaRelacionada(_Localidad, localidad_id)
            End Get
        End Property

        ''' <summary>The company and the branch, as "DISNOR - Casa Central".</summary>
        Public ReadOnly Property v_EmpresaSucursal As String
            Get
                Dim e = Empresa
                Return If(e.marca <> "", e.marca, e.razonsocial) & " - " & nombre
            End Get
        End Property

        ''' <summary>The branch's colour; Color.Empty when it has none.</summary>
        Public ReadOnly Property vColor As Global.System.Drawing.Color
            Get
                If String.IsNullOrWhiteSpace(color) Then Return Global.System.Drawing.Color.Empty
                Return CType(System.ComponentModel.TypeDescriptor.GetConverter(GetType(Global.System.Drawing.Color)).ConvertFromInvariantString(color), Global.System.Drawing.Color)
            End Get
        End Property

        Private _lst_Sector As List(Of sector)
        Public ReadOnly Property lst_Sector As List(Of sector)
            Get
                Return FilasRelacionadas(_lst_Sector, "SELECT * FROM sector WHERE sucursal_id=@p0 ORDER BY id", id)
            End Get
        End Property

        Private _lst_UsuarioSucursal As List(Of usuario_sucursal)
        Public ReadOnly Property lst_UsuarioSucursal As List(Of usuario_sucursal)
            Get
                Return FilasRelacionadas(_lst_UsuarioSucursal, "SELECT * FROM usuario_sucursal WHERE sucursal_id=@p0 ORDER BY id", id)
            End Get
        End Property
    End Class
End Namespace
