Partial Class FormDessin
    'dernier point validé par un clic FAO
    Friend axemainX As Single
    Friend axemainY As Single
    'intersections retenues par ajustage
    Friend linteri(200, 5) As Single

    Friend Function ConvertToEntity(ByVal IdEnt As Integer) As CEntity
        Return Selection.ConvertToEntity(Me, IdEnt)
    End Function

    ' Alloue les tableaux du dessin aux bornes des boucles d'enregistrement et d'ouverture
    ' (Enregistrement_2010, Ouvrir_2010), puis crée les panneaux des outils 85 et 86.
    Friend Sub InitVariables()
        ReDim tableaudessin(15, 100001), TableauParams(100001)
        ReDim fichierintersec(5, 100001), fichiercotation(11, 100001), textcotation(100001, 7)
        ReDim fichiercalque(3, 20), calquenom(20), indexcalque(20), MagOutils(20, 10)
        ReDim FonctionFao(1001, 20), FonctionFaoString(1001, 20), oldFonctionFao(1001, 20), oldFonctionFaoString(1001, 20)
        ReDim fichierfao(10000), fichiergrille(100, 100), fichiertangent(6, 3), EntityTangent(1, 3)
        ReDim cotfonc(3, 2), cotn(3), PXYcotation(11), memfonction(5), fichierimprime(8)
        ReDim fichierfonction(10, 2), taraudval(1), fichiercartouche(8), PoigneEdit(1)
        SuperEdition = -1
        CotationID = -1
        'le dessin se peint dès qu'il est prêt (Dessin_image_Paint ne peint rien tant que nopaint = 0)
        nopaint = 1
        zoom = 1
        'zoom de l'image de fond lu sur sa réglette (relu à l'ouverture, qui refuse 0)
        zoomimage = TrackBarZoomImage.Value / 30
        'taille des cotations que la fenêtre Options du dessin propose (OptionDessin_Load)
        sizevariable = 10
        'calque 0 : défini, visible, actif
        fichiercalque(1, 0) = 1 : fichiercalque(2, 0) = 1 : fichiercalque(3, 0) = 1
        ' liste des calques de FormP : le calque courant (index 0) lu par enregistre_type
        ModuleCalques.Calque_Chargement(Me)
        InitTool85()
        InitTool86()
    End Sub

    ' Grille de 101 x 101 points au pas donné, centrée sur le point cliqué (grillex, grilley).
    Friend Sub génèregrille(ByVal x As Single, ByVal y As Single, ByVal pas As Single)
        Dim i, j As Integer
        grillex = x
        grilley = y
        For i = 0 To 100
            For j = 0 To 100
                fichiergrille(i, j).X = x + (i - 50) * pas
                fichiergrille(i, j).Y = y + (j - 50) * pas
            Next j
        Next i
    End Sub
End Class
