Namespace Global.modReportes
    Public Class rptComisionParaRevendedor
    End Class
End Namespace
