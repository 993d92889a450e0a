''' <summary>
''' Profil formé d'entités CEntity (poches, tournage, décalages).
''' </summary>
Public Class CProfilEntity
    Public Entitys As New CEntitys
    Public PStart As PointF
    Public PToucheFirst As PointF
    Public PStartProfil As PointF
    Public Origine As PointF
    Public Zoom As Single = 1
    Public PointTraject() As PointF

    Public Sub StringToObjet(ByVal concat As String)
    End Sub

    Public Function ConcatToString() As String
        Return ""
    End Function

    Public Sub Paint(ByVal g As Graphics, ByVal col As Color)
    End Sub

    Public Sub CentreDessin(ByVal ecran As PictureBox)
    End Sub

    Public ReadOnly Property RectDessin() As RectangleF
        Get
            Return New RectangleF
        End Get
    End Property

    Public Sub TrouvePointsRef(ByVal M As PointF)
    End Sub

    Public Function ReturnPointf(ByVal ent As CEntity) As PointF
        Return New PointF
    End Function

    Public Function TransformeToProfil(ByVal b As Boolean) As String
        Return ""
    End Function

    Public Function TransformeToProfilTurn(ByVal PointStart As PointF, ByVal b As Boolean) As String
        Return ""
    End Function

    Public Sub TrouveTrajectoire(ByVal rayonOutil As Single)
    End Sub

    Public Function TransformeToTrajectoire() As String
        Return ""
    End Function

    Public Sub SortByProfilTurn()
    End Sub

    Public Sub SimplyProfilWithIntersection()
    End Sub
End Class
