Namespace Global.modFiscal
    Public Class ClsFiscal
    End Class
End Namespace
