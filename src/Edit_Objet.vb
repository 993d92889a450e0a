''' <summary>
''' Declares the Edit_Objet class, which has no members of its own here.
''' </summary>
Public Class Edit_Objet

End Class
