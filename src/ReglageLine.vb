''' <summary>
''' Defines a public class with no members, giving instances no data or behavior.
''' </summary>
Public Class ReglageLine

End Class
