''' <summary>
''' Élément de trajectoire de l'image vers G-code, en pixels de l'image (Y vers le bas).
''' </summary>
Public Class CGeometrieIB
    Public Enum GeometrieType
        Ligne = 1
        Cercle = 2
        Arc = 3
        Annotation = 101
    End Enum

    Public TypeGeo As Integer
    Public X As Single
    Public Y As Single
    Public X1 As Single
    Public Y1 As Single
    Public RAYON As Single
    Public ZEND As Single
    Public ID As String
    Public isSelect As Boolean

    Sub New(ByVal IdType As Integer)
        TypeGeo = IdType
    End Sub

    Public Sub Paint(ByVal g As Graphics, ByVal Origine As PointF, ByVal zoom As Single, ByVal col As Color)
    End Sub

    Public Function MinX(Optional ByVal dec As Integer = 0) As Single
    End Function
    Public Function MinY(Optional ByVal dec As Integer = 0) As Single
    End Function
    Public Function MaxX(Optional ByVal dec As Integer = 0) As Single
    End Function
    Public Function MaxY(Optional ByVal dec As Integer = 0) As Single
    End Function

    Public Function MouseOnLine(ByVal M As PointF, ByVal zoom As Single) As Boolean
    End Function
    Public Function MouseOnArc(ByVal M As PointF, ByVal snap As Integer) As Boolean
    End Function
    Public Function MouseOnCercle(ByVal M As PointF, ByVal snap As Integer) As Boolean
    End Function
    Public Function MouseOnAnnotation(ByVal M As PointF) As Boolean
    End Function
End Class
