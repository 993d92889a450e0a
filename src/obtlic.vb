Public Class obtlic
    Inherits System.Windows.Forms.Form
End Class
