Public Class licensequest
    Inherits System.Windows.Forms.Form
End Class
