Namespace Global.modReportes
    Public Class rptRemitoDistrBelvitix
    End Class
End Namespace
