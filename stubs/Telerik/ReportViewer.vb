' Stand-in for Telerik Reporting's WinForms report viewer (Telerik.ReportViewer.WinForms.ReportViewer):
' a plain renderer that shows each report's title, heading lines, rows (in a grid) and footer.
Imports System.Data
Imports System.Drawing
Imports Telerik.Reporting

Namespace Telerik.ReportViewer.WinForms

    Public Enum ProcessingState
        Ready
        Processing
    End Enum

    ''' <summary>The texts the viewer shows; forms may set them in their own language.</summary>
    Public Class TextResources
        ''' <summary>
        ''' Of these texts only NoPageToDisplay, ProcessingReportMessage and MissingReportSource are
        ''' shown. The rest are only held for forms that set them, since this viewer has no toolbar,
        ''' page navigation or parameter area.
        ''' </summary>
        Public Property AllFiles As String = "All files"
        Public Property BackToolTip As String = "Back"
        Public Property CurrentPageToolTip As String = "Current page"
        Public Property DocumentMapToolTip As String = "Document map"
        Public Property FirstPageToolTip As String = "First page"
        Public Property ForwardToolTip As String = "Forward"
        Public Property GenericMessageBoxCaption As String = "Report viewer"
        Public Property LabelOf As String = "of"
        Public Property LastPageToolTip As String = "Last page"
        Public Property MissingReportSource As String = "No report has been given."
        Public Property NextPageToolTip As String = "Next page"
        Public Property NoPageToDisplay As String = "No rows to show."
        Public Property PageSetupToolTip As String = "Page setup"
        Public Property ParametersToolTip As String = "Parameters"
        Public Property PreviousPageToolTip As String = "Previous page"
        Public Property PrintToolTip As String = "Print"
        Public Property ProcessingReportMessage As String = "Generating report..."
        Public Property RefreshToolTip As String = "Refresh"
        Public Property ReportParametersEmptyStringError As String = "Empty value not allowed."
        Public Property ReportParametersInputDataError As String = "Please enter every parameter."
        Public Property ReportParametersInvalidValueText As String = "Invalid value"
        Public Property ReportParametersNoValueText As String = "Value required"
        Public Property ReportParametersNullText As String = "Null"
        Public Property ReportParametersPreviewButtonText As String = "Preview"
        Public Property ReportParametersSelectAllText As String = "Select all"
        Public Property StopProcessing As String = "Report processing was stopped."
        Public Property StopToolTip As String = "Stop"
        Public Property TotalPagesToolTip As String = "Total pages"
        Public Property ZoomToPageWidth As String = "Page width"
        Public Property ZoomToWholePage As String = "Whole page"
    End Class

    ''' <summary>
    ''' Shows the Report (a report or a book of reports) when RefreshReport is called: for each
    ''' report its Title, its Subtitle lines, its rows in a read-only grid and its Footer lines.
    ''' ZoomPercent scales the text.
    ''' </summary>
    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly _resources As New TextResources
        Private _zoom As Integer = 100
        Private _state As ProcessingState = ProcessingState.Ready
        Private ReadOnly _lblEstado As New Label
        Private ReadOnly _contenido As New Panel

        Public Sub New()
            _lblEstado.Dock = DockStyle.Top
            _lblEstado.Height = 20
            _lblEstado.TextAlign = ContentAlignment.MiddleLeft
            _contenido.Dock = DockStyle.Fill
            _contenido.AutoScroll = True
            _contenido.BackColor = Color.White
            Controls.Add(_contenido)
            Controls.Add(_lblEstado)
        End Sub

        ''' <summary>Until a report is shown, the status line says there is none (in the texts the form set).</summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            If _lblEstado.Text = "" Then _lblEstado.Text = _resources.NoPageToDisplay
        End Sub

        Public Property Report As IReportDocument

        Public ReadOnly Property Resources As TextResources
            Get
                Return _resources
            End Get
        End Property

        Public ReadOnly Property ProcessingState As ProcessingState
            Get
                Return _state
            End Get
        End Property

        ''' <summary>The text size in percent of the normal one.</summary>
        Public Property ZoomPercent As Integer
            Get
                Return _zoom
            End Get
            Set(ByVal value As Integer)
                If value <= 0 Then value = 100
                _zoom = value
                AplicarZoom(_contenido)
            End Set
        End Property

        ''' <summary>Processes the Report and shows it.</summary>
        Public Sub RefreshReport()
            ' Processing happens within this call, so ProcessingState reads Processing only while
            ' it runs. No pages are produced: the report shows as labels and grids.
            _state = ProcessingState.Processing
            _lblEstado.Text = _resources.ProcessingReportMessage
            _lblEstado.Refresh()
            _contenido.SuspendLayout()
            Try
                For Each c As Control In _contenido.Controls.Cast(Of Control).ToList
                    c.Dispose()
                Next
                _contenido.Controls.Clear()
                If Report Is Nothing Then
                    _lblEstado.Text = _resources.MissingReportSource
                    Return
                End If
                Dim reports = Report.Reports
                Dim filas = 0
                Dim lista As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown,
                                                       .WrapContents = False, .AutoScroll = True}
                If reports.Count <> 1 Then _contenido.Controls.Add(lista)
                For Each r In reports
                    ' Only a DataTable DataSource gives rows here. Any other data source, such as
                    ' a list or a DataSet, shows an empty grid, unlike Telerik Reporting, which
                    ' binds such sources.
                    Dim tabla = If(TryCast(r.DataSource, DataTable), New DataTable)
                    filas += tabla.Rows.Count
                    If reports.Count = 1 Then
                        MostrarUnico(r, tabla)
                    Else
                        AgregarSeccion(lista, r, tabla)
                    End If
                Next
                ' The status line counts rows, not pages, in fixed Spanish words not taken from
                ' Resources: 1 row gives "1 fila", 3 rows give "3 filas".
                _lblEstado.Text = If(filas = 0, _resources.NoPageToDisplay, filas & " " & If(filas = 1, "fila", "filas"))
                AplicarZoom(_contenido)
                If reports.Count <> 1 Then
                    AjustarAlto(lista)
                    AddHandler lista.Resize, Sub() AjustarAlto(lista)
                End If
            Finally
                _contenido.ResumeLayout()
                _state = ProcessingState.Ready
            End Try
        End Sub

        ''' <summary>One report: its title and lines on top, the grid filling the rest, the footer below.</summary>
        Private Sub MostrarUnico(ByVal r As Report, ByVal tabla As DataTable)
            Dim tlp As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 1, .RowCount = 4}
            tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            tlp.RowStyles.Add(New RowStyle(SizeType.AutoSize))
            tlp.RowStyles.Add(New RowStyle(SizeType.AutoSize))
            tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
            tlp.RowStyles.Add(New RowStyle(SizeType.AutoSize))
            _contenido.Controls.Add(tlp)
            tlp.Controls.Add(Texto(r.Title, True), 0, 0)
            tlp.Controls.Add(Texto(r.Subtitle, False), 0, 1)
            Dim dgv = Grilla(tabla)
            dgv.Dock = DockStyle.Fill
            tlp.Controls.Add(dgv, 0, 2)
            tlp.Controls.Add(Texto(r.Footer, True), 0, 3)
            Formatear(dgv, tabla)
        End Sub

        ''' <summary>A report of a book: its grid is as high as its rows.</summary>
        Private Sub AgregarSeccion(ByVal lista As FlowLayoutPanel, ByVal r As Report, ByVal tabla As DataTable)
            lista.Controls.Add(Texto(r.Title, True))
            lista.Controls.Add(Texto(r.Subtitle, False))
            Dim dgv = Grilla(tabla)
            dgv.ScrollBars = ScrollBars.Horizontal
            lista.Controls.Add(dgv)
            Formatear(dgv, tabla)
            lista.Controls.Add(Texto(r.Footer, True))
        End Sub

        Private Sub AjustarAlto(ByVal lista As FlowLayoutPanel)
            For Each c As Control In lista.Controls
                If TypeOf c Is DataGridView Then
                    Dim dgv = DirectCast(c, DataGridView)
                    dgv.Width = Math.Max(lista.ClientSize.Width - 25, 200)
                    dgv.Height = dgv.ColumnHeadersHeight + Math.Max(dgv.Rows.Count, 1) * dgv.RowTemplate.Height + 22
                End If
            Next
        End Sub

        Private Function Texto(ByVal t As String, ByVal negrita As Boolean) As Label
            Return New Label With {.AutoSize = True, .Text = If(t, ""), .Tag = If(negrita, "negrita", "texto"),
                                   .Margin = New Padding(3, 3, 3, 3), .Visible = Not String.IsNullOrEmpty(t)}
        End Function

        ''' <summary>A read-only grid of the rows (its row headers stay: without them Mono's grid can't scroll to its last columns).</summary>
        Private Function Grilla(ByVal tabla As DataTable) As DataGridView
            Return New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                          .RowHeadersWidth = 20, .BackgroundColor = Color.White,
                                          .DataSource = tabla}
        End Function

        ''' <summary>Amounts with two decimals aligned right; dates without the time when all are at midnight.</summary>
        Private Sub Formatear(ByVal dgv As DataGridView, ByVal tabla As DataTable)
            Dim formato = Sub()
                              For Each col As DataGridViewColumn In dgv.Columns
                                  col.SortMode = DataGridViewColumnSortMode.NotSortable
                                  If Not tabla.Columns.Contains(col.DataPropertyName) Then Continue For
                                  Dim t = tabla.Columns(col.DataPropertyName).DataType
                                  If t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single) Then
                                      col.DefaultCellStyle.Format = "N2"
                                      col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                  ElseIf t Is GetType(Date) AndAlso tabla.Rows.Cast(Of DataRow).All(Function(f) f.IsNull(col.DataPropertyName) OrElse CDate(f(col.DataPropertyName)).TimeOfDay = TimeSpan.Zero) Then
                                      col.DefaultCellStyle.Format = "d"
                                  End If
                              Next
                              ' Sized once the cells hold their text (Mono's automatic sizing leaves the last columns out of the scroll range).
                              dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                          End Sub
            ' The grid makes its columns when it binds, which may be once it is shown.
            AddHandler dgv.DataBindingComplete, Sub() formato()
            formato()
        End Sub

        Private Sub AplicarZoom(ByVal padre As Control)
            ' Zoom only rescales fonts and grid row height. At 150 with an 8 pt font the size is
            ' 12 pt and rows are 28 px high, with titles at 14.4 pt bold.
            Dim tam = Me.Font.Size * _zoom / 100.0F
            For Each c As Control In padre.Controls
                If TypeOf c Is DataGridView Then
                    Dim dgv = DirectCast(c, DataGridView)
                    dgv.DefaultCellStyle.Font = New Font(Me.Font.FontFamily, tam)
                    dgv.ColumnHeadersDefaultCellStyle.Font = New Font(Me.Font.FontFamily, tam, FontStyle.Bold)
                    dgv.RowTemplate.Height = CInt(tam * 2) + 4
                    dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                ElseIf TypeOf c Is Label Then
                    Dim negrita = CStr(c.Tag) = "negrita"
                    c.Font = New Font(Me.Font.FontFamily, If(negrita, tam * 1.2F, tam), If(negrita, FontStyle.Bold, FontStyle.Regular))
                Else
                    AplicarZoom(c)
                End If
            Next
        End Sub
    End Class

End Namespace
