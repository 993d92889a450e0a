Public Class choselang
    Inherits System.Windows.Forms.Form
    Public Sub New(ByVal fp As FormPrincipale)
    End Sub
End Class
