''' <summary>
''' Primitives de dessin : lignes, cercles, arcs, textes, points et poignées.
''' </summary>
Public Module Module_graphique
    Public Sub dessine(ByVal e As PaintEventArgs, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByVal typ As Short, ByVal couleur As Short, ByVal ox As Single, ByVal oy As Single, ByVal texte As String, ByVal style As Short)
    End Sub
    Public Sub dessinepb(ByVal pb As PictureBox, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByVal typ As Short, ByVal couleur As Short, ByVal ox As Single, ByVal oy As Single, Optional ByVal texte As String = "")
    End Sub
    Public Sub dessineClassique(ByVal g As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByVal typ As Short, ByVal couleur As Short, ByVal ox As Single, ByVal oy As Single, ByVal texte As String, ByVal style As Short)
    End Sub
    Public Sub dessineLigne(ByVal g As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal couleur As Short, ByVal fd As FormDessin)
    End Sub
    Public Sub dessineCercle(ByVal g As Graphics, ByVal cx As Single, ByVal cy As Single, ByVal rayon As Single, ByVal couleur As Short, ByVal fd As FormDessin)
    End Sub
    Public Sub dessinePoigneDeplace(ByVal g As Graphics, ByVal x As Single, ByVal y As Single, ByVal Origine As Point, ByVal zoom As Single)
    End Sub
End Module
