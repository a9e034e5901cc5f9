Namespace Global.modReportes
    ''' <summary>
    ''' A window that shows one report: callers set ReportViewer1.Report, call RefreshReport and
    ''' show it with Show or ShowDialog.
    ''' </summary>
    Public Class FrmConsultaReports

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>The window takes the report's title when it opens.</summary>
        Private Sub FrmConsultaReports_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            If ReportViewer1.Report IsNot Nothing AndAlso ReportViewer1.Report.Reports.Count > 0 AndAlso
               Not String.IsNullOrEmpty(ReportViewer1.Report.Reports(0).Title) Then
                Me.Text = ReportViewer1.Report.Reports(0).Title
            End If
        End Sub
    End Class
End Namespace
