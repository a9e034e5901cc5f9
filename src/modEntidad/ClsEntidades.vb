Namespace Global.modEntidad
    ''' <summary>Working state of the supplier screens: the supplier searched, picked and saved.</summary>
    Public Class ClsEntidades
        Inherits ClsMain

        Private _Entidad As entidad
        Public Property Entidad As entidad
            Get
                If _Entidad Is Nothing Then _Entidad = New entidad
                Return _Entidad
            End Get
            Set(value As entidad)
                _Entidad = value
            End Set
        End Property

        Private _Proveedor As proveedor
        Public Property Proveedor As proveedor
            Get
                If _Proveedor Is Nothing Then _Proveedor = New proveedor
                Return _Proveedor
            End Get
            Set(value As proveedor)
                _Proveedor = value
            End Set
        End Property

        Private _lstProveedor As List(Of proveedor)
        Public Property lstProveedor As List(Of proveedor)
            Get
                If _lstProveedor Is Nothing Then _lstProveedor = New List(Of proveedor)
                Return _lstProveedor
            End Get
            Set(value As List(Of proveedor))
                _lstProveedor = value
            End Set
        End Property

        ''' <summary>The last day of the current month.</summary>
        Public Function LastDay() As Date
            Return FirstDay().AddMonths(1).AddDays(-1)
        End Function

        ''' <summary>Fills lstProveedor with the suppliers that match the text and the file number.</summary>
        Public Sub BuscarProveedores(ByVal filtro As String, ByVal legajo As String)
            lstProveedor = proveedor.FillListByFiltro(filtro, legajo, getConn)
        End Sub

        ''' <summary>
        ''' Saves the supplier in the transaction under way: a new one is written for Entidad (its
        ''' entity row is updated, or inserted when it is new), an existing one is updated.
        ''' </summary>
        Public Sub UpdateProveedor()
            With Proveedor
                If .id = 0 Then
                    If _Entidad IsNot Nothing Then .Entidad = _Entidad
                    .Insert(getConn, gettrn)
                Else
                    .Update(getConn, gettrn)
                End If
            End With
        End Sub

        ''' <summary>
        ''' Shows the entities with similar data (up to ten) and asks whether one of them should be
        ''' used instead of creating a new one; True when the user says yes.
        ''' </summary>
        Public Function MostrarMensaje(ByVal listent As List(Of entidad), ByVal titulo As String) As Boolean
            Dim lista = String.Join(vbNewLine, listent.Take(10).Select(Function(e) e.AyN & If(e.nro_documento <> 0, " - " & e.nro_documento, "")))
            If listent.Count > 10 Then lista &= vbNewLine & "..."
            Return MessageBox.Show("Se encontraron los siguientes registros con datos similares." & vbNewLine &
                                   "¿Desea usar alguno de ellos en vez de crear uno nuevo?" & vbNewLine & vbNewLine & lista,
                                   If(titulo = "", "Registros similares", titulo), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        End Function
    End Class
End Namespace
