Namespace My.Resources
    ''' <summary>
    ''' The program's own images and texts, kept in My Project/Resources.resx (the images are blank
    ''' placeholders).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("base.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property actualizar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("actualizar", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property borrar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("borrar", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buscar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buscar", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property categ() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("categ", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gastos() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gastos", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hr_despachada() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hr_despachada", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lock() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notificaciones() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("notificaciones", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property persona() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("persona", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property star_off() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("star_off", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property star_on() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("star_on", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>"Atención"</summary>
        Friend ReadOnly Property ATENCION() As String
            Get
                Return ResourceManager.GetString("ATENCION", resourceCulture)
            End Get
        End Property

        ''' <summary>"Ocurrió un error al guardar los datos."</summary>
        Friend ReadOnly Property ERROR_GUARDAR() As String
            Get
                Return ResourceManager.GetString("ERROR_GUARDAR", resourceCulture)
            End Get
        End Property

        ''' <summary>"Los datos se guardaron correctamente."</summary>
        Friend ReadOnly Property EXITO_GUARDAR() As String
            Get
                Return ResourceManager.GetString("EXITO_GUARDAR", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
