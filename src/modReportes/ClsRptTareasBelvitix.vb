Namespace Global.modReportes
    Public Class ClsRptTareasBelvitix
    End Class
End Namespace
