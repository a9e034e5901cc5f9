Namespace Global.modReportes
    ''' <summary>
    ''' The users' performance with their tasks: a book with the tasks of the period (by the date
    ''' they were registered) summed per responsible user and state, per user and category, and
    ''' the tasks still open past their due time.
    ''' </summary>
    Public Class ClsRptTareasBelvitix
        Inherits ClsMain

        Private ReadOnly _sesion As ClsVariablesSesion

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            _sesion = sesion
        End Sub

        ''' <summary>
        ''' Builds three reports in order: summary per user, tasks per user and category, and
        ''' overdue tasks. All three filter on the registration date by whole days, so both ends are
        ''' inclusive and the times in desde and hasta are ignored.
        ''' </summary>
        Public Function rptTareasBelvitix(ByVal desde As Date, ByVal hasta As Date) As Telerik.Reporting.ReportBook
            Dim libro As New Telerik.Reporting.ReportBook
            Dim periodo = FuncReportes.TextoPeriodo(desde, hasta)
            ' Taken once, so the overdue count in the summary and the overdue list use the same
            ' cutoff.
            Dim ahora = ClsMain.FechaHora
            Dim conn = _sesion.getConn
            ' CONCAT_WS skips NULL parts, and a task with no matching user gets an empty name.
            ' Grouping is by the user id, so two users with the same name stay apart.
            Dim usuario = "TRIM(CONCAT_WS(' ', u.apellido, u.nombre))"

            ' Each SUM of a comparison counts the rows where it holds, and CAST turns that count
            ' into an integer. A NULL state falls in none of the four state columns but counts as
            ' unfinished for Vencidas. For example, 3 finished out of 8 gives 37.5. Rows are
            ' ordered best rate first, then by more tasks.
            Dim resumen = FuncReportes.Tabla(conn,
                "SELECT " & usuario & " AS Usuario, COUNT(*) AS Asignadas, " &
                "CAST(SUM(t.estado = 'INICIADA') AS SIGNED) AS Iniciadas, CAST(SUM(t.estado = 'PROCESANDO') AS SIGNED) AS Procesando, " &
                "CAST(SUM(t.estado = 'FINALIZADA') AS SIGNED) AS Finalizadas, CAST(SUM(t.estado = 'CONFLICTO') AS SIGNED) AS Conflicto, " &
                "CAST(SUM(IFNULL(t.estado, '') <> 'FINALIZADA' AND t.fecha_hora_fin < @p2) AS SIGNED) AS Vencidas, " &
                "ROUND(SUM(t.estado = 'FINALIZADA') * 100 / COUNT(*), 2) AS PorcentajeFinalizadas " &
                "FROM tarea t LEFT JOIN usuario u ON u.id = t.usuario_id_responsable " &
                "WHERE DATE(t.fecha_hora) BETWEEN DATE(@p0) AND DATE(@p1) " &
                "GROUP BY t.usuario_id_responsable, u.apellido, u.nombre ORDER BY PorcentajeFinalizadas DESC, Asignadas DESC",
                desde, hasta, ahora)
            ' The footer totals are summed from the summary rows and formatted without decimals.
            libro.Reports.Add(New Telerik.Reporting.Report With {
                .Title = "Desempeño de Usuarios", .Subtitle = periodo, .DataSource = resumen,
                .Footer = "Tareas: " & FuncReportes.Suma(resumen, "Asignadas").ToString("N0") &
                          "    Finalizadas: " & FuncReportes.Suma(resumen, "Finalizadas").ToString("N0") &
                          "    Vencidas: " & FuncReportes.Suma(resumen, "Vencidas").ToString("N0")})

            ' A task without a category is grouped under an empty Categoria.
            Dim porCategoria = FuncReportes.Tabla(conn,
                "SELECT " & usuario & " AS Usuario, IFNULL(tc.descripcion, '') AS Categoria, COUNT(*) AS Tareas, " &
                "CAST(SUM(t.estado = 'FINALIZADA') AS SIGNED) AS Finalizadas " &
                "FROM tarea t LEFT JOIN usuario u ON u.id = t.usuario_id_responsable LEFT JOIN tarea_categoria tc ON tc.id = t.tarea_categoria_id " &
                "WHERE DATE(t.fecha_hora) BETWEEN DATE(@p0) AND DATE(@p1) " &
                "GROUP BY t.usuario_id_responsable, u.apellido, u.nombre, tc.descripcion ORDER BY Usuario, Categoria",
                desde, hasta)
            libro.Reports.Add(New Telerik.Reporting.Report With {.Title = "Tareas por Usuario y Categoría", .Subtitle = periodo, .DataSource = porCategoria})

            ' Uses the same conditions as the Vencidas column, so each user's rows here match that
            ' count. They are listed by earliest due time.
            Dim vencidas = FuncReportes.Tabla(conn,
                "SELECT " & usuario & " AS Usuario, IFNULL(tc.descripcion, '') AS Categoria, t.fecha_hora AS Registrada, " &
                "t.fecha_hora_fin AS Vence, t.estado AS Estado, t.descripcion AS Descripcion " &
                "FROM tarea t LEFT JOIN usuario u ON u.id = t.usuario_id_responsable LEFT JOIN tarea_categoria tc ON tc.id = t.tarea_categoria_id " &
                "WHERE DATE(t.fecha_hora) BETWEEN DATE(@p0) AND DATE(@p1) AND IFNULL(t.estado, '') <> 'FINALIZADA' AND t.fecha_hora_fin < @p2 " &
                "ORDER BY Usuario, t.fecha_hora_fin",
                desde, hasta, ahora)
            libro.Reports.Add(New Telerik.Reporting.Report With {.Title = "Tareas Vencidas sin Finalizar", .Subtitle = periodo, .DataSource = vencidas})
            Return libro
        End Function
    End Class
End Namespace
