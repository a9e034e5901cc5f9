' Saves tareas through the connection and transaction inherited from ClsMain, with entity
' properties that create an empty instance on first read. PersistirListaTareas saves a whole list
' as one unit and inserts the comunicacion and comunicacion_linea rows that each new tarea depends
' on. PersistirTarea saves the current Tarea, either in its own transaction or inside one the
' caller already opened. Errors are shown in a MessageBox, except when PersistirTarea runs in the
' caller's transaction, where they are rethrown.
Imports modEntities

Public Class ClsTarea
    Inherits ClsMain


#Region "tarea"

    Private _Tarea As tarea
    Private _Entidad As entidad
    Private _Usuario As usuario
    Private _Tarea_Categoria As tarea_categoria
    Private _Comunicacion As comunicacion = New comunicacion

    Public Property Tarea As tarea
        Get
            If _Tarea Is Nothing Then
                _Tarea = New tarea
            End If
            Return _Tarea
        End Get
        Set(value As tarea)
            _Tarea = value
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

    Public Property Comunicacion As comunicacion
        Get
            If _Comunicacion Is Nothing Then
                _Comunicacion = New comunicacion
            End If
            Return _Comunicacion
        End Get
        Set(value As comunicacion)
            _Comunicacion = value
        End Set
    End Property


    Public Property Tarea_categoria As tarea_categoria
        Get
            If _Tarea_Categoria Is Nothing Then
                _Tarea_Categoria = New tarea_categoria
            End If
            Return _Tarea_Categoria
        End Get
        Set(value As tarea_categoria)
            _Tarea_Categoria = value
        End Set
    End Property
    Public Property Usuario As usuario
        Get
            If _Usuario Is Nothing Then
                _Usuario = New usuario
            End If
            Return _Usuario
        End Get
        Set(value As usuario)
            _Usuario = value
        End Set
    End Property

    Private _lst_TareaUsuario As List(Of tarea)
    Public Property lst_TareaUsuario As List(Of tarea)
        Get
            If _lst_TareaUsuario Is Nothing Then
                _lst_TareaUsuario = New List(Of tarea)
            End If
            Return _lst_TareaUsuario
        End Get
        Set(value As List(Of tarea))
            _lst_TareaUsuario = value
        End Set
    End Property

    Private _lst_Tarea As List(Of tarea)
    Public Property lst_Tarea As List(Of tarea)
        Get
            If _lst_Tarea Is Nothing Then
                _lst_Tarea = New List(Of tarea)
            End If
            Return _lst_Tarea
        End Get
        Set(value As List(Of tarea))
            _lst_Tarea = value
        End Set
    End Property


    Private _Tarea_tarea_Finalizacion As tarea_tarea_finalizacion
    ''' <summary>
    ''' One transaction covers the list: state "N" is inserted, "U" updated, any other state
    ''' skipped. Any error rolls back every row, shows the message and returns False; True comes
    ''' only after the commit.
    ''' </summary>
    Public Function PersistirListaTareas(ByRef list_tarea As List(Of tarea)) As Boolean
        IniciarTrn()
        Try
            For Each tarea As modEntities.tarea In list_tarea

                Select Case tarea.EstadoFila
                    Case "N"
                        Try
                            ' Parent rows go first: the comunicacion Insert returns the id stored
                            ' in comunicacion_id, and the line Insert returns
                            ' comunicacion_linea_id for the tarea. All three get the current
                            ' FechaHora.
                            tarea.Comunicacion_linea.Comunicacion.fecha_hora = FechaHora()
                            tarea.Comunicacion_linea.comunicacion_id = tarea.Comunicacion_linea.Comunicacion.Insert(getConn, gettrn)
                            tarea.Comunicacion_linea.fechahora = FechaHora()
                            tarea.comunicacion_linea_id = tarea.Comunicacion_linea.Insert(getConn, gettrn)
                            tarea.fecha_hora = FechaHora()
                            tarea.Insert(getConn, gettrn)
                        Catch ex As Exception
                            gettrn.Rollback()
                            MessageBox.Show(ex.Message)
                            Return False
                        End Try

                    Case "U"
                        Try
                            tarea.Update(getConn, gettrn)
                        Catch ex As Exception
                            gettrn.Rollback()
                            MessageBox.Show(ex.Message)
                            Return False
                        End Try

                End Select

            Next
            gettrn.Commit()
            Return True
        Catch ex As Exception
            gettrn.Rollback()
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' With guardar True, this call opens, commits or rolls back its own transaction and shows
    ''' errors. With False, it runs in the caller's transaction and rethrows, carrying only the
    ''' message.
    ''' </summary>
    Public Function PersistirTarea(Optional ByVal guardar As Boolean = True) As Boolean
        If guardar Then
            IniciarTrn()
        End If
        Dim agregada As Boolean = False
        Try
            If Tarea.id = 0 Then
                With Tarea
                    .fecha_hora = FechaHora()
                    .Insert(getConn, gettrn)
                    ' The new tarea is also added to its comunicacion_linea's in-memory list.
                    ' agregada lets the catch take it out again if a later step, such as the
                    ' commit, fails.
                    .Comunicacion_linea.lst_Tarea.Add(Tarea)
                    agregada = True
                End With
            Else
                Tarea.Update(getConn, gettrn)
            End If

            If guardar Then
                gettrn.Commit()
            End If
            Return True
        Catch ex As Exception
            If agregada Then
                Tarea.Comunicacion_linea.lst_Tarea.Remove(Tarea)
            End If
            If guardar Then
                gettrn.Rollback()
                MessageBox.Show(ex.Message)
            Else
                Throw New Exception(ex.Message)
            End If
            Return False

        End Try
    End Function


#End Region

End Class
