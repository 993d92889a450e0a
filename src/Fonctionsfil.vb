Public Class Fonctionsfil
    Inherits System.Windows.Forms.Form
End Class
