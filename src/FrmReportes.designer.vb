<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReportes
    Inherits modReportes.FrmReportes

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Resources.AllFiles = "Todos los archivos"
        Me.ReportViewer1.Resources.BackToolTip = "Navegue hacia atrás en la historia"
        Me.ReportViewer1.Resources.CurrentPageToolTip = "Página actual"
        Me.ReportViewer1.Resources.DocumentMapToolTip = "Haga clic para cerrar el documento mapa | Haga clic para abrir documento de mapa"
        Me.ReportViewer1.Resources.FirstPageToolTip = "Primera página"
        Me.ReportViewer1.Resources.ForwardToolTip = "Navegue hacia adelante en la historia"
        Me.ReportViewer1.Resources.GenericMessageBoxCaption = "Visor de informes"
        Me.ReportViewer1.Resources.LabelOf = "de"
        Me.ReportViewer1.Resources.LastPageToolTip = "Última página"
        Me.ReportViewer1.Resources.MissingReportSource = "No se ha especificado el origen de la definición de informe."
        Me.ReportViewer1.Resources.NextPageToolTip = "Proxima pagina."
        Me.ReportViewer1.Resources.NoPageToDisplay = "No página para mostrar."
        Me.ReportViewer1.Resources.PageSetupToolTip = "Opciones de pagina..."
        Me.ReportViewer1.Resources.ParametersToolTip = "Haga clic para cerrar el área de parámetros | Haga clic para abrir el área de pará" &
    "metros"
        Me.ReportViewer1.Resources.PreviousPageToolTip = "Pagina anterior"
        Me.ReportViewer1.Resources.PrintToolTip = "Imprimir Reporte"
        Me.ReportViewer1.Resources.ProcessingReportMessage = "Generando reporte..."
        Me.ReportViewer1.Resources.RefreshToolTip = "Actualizar"
        Me.ReportViewer1.Resources.ReportParametersEmptyStringError = "Valor de cadena vacío no permitido."
        Me.ReportViewer1.Resources.ReportParametersInputDataError = "Por favor, los datos de entrada para todos los parámetros."
        Me.ReportViewer1.Resources.ReportParametersInvalidValueText = "Valor invalido"
        Me.ReportViewer1.Resources.ReportParametersNoValueText = "Requiere un valor"
        Me.ReportViewer1.Resources.ReportParametersNullText = "No Aplicar"
        Me.ReportViewer1.Resources.ReportParametersPreviewButtonText = "Buscar"
        Me.ReportViewer1.Resources.ReportParametersSelectAllText = "Seleccionar Todos"
        Me.ReportViewer1.Resources.StopProcessing = "El procesamiento de informes se canceló."
        Me.ReportViewer1.Resources.StopToolTip = "Parar"
        Me.ReportViewer1.Resources.TotalPagesToolTip = "Total paginas"
        Me.ReportViewer1.Resources.ZoomToPageWidth = "Ancho de página"
        Me.ReportViewer1.Resources.ZoomToWholePage = "Toda la página"
        '
        'FrmReportes
        '
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Name = "FrmReportes"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
