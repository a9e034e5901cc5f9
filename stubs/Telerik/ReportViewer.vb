' Stand-in for Telerik Reporting's WinForms report viewer: it shows a report's data plainly.
Namespace Telerik.ReportViewer.WinForms
    Public Class ReportViewer
        Inherits System.Windows.Forms.UserControl
    End Class
End Namespace
