Namespace Global.modReportes
    Public Class rptRankingIncobrablesPorVendedor
    End Class
End Namespace
