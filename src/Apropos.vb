Public Class Apropos
    Inherits System.Windows.Forms.Form
End Class
