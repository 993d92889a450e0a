Public Class cubagevite
    Inherits System.Windows.Forms.Form
    Public Sub New(ByVal fir As Object)
    End Sub
End Class
