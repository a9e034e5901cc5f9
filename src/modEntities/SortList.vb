Namespace Global.modEntities
    Public Class SortList
    End Class
End Namespace
