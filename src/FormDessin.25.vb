Partial Class FormDessin
    'dernier point validé par un clic FAO
    Friend axemainX As Single
    Friend axemainY As Single
    'intersections retenues par ajustage
    Friend linteri(200, 5) As Single

    Friend Function ConvertToEntity(ByVal IdEnt As Integer) As CEntity
        Return Selection.ConvertToEntity(Me, IdEnt)
    End Function

    Friend Sub InitVariables()
    End Sub

    Friend Sub génèregrille(ByVal x As Single, ByVal y As Single, ByVal pas As Single)
    End Sub
End Class
