Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports modEntidad
Imports modEntities
Imports modImagenes
Imports modPermisos
Imports modWebServices

''' <summary>
''' Holds one customer being edited and saves it, with its phones, mails, categories, relations,
''' accounts, photos and nutritional data, inside one transaction. Each entity field is created on
''' first read by its property, so code that goes through the properties never sees Nothing.
''' Assigning a property replaces the working object that later save calls read.
''' </summary>
Public Class ClsCliente
    Inherits ClsMain
    Private _Cliente As cliente
    Private _ClienteCategoria As cliente_categoria
    Private _ClienteClienteCat As cliente_cliente_cat
    Private _ClienteSucursal As cliente_sucursal
    Private _ClienteIntolerancias As cliente_intolerancias
    Private _EntidadCaracteristica As entidad_caracteristica
    Private _Motivacion As motivacion
    Private _EntidadCuenta As entidad_cuenta
    Private _sfgUser As sf_guard_user
    Private _Telefono As telefono

    ''' <summary>
    ''' Working lists, also created empty on first read; lstCliente collects search results and
    ''' customers inserted by SaveCliente.
    ''' </summary>
    Private _lstCliente As List(Of cliente)
    Private _lstClienteIntolerancias As List(Of cliente_intolerancias)
    Private _lstClienteCategoria As List(Of cliente_categoria)
    Private _lstClienteSucursal As List(Of cliente_sucursal)
    Private _lstZona As List(Of zona)
    ''' <summary>
    ''' A fresh sf_guard_user is made only when none is held, so PersistirSfGuard and
    ''' CargarUsuarioCliente fill and read this same instance.
    ''' </summary>
    Public Property sfgUser As sf_guard_user
        Get
            If _sfgUser Is Nothing Then
                _sfgUser = New sf_guard_user
            End If
            Return _sfgUser
        End Get
        Set(ByVal value As sf_guard_user)
            _sfgUser = value
        End Set
    End Property
    Public Property ClienteSucursal As cliente_sucursal
        Get
            If _ClienteSucursal Is Nothing Then
                _ClienteSucursal = New cliente_sucursal
            End If
            Return _ClienteSucursal
        End Get
        Set(ByVal value As cliente_sucursal)
            _ClienteSucursal = value
        End Set
    End Property
    Public Property ClienteIntolerancias As cliente_intolerancias
        Get
            If _ClienteIntolerancias Is Nothing Then
                _ClienteIntolerancias = New cliente_intolerancias
            End If
            Return _ClienteIntolerancias
        End Get
        Set(ByVal value As cliente_intolerancias)
            _ClienteIntolerancias = value
        End Set
    End Property
    Public Property Cliente As cliente
        Get
            If _Cliente Is Nothing Then
                _Cliente = New cliente
            End If
            Return _Cliente
        End Get
        Set(ByVal value As cliente)
            _Cliente = value
        End Set
    End Property
    Public Property Telefono As telefono
        Get
            If _Telefono Is Nothing Then
                _Telefono = New telefono
            End If
            Return _Telefono
        End Get
        Set(ByVal value As telefono)
            _Telefono = value
        End Set
    End Property
    Public Property ClienteClienteCat As cliente_cliente_cat
        Get
            If _ClienteClienteCat Is Nothing Then
                _ClienteClienteCat = New cliente_cliente_cat
            End If
            Return _ClienteClienteCat
        End Get
        Set(ByVal value As cliente_cliente_cat)
            _ClienteClienteCat = value
        End Set
    End Property
    Public Property ClienteCategoria As cliente_categoria
        Get
            If _ClienteCategoria Is Nothing Then
                _ClienteCategoria = New cliente_categoria
            End If
            Return _ClienteCategoria
        End Get
        Set(ByVal value As cliente_categoria)
            _ClienteCategoria = value
        End Set
    End Property

    Public Property EntidadCaracteristica As entidad_caracteristica
        Get
            If _EntidadCaracteristica Is Nothing Then
                _EntidadCaracteristica = New entidad_caracteristica
            End If
            Return _EntidadCaracteristica
        End Get
        Set(ByVal value As entidad_caracteristica)
            _EntidadCaracteristica = value
        End Set
    End Property

    Public Property Motivacion As motivacion
        Get
            If _Motivacion Is Nothing Then
                _Motivacion = New motivacion
            End If
            Return _Motivacion
        End Get
        Set(ByVal value As motivacion)
            _Motivacion = value
        End Set
    End Property
    Public Property EntidadCuenta As entidad_cuenta
        Get
            If _EntidadCuenta Is Nothing Then
                _EntidadCuenta = New entidad_cuenta
            End If
            Return _EntidadCuenta
        End Get
        Set(ByVal value As entidad_cuenta)
            _EntidadCuenta = value
        End Set
    End Property
    ''' <summary>
    ''' The getter always returns the shared category list of ClsEnumerados.Instancia. The tree
    ''' builders, VerificarCategorias and the add and remove in ModificarCategoria therefore all
    ''' work on that shared list, not on _lstClienteCategoria.
    ''' </summary>
    Public Property lstClienteCategoria As List(Of cliente_categoria)
        Get
            Return ClsEnumerados.Instancia.lstClienteCategoria
        End Get
        Set(ByVal value As List(Of cliente_categoria))
            _lstClienteCategoria = value
        End Set
    End Property
    Public Property lstCliente As List(Of cliente)
        Get
            If _lstCliente Is Nothing Then
                _lstCliente = New List(Of cliente)
            End If
            Return _lstCliente
        End Get
        Set(ByVal value As List(Of cliente))
            _lstCliente = value
        End Set
    End Property
    Public Property lstClienteIntolerancias As List(Of cliente_intolerancias)
        Get
            If _lstClienteIntolerancias Is Nothing Then
                _lstClienteIntolerancias = New List(Of cliente_intolerancias)
            End If
            Return _lstClienteIntolerancias
        End Get
        Set(ByVal value As List(Of cliente_intolerancias))
            _lstClienteIntolerancias = value
        End Set
    End Property
    Public Property lstClienteSucursal As List(Of cliente_sucursal)
        Get
            If _lstClienteSucursal Is Nothing Then
                _lstClienteSucursal = New List(Of cliente_sucursal)
            End If
            Return _lstClienteSucursal
        End Get
        Set(ByVal value As List(Of cliente_sucursal))
            _lstClienteSucursal = value
        End Set
    End Property
    Public Property lstZona As List(Of zona)
        Get
            If _lstZona Is Nothing Then
                _lstZona = New List(Of zona)
            End If
            Return _lstZona
        End Get
        Set(ByVal value As List(Of zona))
            _lstZona = value
        End Set
    End Property
    ''' <summary>
    ''' Replaces lstCliente with a new list of matches for the search text; the other arguments are
    ''' passed unchanged to FillListByStrBusqueda.
    ''' </summary>
    Public Sub FindClientes(StrBusqueda As String)
        Me.lstCliente = Me.Cliente.FillListByStrBusqueda(StrBusqueda, False, Me.getConn, 0, Nothing).ToList
    End Sub
    ''' <summary>
    ''' Marks the customer as removed instead of deleting it. A log row naming the customer,
    ''' document number and session user is written, then the customer is updated with baja set, and
    ''' both are committed together. On any exception the transaction is rolled back, the message is
    ''' shown to the user and False is returned, so callers only need the Boolean.
    ''' </summary>
    Public Function BajaCliente() As Boolean

        Me.IniciarTrn()
        Try
            Dim log As New log
            log.fechahora = ClsVariablesSesion.Instancia.FechaHora
            log.log = "BAJA - " & "Cliente: " & Me.Cliente.ApeyNom & " " & "DNI: " & Me.Cliente.nro_documento & " " & "- Usuario: " & ClsVariablesSesion.Instancia.Usuario.nombre
            log.tabla = "cliente"
            log.clave = Me.Cliente.id
            ' The log category id is looked up by its fixed name, so the entry is grouped under
            ' that category.
            log.log_categoria_id = log_categoria.getLogCategoriaId("BAJA CLIENTE")
            log.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            log.EstadoFila = "N"
            log.Insert(ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)
            With Me.Cliente
                .fecha_actualizacion = ClsMain.FechaHora
                .baja = True
                .Update(Me.getConn, Me.gettrn)
            End With
            ' The commit comes only after both the log insert and the update succeed, so a failure
            ' leaves neither change.
            Me.gettrn.Commit()
            Return True
        Catch ex As Exception
            Me.gettrn.Rollback()
            Windows.Forms.MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Read once when the object is created, with "0" as the default when the parameter is not set;
    ''' the result is converted to Boolean.
    ''' </summary>
    Public Property UsaFotosWebService As Boolean = parametro.GetValor("USA WEBSERVICE FOTOS", "0", "Si las fotos se guardan en un webservice en vez de la BD.", ClsEnumerados.Acceso.Sistema, "IMAGENES")

    ''' <summary>
    ''' Random.Next excludes the upper bound, so getAleatorio(1, 10) returns a value from 1 to 9;
    ''' equal bounds return min, and min greater than max raises ArgumentOutOfRangeException.
    ''' </summary>
    Public Function getAleatorio(ByVal min As Integer, ByVal max As Integer) As Integer
        Dim objran As New System.Random
        Dim elegido As Integer = 0
        elegido = objran.Next(min, max)
        Return elegido
    End Function
    ''' <summary>
    ''' Stores the login credentials for sfgUser. Sixteen random bytes become a hex string, the
    ''' username is appended, and the MD5 of that text is kept as the salt. The stored password is
    ''' the SHA1 of that salt followed by the plain password.
    ''' </summary>
    Public Sub PersistirSfGuard(ByVal Password As String)

        Dim saltBytes(15) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider
            rng.GetBytes(saltBytes)
        End Using
        ' BitConverter writes each byte as a hyphen-separated pair, so removing the hyphens leaves
        ' 32 hex characters ahead of the username.
        Dim parsalt As String = BitConverter.ToString(saltBytes).Replace("-", "") & Me.sfgUser.username
        Dim x As String
        Dim passmd5 As String = Me.sfgUser.getMd5(parsalt)
        x = passmd5 & Password
        Dim passsha1 As String = Me.sfgUser.getSha1(x)
        Me.sfgUser.salt = passmd5
        Me.sfgUser.password = passsha1
        Try
            ' Written with the session connection and no transaction, so this save stands apart
            ' from any customer transaction; failures are rethrown as a new Exception carrying the
            ' full original text.
            Me.sfgUser.InsertUpdate(ClsVariablesSesion.Instancia.getConn, Nothing)
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the customer and all of its child data in one transaction. A customer with no
    ''' entidad_id, or flagged "N", is inserted and added to lstCliente; any other is written with
    ''' InsertUpdate. Each child step copies Me.Cliente.entidad_id onto its rows, so those steps run
    ''' after the customer row. Any exception rolls everything back, shows the message and returns
    ''' False.
    ''' </summary>
    Public Function SaveCliente(ByVal tabGeneral As Windows.Forms.TabControl, ByVal tabAsociado As TabPage, ByVal tabDatosComple As TabPage) As Boolean
        Me.IniciarTrn()
        ' The setting defaults to "0", which converts to False, so sucursales are saved only when
        ' the parameter is switched on.
        Dim PuedeTenerSubSectores As Boolean = parametro.GetValor("USA CLIENTE SUCURSAL", "0", "Si el sistema maneja sucursales para clientes")
        Try
            ' Every save resets the state to the first entry of the shared Estados list.
            Me.Cliente.estado_id = ClsEnumerados.Instancia.Estados.First.id

            If Me.Cliente.entidad_id = 0 Or Me.Cliente.EstadoFila_cliente = "N" Then
                Me.Cliente.Insert(Me.getConn, Me.gettrn)
                Me.PersistirTelefonosCliente()
                Me.PersistirCategoriasCliente()
                Me.PersistirMailsCliente()
                If PuedeTenerSubSectores Then
                    Me.PersistirSucursalesCliente()
                End If
                Me.PersistirRelaciones()
                Me.UpdateCuentas()
                Me.lstCliente.Add(Me.Cliente)

            Else
                Me.Cliente.InsertUpdate(Me.getConn, Me.gettrn)
                Me.PersistirTelefonosCliente()
                Me.PersistirCategoriasCliente()
                Me.PersistirMailsCliente()
                If PuedeTenerSubSectores Then
                    Me.PersistirSucursalesCliente()
                End If
                Me.PersistirRelaciones()
                Me.UpdateCuentas()
            End If
            Me.UpdateMotivaciones()
            Me.GuardarHobbieCliente()
            Me.PersistirClienteNutricional()
            ' Each photo takes the customer's entidad_id before ClsImagenFoto saves the list; this
            ' class passes it no connection or transaction.
            Dim imagenes = New ClsImagenFoto
            For Each foto In Me.Cliente.lstFoto
                foto.entidad_id = Me.Cliente.entidad_id
            Next
            imagenes.PersistirFotos(Me.Cliente.lstFoto)
            ' Credit data is written only when a page with the same Name as tabDatosComple is
            ' still among tabGeneral's pages; if the form removed that tab, this step is skipped.
            If (From t As TabPage In tabGeneral.TabPages Where t.Name = tabDatosComple.Name).ToList.Count <> 0 Then
                Me.Cliente.Dato_Crediticio.entidad_id = Me.Cliente.entidad_id
                Me.Cliente.Dato_Crediticio.InsertUpdate(Me.getConn, Me.gettrn)
            End If
            PersistirEntidadCaracteristicas()
            Me.gettrn.Commit()
            Return True
        Catch ex As Exception
            Me.gettrn.Rollback()
            MessageBox.Show("Ha ocurrido un error." & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Rows flagged "N" or "U" go through InsertUpdate and rows flagged "D" are deleted; rows with
    ''' any other flag only receive the customer's entidad_id in memory.
    ''' </summary>
    Public Sub PersistirEntidadCaracteristicas()
        For Each ec In Me.Cliente.lstEntidadCaracteristica
            ec.entidad_id = Me.Cliente.entidad_id
            If ec.EstadoFila = "N" Or ec.EstadoFila = "U" Then
                ec.InsertUpdate(Me.getConn, Me.gettrn)
            ElseIf ec.EstadoFila = "D" Then
                ec.Delete(Me.getConn, Me.gettrn)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Acts on each row's flag: "N" inserts, "U" updates, "D" deletes. Any other flag, including an
    ''' empty one, falls back to InsertUpdate, so unflagged relations are still written.
    ''' </summary>
    Public Sub PersistirRelaciones()

        For Each entrel As relacion In Me.Cliente.lst_Relacion
            ' The customer is always set as the origin of its relations.
            entrel.entidad_id_Origen = Cliente.entidad_id
            If entrel.EstadoFila = "N" Then
                entrel.Insert(Me.getConn, Me.gettrn)
            ElseIf entrel.EstadoFila = "U" Then
                entrel.Update(Me.getConn, Me.gettrn)
            ElseIf entrel.EstadoFila = "D" Then
                entrel.Delete(Me.getConn, Me.gettrn)
            Else
                entrel.InsertUpdate(Me.getConn, Me.gettrn)
            End If
        Next
    End Sub
	''' <summary>
	''' Accounts with an empty flag are left alone; "D" deletes, and any other non-empty flag is
	''' written with InsertUpdate after the owner id is set.
	''' </summary>
	Public Sub UpdateCuentas()
        For Each cta As entidad_cuenta In Me.Cliente.Entidad.lstEntidadCuenta
            If cta.EstadoFila = "D" Then
                cta.Delete(Me.getConn, Me.gettrn)
            ElseIf cta.EstadoFila <> "" Then
                cta.entidad_id = Me.Cliente.entidad_id
                cta.InsertUpdate(Me.getConn, Me.gettrn)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Applies the same rule as UpdateCuentas to the customer's photos: an empty flag is skipped,
    ''' "D" is deleted, and anything else is saved with the customer's entidad_id.
    ''' </summary>
    Public Sub PersistirFotos()

        For Each fot As foto In Me.Cliente.lstFoto
            If fot.EstadoFila = "D" Then
                fot.Delete(Me.getConn, Me.gettrn)
            ElseIf fot.EstadoFila <> "" Then
                fot.entidad_id = Me.Cliente.entidad_id
                fot.InsertUpdate(Me.getConn, Me.gettrn)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Insert returns the new key, which is stored back on the phone so later updates target that
    ''' row; phones with any other flag are untouched.
    ''' </summary>
    Public Sub PersistirTelefonosCliente()
        For Each tel As telefono In Me.Cliente.lst_Telefono
            tel.entidad_id = Me.Cliente.entidad_id
            If tel.EstadoFila = "N" Then
                tel.id = tel.Insert(Me.getConn, gettrn)
            ElseIf tel.EstadoFila = "U" Then
                tel.Update(Me.getConn, gettrn)
            ElseIf tel.EstadoFila = "D" Then
                tel.Delete(Me.getConn, gettrn)
            End If

        Next

    End Sub
   ''' <summary>
   ''' Saves the nutritional record with its intolerances and the characteristics of
   ''' Cliente.Entidad. When the record is flagged "D", every intolerance in lstClienteIntolerancias
   ''' and every characteristic is deleted, whatever its own flag. Otherwise the record is saved
   ''' under the customer's entidad_id and intolerances not flagged "D" are saved. Characteristics
   ''' are inserted only when flagged "N" or not yet linked (entidad_id 0); those flagged "U" are
   ''' not written here.
   ''' </summary>
   Public Sub PersistirClienteNutricional()
        With Me.Cliente.ClienteNutricional
            If .EstadoFila = "D" Then
                .Delete(Me.getConn, gettrn)
                For Each intol As cliente_intolerancias In Me.lstClienteIntolerancias
                    intol.Delete(Me.getConn, gettrn)
                Next
                For Each cara In Me.Cliente.Entidad.lstEntidadCaracteristica
                    cara.Delete(Me.getConn, Me.gettrn)
                Next
            Else
                ' The nutritional record uses the customer's entidad_id as its key, giving one
                ' record per customer.
                .cliente_nutricional_id = Me.Cliente.entidad_id
                .InsertUpdate(Me.getConn, gettrn)
                For Each intol As cliente_intolerancias In lstClienteIntolerancias
                    If intol.EstadoFila = "D" Then
                        intol.Delete(Me.getConn, gettrn)
                    Else
                        intol.entidad_id = Me.Cliente.entidad_id
                        intol.InsertUpdate(Me.getConn, gettrn)
                    End If
                Next

                For Each cara In Me.Cliente.Entidad.lstEntidadCaracteristica
                    If cara.EstadoFila = "D" Then
                        cara.Delete(Me.getConn, Me.gettrn)
                    Else
                        If cara.EstadoFila = "N" Or cara.entidad_id = 0 Then
                            cara.entidad_id = Me.Cliente.entidad_id
                            ' The characteristic id is copied from the attached Caracteristica
                            ' object before the insert.
                            cara.caracteristica_id = cara.Caracteristica.id
                            cara.Insert(Me.getConn, Me.gettrn)
                        End If
                    End If
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Replaces all category links. Every link stored for the customer is deleted first, then each
    ''' in-memory link not flagged "D" is inserted again, "U" rows included. Example: stored links A
    ''' and B, with A ("U") and C ("N") in memory, leaves A and C in the database.
    ''' </summary>
    Public Sub PersistirCategoriasCliente()

        For Each cliCat As cliente_cliente_cat In cliente_cliente_cat.FillListByCliente(Me.Cliente.entidad_id, Me.getConn)
            cliCat.Delete(Me.getConn, gettrn)
        Next
        For Each cliCat As cliente_cliente_cat In Me.Cliente.lst_ClienteClienteCat
            If cliCat.EstadoFila <> "D" Then
                cliCat.entidad_id = Me.Cliente.entidad_id
                cliCat.Insert(Me.getConn, gettrn)
            ElseIf cliCat.EstadoFila = "D" Then
                cliCat.Delete(Me.getConn, gettrn)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same replace-all approach as categories: stored mails are deleted and every
    ''' in-memory mail not flagged "D" is inserted with the customer's entidad_id.
    ''' </summary>
    Public Sub PersistirMailsCliente()

        For Each mail As mail In mail.FillListByEntidad(Me.Cliente.entidad_id, Me.getConn)
            Call mail.Delete(Me.getConn, Me.gettrn)
        Next
        For Each mail As mail In Me.Cliente.lstMail.Where(Function(x) x.EstadoFila <> "D")
            mail.entidad_id = Me.Cliente.entidad_id
            mail.Insert(Me.getConn, Me.gettrn)
        Next
    End Sub

    ''' <summary>
    ''' The id is checked before the flag. A motivation with id 0 is inserted unless flagged "D", so
    ''' a new row flagged "U" is inserted, not updated. A row flagged "D" reaches Delete whatever
    ''' its id.
    ''' </summary>
    Public Sub UpdateMotivaciones()
        For Each motivacion As motivacion In Me.Cliente.lst_Motivacion
            If motivacion.id = 0 And motivacion.EstadoFila <> "D" Then
                motivacion.entidad_id = Me.Cliente.entidad_id
                motivacion.Insert(Me.getConn, Me.gettrn)
            ElseIf motivacion.EstadoFila = "U" Then
                motivacion.Update(Me.getConn, Me.gettrn)
            ElseIf motivacion.EstadoFila = "D" Then
                motivacion.Delete(Me.getConn, Me.gettrn)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only "N" and "D" are acted on; a hobby that ControlarCheckHobbie re-flags "U" is left as
    ''' stored.
    ''' </summary>
    Public Sub GuardarHobbieCliente()
        For Each hobb As cliente_hobbie In Me.Cliente.lst_ClienteHobbie
            hobb.entidad_id = Me.Cliente.entidad_id
            If hobb.EstadoFila = "N" Then
                hobb.Insert(Me.getConn, Me.gettrn)
            ElseIf hobb.EstadoFila = "D" Then
                hobb.Delete(Me.getConn, Me.gettrn)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Active sucursales take the customer's entidad_id as cliente_id and are saved with
    ''' InsertUpdate. Removed ones are marked through UpdateBaja instead of Delete, and only when
    ''' they have an id, since a row with id 0 was never stored.
    ''' </summary>
    Public Sub PersistirSucursalesCliente()
        If Me.Cliente.lst_Cliente_sucursal.Where(Function(cc) cc.EstadoFila <> "D").ToList.Count > 0 Then
            For Each clisub As cliente_sucursal In Me.Cliente.lst_Cliente_sucursal.Where(Function(cc) cc.EstadoFila <> "D")
                clisub.cliente_id = Me.Cliente.entidad_id
                clisub.InsertUpdate(Me.getConn, Me.gettrn)
            Next
        End If
        For Each clisub As cliente_sucursal In Me.Cliente.lst_Cliente_sucursal.Where(Function(cc) cc.EstadoFila = "D" And cc.id > 0)
            clisub.UpdateBaja(Me.getConn, Me.gettrn)
        Next
    End Sub
    ''' <summary>
    ''' Finds entities matching surname, name and document number and offers to reuse one; the
    ''' number is unsigned, so negative values cannot be passed.
    ''' </summary>
    Public Sub BuscarEntidades(ByVal apellido As String, ByVal nombre As String, ByVal nrodocumento As UInt32)
        Dim listent As New List(Of entidad)
        listent = entidad.FillListByFilter(Me.getConn, apellido, nombre, nrodocumento, "", "TODOS", False, "")
        mensajeBuscarClientes(listent)
    End Sub
    ''' <summary>
    ''' Shows up to ten matching names and asks whether to reuse one. Example: 15 matches list the
    ''' first 10 followed by "..."; 3 matches list all three. With one match the customer is loaded
    ''' at once; with several, DlgEntidad lets the user choose and hands the entity back in its Tag.
    ''' Declining, or cancelling the dialog, leaves Me.Cliente unchanged.
    ''' </summary>
    Public Sub mensajeBuscarClientes(ByVal listent As List(Of entidad))
        If listent.Count > 0 Then

            Dim str As String = ""
            Dim count As Integer
            ' The list is capped at ten names to keep the message box short.
            If listent.Count > 10 Then
                count = 10
            Else
                count = listent.Count
            End If
            For ind As Integer = 0 To count - 1

                str &= listent(ind).AyN.ToString + vbNewLine
            Next
            If count = 10 Then
                str &= "..."
            End If

            If MessageBox.Show("Se encontraron los siguientes registros con datos similares." & vbNewLine &
                               "Desea usar alguno de ellos en vez de crear uno nuevo?" & vbNewLine & vbNewLine &
                               str & "...", "Registros similares",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                If listent.Count = 1 Then
                    ' A fresh cliente replaces the current one before loading, so no data from the
                    ' previous customer carries over.
                    Me.Cliente = New cliente
                    Me.Cliente.FillBycliente(listent(0).id, Me.getConn)
                    cargarEntidadEnCliente(listent(0))
                Else
                    Dim fent As DlgEntidad = ClsPermisos.loadForm(New DlgEntidad(listent, False), True)
                    fent.MdiParent = Nothing
                    If fent.ShowDialog = DialogResult.OK Then
                        Me.Cliente = New cliente
                        cargarEntidadEnCliente(CType(fent.Tag, entidad))
                        Me.Cliente.FillBycliente(fent.Tag.id, Me.getConn)
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs the same search as BuscarEntidades; with no match, both EstadoFila_cliente and
    ''' EstadoFila are set to "N" so SaveCliente inserts the customer.
    ''' </summary>
    Public Sub BuscarEntidadesRelacionadas(ByVal apellido As String, ByVal nombre As String, ByVal dni As Integer)
        Dim listent As New List(Of entidad)
        listent = entidad.FillListByFilter(Me.getConn, apellido, nombre, dni, "", "TODOS", False, "")
        If listent.Count > 0 Then
            ClienteExistente(listent)
        Else
            Me.Cliente.EstadoFila_cliente = "N"
            Me.Cliente.EstadoFila = "N"
        End If
    End Sub

	''' <summary>
	''' Decides whether the customer will be inserted or updated. After the user accepts a match,
	''' EstadoFila_cliente is "U" when the entity already has a customer row and "N" when it exists
	''' only as an entity. EstadoFila becomes "U" because the entity itself exists. If the user
	''' declines, both flags are "N".
	''' </summary>
	Public Sub ClienteExistente(ByVal listent As List(Of entidad))
        Dim CtrlEnt As New ModEntidad.ClsEntidades
        If CtrlEnt.MostrarMensaje(listent, "") Then
            If listent.Count = 1 Then
                Me.Cliente = New cliente
                Me.Cliente.FillBycliente(listent(0).id, Me.getConn)

                ' An entidad_id still at 0 after FillBycliente means no customer row exists yet
                ' for that entity.
                If Not Me.Cliente.entidad_id = 0 Then
                    Me.Cliente.EstadoFila_cliente = "U"
                Else
                    Me.Cliente.EstadoFila_cliente = "N"
                End If
                cargarEntidadEnCliente(listent(0))
            Else
                Dim fent As New DlgEntidad(listent, False)
                fent.MdiParent = Nothing
                If fent.ShowDialog = DialogResult.OK Then
                    Me.Cliente = New cliente
                    Me.Cliente.FillBycliente(CInt(fent.Tag.id), Me.getConn)
                    If Not Me.Cliente.entidad_id = 0 Then
                        Me.Cliente.EstadoFila_cliente = "U"
                    Else
                        Me.Cliente.EstadoFila_cliente = "N"
                    End If
                    cargarEntidadEnCliente(CType(fent.Tag, entidad))
                End If
            End If
            Me.Cliente.EstadoFila = "U"
        Else
            Me.Cliente.EstadoFila_cliente = "N"
            Me.Cliente.EstadoFila = "N"
        End If
    End Sub
    ''' <summary>
    ''' Copies the entity's id and its identity, contact and address fields onto the current
    ''' customer, mail and phone lists included, so the next save links to the existing entity.
    ''' </summary>
    Public Sub cargarEntidadEnCliente(ByVal ent As entidad)
        With Me.Cliente

            .entidad_id = ent.id
            .cuil = ent.cuil
            .apellido = ent.apellido
            .nombre = ent.nombre
            .estado_civil = ent.estado_civil
            .sexo = ent.sexo
            .domicilio = ent.domicilio
            .fecha_nacimiento = ent.fecha_nacimiento
            .tipo_documento = ent.tipo_documento
            .nro_documento = ent.nro_documento
            .mail = ent.mail
            .lstMail = ent.lstMail
            .observacion = ent.observacion
            .iva = ent.iva
            .foto = ent.foto
            .localidad_id = ent.localidad_id
            .baja = ent.baja
            .lst_Telefono = ent.lst_Telefono
            .Localidad = ent.Localidad

        End With
    End Sub
#Region "ABM Categoria"
    ''' <summary>
    ''' Rebuilds the category links from the tree: the list is cleared and a link flagged "N" is
    ''' added for each checked node. Only the top-level nodes in trv.Nodes are read, so checked
    ''' child nodes are not included here.
    ''' </summary>
    Public Sub CargarCategoriasCliente(ByVal trv As TreeView)
        Me.Cliente.lst_ClienteClienteCat.Clear()

        For Each nod As TreeNode In trv.Nodes
            If nod.Checked Then
                Me.ClienteClienteCat = New cliente_cliente_cat
                Me.ClienteClienteCat.EstadoFila = "N"
                Me.ClienteClienteCat.entidad_id = Me.Cliente.entidad_id
                ' The node's Tag holds the category object set by the tree builders.
                Me.ClienteClienteCat.cliente_categoria_id = nod.Tag.id
                Me.Cliente.lst_ClienteClienteCat.Add(Me.ClienteClienteCat)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps lst_ClienteClienteCat in step with a tree checkbox. Checking adds a link flagged "N",
    ''' or re-flags an existing one "U". Unchecking flags the existing link "D" so the next save
    ''' removes it.
    ''' </summary>
    Public Sub ControlarCheckCategoria(ByRef Nodo As TreeNode)
        Dim idCategoria As Integer = Nodo.Tag.id
        Dim objnod As cliente_cliente_cat = Me.Cliente.lst_ClienteClienteCat.Find(Function(x) x.cliente_categoria_id = idCategoria)
        If Nodo.Checked Then
            If objnod Is Nothing Then
                objnod = New cliente_cliente_cat
                With objnod
                    .entidad_id = Me.Cliente.entidad_id
                    .cliente_categoria_id = Nodo.Tag.id
                    .EstadoFila = "N"
                End With
                Me.Cliente.lst_ClienteClienteCat.Add(objnod)
            Else
                objnod.EstadoFila = "U"
            End If
        Else
            objnod.EstadoFila = "D"
        End If
    End Sub

    ''' <summary>
    ''' Applies the same logic as ControlarCheckCategoria to hobbies; the "D" set here is what
    ''' GuardarHobbieCliente deletes.
    ''' </summary>
    Public Sub ControlarCheckHobbie(ByRef Nodo As TreeNode)
        Dim idHobbie As Integer = Nodo.Tag.id
        Dim objhob As cliente_hobbie = Me.Cliente.lst_ClienteHobbie.Find(Function(x) x.hobbie_id = idHobbie)
        If Nodo.Checked Then
            If objhob Is Nothing Then
                objhob = New cliente_hobbie
                With objhob
                    .entidad_id = Me.Cliente.entidad_id
                    .hobbie_id = Nodo.Tag.id
                    .EstadoFila = "N"
                End With
                Me.Cliente.lst_ClienteHobbie.Add(objhob)
            Else
                objhob.EstadoFila = "U"
            End If
        Else
            objhob.EstadoFila = "D"
        End If
    End Sub

    ''' <summary>
    ''' Each category with padre_id 0 becomes a root node, and crearClienteCategorias adds its
    ''' descendants, checking the customer's links.
    ''' </summary>
    Public Sub ArmarArbolClienteCategorias(ByVal TrV As TreeView)
        For Each obpac In ClsEnumerados.Instancia.lstClienteCategoria.Where(Function(c) c.padre_id = 0).ToList
            Dim nod As New TreeNode
            Dim idCategoria = obpac.id
            nod.Tag = obpac
            nod.Text = obpac.categoria
            nod.ToolTipText = obpac.descripcion
            TrV.Nodes.Add(nod)
            crearClienteCategorias(nod)
        Next
    End Sub
    ''' <summary>
    ''' Hobbies form a flat list. Each node is checked when the customer already has that hobby, and
    ''' its tooltip joins the name and the celebration date text.
    ''' </summary>
    Public Sub ArmarArbolClienteHobbie(ByVal TrV As TreeView)
        For Each hobbie In ClsEnumerados.Instancia.Hobbies
            Dim idHob = hobbie.id
            Dim nod As New TreeNode()
            nod.Tag = hobbie
            nod.Text = hobbie.nombre
            nod.ToolTipText = hobbie.nombre + " " + hobbie.fecha_celebracion
            Dim objhob As cliente_hobbie = Me.Cliente.lst_ClienteHobbie.Find(Function(c) c.hobbie_id = idHob)
            nod.Checked = IIf(objhob IsNot Nothing, True, False)
            TrV.Nodes.Add(nod)
        Next
    End Sub
    ''' <summary>
    ''' Adds every category whose padre_id equals the parent node's category id, then recurses into
    ''' it, so the tree reaches any depth. A checked node is expanded together with its parent, so
    ''' the customer's selections show when the tree opens.
    ''' </summary>
    Private Sub crearClienteCategorias(ByVal nodoPadre As TreeNode)

        For Each obcat In ClsEnumerados.Instancia.lstClienteCategoria.Where(Function(c) nodoPadre.Tag.id = c.padre_id).ToList
            Dim nodo As New TreeNode
            Dim idCategoria = obcat.id
            nodo.Tag = obcat
            nodo.Text = obcat.categoria
            nodo.ToolTipText = obcat.descripcion
            nodoPadre.Nodes.Add(nodo)
            Dim objpac As cliente_cliente_cat = Me.Cliente.lst_ClienteClienteCat.Find(Function(c) c.cliente_categoria_id = idCategoria)
            If objpac IsNot Nothing Then
                nodo.Checked = True
                nodo.Expand()
                nodo.Parent.Expand()
            End If
            crearClienteCategorias(nodo)
        Next
    End Sub


    ''' <summary>
    ''' Returns the candidate parents. With no category, or a top-level one, these are all top-level
    ''' categories. Otherwise they are the category's parent plus every category that shares that
    ''' parent, the given one included.
    ''' </summary>
    Public Function CargarListaPadresCliente(Optional ByVal objcat As cliente_categoria = Nothing) As List(Of cliente_categoria)

        If objcat Is Nothing OrElse objcat.padre_id = 0 Then
            Return ClsEnumerados.Instancia.lstClienteCategoria.Where(Function(objeto) objeto.padre_id = 0).Select(Function(objeto) objeto).ToList
        Else
            Return ClsEnumerados.Instancia.lstClienteCategoria.Where(Function(objeto) objeto.id = objcat.padre_id Or objeto.padre_id = objcat.padre_id).Select(Function(objeto) objeto).ToList
        End If

    End Function

    ''' <summary>
    ''' True only when no category names this one as its parent, that is, when it has no child
    ''' categories.
    ''' </summary>
    Public Function VerificarCategoriasCliente(ByVal obcat As cliente_categoria) As Boolean
        If ClsEnumerados.Instancia.lstClienteCategoria.Where(Function(o) obcat.id = o.padre_id).ToList.Count > 0 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Applies ClienteCategoria's flag and commits gettrn without calling IniciarTrn, so it relies
    ''' on a transaction already started. An inserted category joins the shared list at once; a
    ''' deleted one leaves it only after the commit succeeds.
    ''' </summary>
    Public Sub ModificarCategoriaCliente()
        With Me.ClienteCategoria
            If .EstadoFila = "N" Then
                ' Insert returns the new key, stored on the object before it joins the shared list
                ' so tree nodes carry the real id.
                .id = .Insert(Me.getConn, Me.gettrn)
                ClsEnumerados.Instancia.lstClienteCategoria.Add(Me.ClienteCategoria)
            ElseIf .EstadoFila = "U" Then
                .Update(Me.getConn, Me.gettrn)
            ElseIf .EstadoFila = "D" Then
                .Delete(Me.getConn, Me.gettrn)
            End If
        End With
        Me.gettrn.Commit()
        If Me.ClienteCategoria.EstadoFila = "D" Then
            ClsEnumerados.Instancia.lstClienteCategoria.Remove(Me.ClienteCategoria)
        End If
    End Sub
    ''' <summary>
    ''' Discards the in-memory links, including any pending flags, and reloads them from the
    ''' database by Cliente.id.
    ''' </summary>
    Public Function ActualizarLista() As List(Of cliente_cliente_cat)
        Me.Cliente.lst_ClienteClienteCat.Clear()
        Me.Cliente.lst_ClienteClienteCat = cliente_cliente_cat.FillListByCliente(Me.Cliente.id, Me.getConn)
        Return Me.Cliente.lst_ClienteClienteCat
    End Function

#End Region

#Region "ABMCategorianuevo"

    ''' <summary>
    ''' Uses the same root-then-children build as ArmarArbolClienteCategorias but sets no check
    ''' marks.
    ''' </summary>
    Public Sub ArmarArbolCategorias(ByVal TrV As TreeView)
        For Each obpac As cliente_categoria In Me.lstClienteCategoria.Where(Function(objeto) objeto.padre_id = 0).Select(Function(objeto) objeto).ToList
            Dim nod As New TreeNode
            nod.Tag = obpac
            nod.Text = obpac.categoria
            nod.ToolTipText = obpac.descripcion
            TrV.Nodes.Add(nod)
            crearHijos(nod)
        Next
    End Sub
    Private Sub crearHijos(ByVal nodoPadre As TreeNode)
        Dim nodo As New TreeNode
        ' The padre_id > 0 test keeps top-level categories from being attached under a category
        ' whose id is 0.
        For Each obcat As cliente_categoria In Me.lstClienteCategoria.Where(Function(objeto) objeto.padre_id = CType(nodoPadre.Tag, cliente_categoria).id And objeto.padre_id > 0).Select(Function(objeto) objeto).ToList
            nodo = nodoPadre.Nodes.Add(obcat.categoria)
            nodo.Tag = obcat
            nodo.ToolTipText = obcat.descripcion
            crearHijos(nodo)
        Next
    End Sub

    ''' <summary>
    ''' Applies the same child test as VerificarCategoriasCliente; lstClienteCategoria returns the
    ''' same shared list.
    ''' </summary>
    Public Function VerificarCategorias(ByVal obcat As cliente_categoria) As Boolean
        If Me.lstClienteCategoria.Where(Function(o) obcat.id = o.padre_id).ToList.Count > 0 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Copies the edited name, description and parent onto ClienteCategoria before applying its
    ''' flag, then commits. As in ModificarCategoriaCliente, the transaction must already be open,
    ''' and a deleted category leaves the list only after the commit.
    ''' </summary>
    Public Sub ModificarCategoria(ByVal categoria As String,
                                  ByVal descripcion As String, ByVal padre As Integer)
        With Me.ClienteCategoria
            .categoria = categoria
            .descripcion = descripcion
            .padre_id = padre
            If .EstadoFila = "N" Then
                .id = .Insert(Me.getConn, Me.gettrn)
                Me.lstClienteCategoria.Add(Me.ClienteCategoria)
            ElseIf .EstadoFila = "U" Then
                .Update(Me.getConn, Me.gettrn)
            ElseIf .EstadoFila = "D" Then
                .Delete(Me.getConn, Me.gettrn)
            End If
        End With
        Me.gettrn.Commit()
        If Me.ClienteCategoria.EstadoFila = "D" Then
            Me.lstClienteCategoria.Remove(Me.ClienteCategoria)
        End If
    End Sub


    ''' <summary>
    ''' Flattens the subtree below Id depth first and sets DescripcionModif to the path of names.
    ''' Example: with Id 0 and Separador "", root A with child B yields "A", then "A -&gt; B". The
    ''' list holds the shared category objects, so DescripcionModif changes on them in place.
    ''' </summary>
    Public Function getArbolClienteCat(Id As Integer, Separador As String) As List(Of cliente_categoria)
        Dim objlist As New List(Of cliente_categoria)
        For Each cat In Me.lstClienteCategoria.Where(Function(c) c.padre_id = Id).Select(Function(c) c)
            cat.DescripcionModif = Separador & cat.categoria
            objlist.Add(cat)
            objlist.AddRange(getArbolClienteCat(cat.id, cat.DescripcionModif & " -> "))
        Next
        Return objlist
    End Function
#End Region

#Region "ZonaSucursal"
    ''' <summary>
    ''' Loads the sucursales for every zone in lstZona in one call, passing the ids as
    ''' comma-separated text. Example: zones 4 and 7 give "4,7," and the trailing comma is dropped
    ''' to leave "4,7". With no zones nothing is loaded and lstClienteSucursal keeps its current
    ''' value.
    ''' </summary>
    Public Sub CargarClientesSucursalDeZonas()
        If lstZona.Count > 0 Then
            Dim listaidzona As String = ""
            For Each obzon As zona In lstZona
                listaidzona &= obzon.id & ","
            Next
            ' The Count check above means the string is never empty here, so Remove always has a
            ' character to drop.
            listaidzona = listaidzona.Remove(listaidzona.Length - 1, 1)
            lstClienteSucursal = cliente_sucursal.FillListByListaDeIdsZona(listaidzona)
        End If
    End Sub
#End Region
    Public Sub CargarUsuarioCliente()
        ' Fills sfgUser with the login linked to Cliente.id.
        Me.sfgUser.FillByCliente(Me.Cliente.id, Me.getConn)
    End Sub

    ''' <summary>
    ''' Whether another entity (not this customer's) already has that document number (of that
    ''' document type, when one is given).
    ''' </summary>
    Public Function IsExistNroDoc(ByVal nroDoc As String, ByVal tipoDocumento As String) As Boolean
        ' Non-numeric input returns False without running the query.
        If Not IsNumeric(nroDoc) Then Return False
        ' Excluding id @p1 skips the customer's own entity, while a customer not yet saved has
        ' entidad_id 0 and is checked against all entities. Nothing as the type becomes "", which
        ' makes the @p2='' test true and drops the type filter.
        Return CInt(EntidadBase.EscalarSQL(Me.getConn, Nothing, "SELECT COUNT(*) FROM entidad WHERE nro_documento=@p0 AND id<>@p1 AND (@p2='' OR tipo_documento=@p2)",
                                          CLng(nroDoc), Me.Cliente.entidad_id, If(tipoDocumento, ""))) > 0
    End Function

    ''' <summary>
    ''' Whether the customer is blocked (a blocking date set and reached); when it is, the user
    ''' is told so.
    ''' </summary>
    Public Shared Function EstaBloqueado(ByVal cli As cliente) As Boolean
        ' Only dates are compared, so a blocking date of today already counts as blocked. A
        ' missing customer, or one without a blocking date, is never blocked and triggers no
        ' message.
        If cli Is Nothing OrElse Not cli.vTieneFechaBloqueo OrElse cli.fecha_bloqueo.Date > ClsMain.FechaHoy.Date Then Return False
        MessageBox.Show("El cliente " & cli.AyN & " está bloqueado desde el " & cli.fecha_bloqueo.ToString("dd/MM/yyyy") & ".", "Cliente bloqueado",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return True
    End Function

    ''' <summary>
    ''' Builds a message, without showing it, that lists the document number and name of each
    ''' customer holding the same phone, written as area code and number joined by a hyphen.
    ''' </summary>
    Public Function MensajeTelRepetidos(ByVal TelRepetido As telefono) As String
        Dim listaTelserepetidos As List(Of telefono.TelefonosRepetidos) = TelRepetido.BuscarDatosTelRepetidos
        Dim objrepetido As String = TelRepetido.cod_area & "-" & TelRepetido.numero
        Dim msg As String
        msg = "El telefono ya " & objrepetido & " se encuentra Registrado en otro/s Cliente/s:" & vbNewLine
        For Each obj In listaTelserepetidos
            msg &= "D.N.I.: " & obj.dni & " (" & obj.ayn & ")" & vbNewLine

        Next
        Return msg
    End Function

End Class
