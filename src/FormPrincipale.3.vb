Partial Public Class FormPrincipale
   Inherits System.Windows.Forms.Form



End Class
