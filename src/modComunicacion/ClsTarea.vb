Namespace Global.modComunicacion
    ''' <summary>Loads the task lists of the task screens and saves a task.</summary>
    Public Class ClsTarea
        Inherits ClsMain

        Public Shared ReadOnly Estados As String() = {"INICIADA", "PROCESANDO", "CONFLICTO", "FINALIZADA"}

        Private _Tarea As tarea
        Public Property Tarea As tarea
            Get
                If _Tarea Is Nothing Then _Tarea = New tarea
                Return _Tarea
            End Get
            Set(value As tarea)
                _Tarea = value
            End Set
        End Property

        Private _lst_Tarea As List(Of tarea)
        Public Property lst_Tarea As List(Of tarea)
            Get
                If _lst_Tarea Is Nothing Then _lst_Tarea = New List(Of tarea)
                Return _lst_Tarea
            End Get
            Set(value As List(Of tarea))
                _lst_Tarea = value
            End Set
        End Property

        ''' <summary>
        ''' Loads lst_Tarea with the tasks in the states asked for; finished ones only when due
        ''' between the dates. entidad_id, usuario_id (responsible) and
        ''' tarea_categoria_id filter when not 0.
        ''' </summary>
        Public Sub CargarTareas(ByVal iniciada As Boolean, ByVal procesando As Boolean, ByVal conflicto As Boolean, ByVal finalizada As Boolean,
                                ByVal desde As Date, ByVal hasta As Date, ByVal entidad_id As Integer, ByVal usuario_id As Integer, ByVal tarea_categoria_id As Integer)
            Dim estados As New List(Of String)
            If iniciada Then estados.Add("INICIADA")
            If procesando Then estados.Add("PROCESANDO")
            If conflicto Then estados.Add("CONFLICTO")
            If finalizada Then estados.Add("FINALIZADA")
            lst_Tarea = tarea.FillListByFiltro(estados, desde, hasta, entidad_id, usuario_id, tarea_categoria_id, getConn)
        End Sub

        ''' <summary>
        ''' Saves Tarea (inserted when new, else updated) with a log line of who did it, in a
        ''' transaction of its own; False (after showing the error) when it fails.
        ''' </summary>
        Public Function PersistirTarea() As Boolean
            IniciarTrn()
            Try
                Dim nueva = Tarea.id = 0
                If nueva Then
                    If Tarea.fecha_hora = Date.MinValue Then Tarea.fecha_hora = FechaHora()
                    If Tarea.usuario_id_registro = 0 Then Tarea.usuario_id_registro = ClsVariablesSesion.Instancia.Usuario.id
                    Tarea.Insert(getConn, gettrn)
                Else
                    Tarea.Update(getConn, gettrn)
                End If
                Dim l As New log(If(nueva, "ALTA TAREA", "MODIFICACION TAREA"), "tarea", Tarea.id, "Tarea " & Tarea.id & " - " & Tarea.estado)
                l.Insert(getConn, gettrn)
                gettrn.Commit()
                Return True
            Catch ex As Exception
                gettrn.Rollback()
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        End Function
    End Class
End Namespace
