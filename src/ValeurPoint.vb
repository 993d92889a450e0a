''' <summary>
''' Declares a class that has no fields, methods or handlers.
''' </summary>
Public Class ValeurPoint

End Class
