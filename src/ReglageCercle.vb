''' <summary>
''' Declares an empty public class; instances carry no fields, methods or state of their own.
''' </summary>
Public Class ReglageCercle

End Class
