Namespace Global.modReportes
    Public Class rptComprobantesHojaDeRuta
    End Class
End Namespace
