''' <summary>
''' Declares the ValeurPoint1 class, which has no members of its own here.
''' </summary>
Public Class ValeurPoint1

End Class
