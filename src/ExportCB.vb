Public Class ExportCB
    Public Function Rendu(ByVal entites As CEntitys) As String
        Return ""
    End Function
End Class
