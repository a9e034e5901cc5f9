Namespace Global.modReportes
    Public Class FrmConsultaReports
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
