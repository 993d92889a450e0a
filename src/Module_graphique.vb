''' <summary>
''' Primitives de dessin : lignes, cercles, arcs, textes, points et poignées.
''' Les coordonnées reçues sont déjà multipliées par le zoom ; Y monte depuis l'origine donnée,
''' donc écran = (ox + x, oy - y).
''' </summary>
Public Module Module_graphique
    ' code stylo -> couleur sur fond noir (ModeAffichage 0), couleur sur fond blanc (modes 1 et 3),
    ' épaisseur en pixels pour le trait 0.7
    Private ReadOnly Stylos As New Dictionary(Of Integer, Object()) From {
        {1, {Color.White, Color.Black, 1.5F}}, {2, {Color.Red, Color.Red, 2.0F}},
        {3, {Color.Yellow, Color.DarkOrange, 1.5F}}, {4, {Color.Cyan, Color.Blue, 1.0F}},
        {5, {Color.Gray, Color.DimGray, 1.0F}}, {6, {Color.LimeGreen, Color.DarkGreen, 1.0F}},
        {7, {Color.Lime, Color.Green, 2.0F}}, {8, {Color.DeepSkyBlue, Color.RoyalBlue, 1.0F}},
        {9, {Color.Silver, Color.DimGray, 1.0F}}, {10, {Color.Gold, Color.DarkGoldenrod, 1.0F}},
        {11, {Color.Red, Color.Red, 2.0F}}, {12, {Color.DimGray, Color.LightGray, 1.0F}},
        {13, {Color.LightGreen, Color.SeaGreen, 1.0F}}, {14, {Color.Orange, Color.DarkOrange, 2.0F}},
        {15, {Color.DodgerBlue, Color.Blue, 1.0F}}, {16, {Color.Yellow, Color.Olive, 1.5F}},
        {17, {Color.LightSteelBlue, Color.SteelBlue, 1.5F}}, {18, {Color.OrangeRed, Color.Red, 2.0F}},
        {20, {Color.Magenta, Color.DarkMagenta, 1.0F}}, {21, {Color.RoyalBlue, Color.Blue, 1.0F}},
        {23, {Color.White, Color.Black, 1.0F}}, {25, {Color.Orange, Color.DarkOrange, 2.0F}},
        {222, {Color.Aqua, Color.Teal, 1.0F}}}
    ' épaisseurs en mm des styles de Combotrait : 0.7, 0.5, 0.3, 0.1, pointillé 0.5, axe 0.3
    Private ReadOnly Traits() As Single = {0.7F, 0.5F, 0.3F, 0.1F, 0.5F, 0.3F}

    Public Sub dessine(ByVal e As PaintEventArgs, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByVal typ As Short, ByVal couleur As Short, ByVal ox As Single, ByVal oy As Single, ByVal texte As String, ByVal style As Short)
        dessineClassique(e.Graphics, x1, y1, x2, y2, x3, y3, typ, couleur, ox, oy, texte, style)
    End Sub
    Public Sub dessinepb(ByVal pb As PictureBox, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByVal typ As Short, ByVal couleur As Short, ByVal ox As Single, ByVal oy As Single, Optional ByVal texte As String = "")
        ' tracé provisoire, effacé au prochain Refresh
        Using g As Graphics = pb.CreateGraphics()
            dessineClassique(g, x1, y1, x2, y2, x3, y3, typ, couleur, ox, oy, texte, 0)
        End Using
    End Sub
    Public Sub dessineClassique(ByVal g As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByVal typ As Short, ByVal couleur As Short, ByVal ox As Single, ByVal oy As Single, ByVal texte As String, ByVal style As Short)
        Dim st As Object() = Nothing
        If Not Stylos.TryGetValue(couleur, st) Then st = Stylos(1)
        If style < 0 Or style > 5 Then style = 0
        Dim col As Color = If(FormP.fd.ModeAffichage = 0, st(0), st(1))
        Dim sx As Single = ox + x1, sy As Single = oy - y1
        Using p As New Pen(col, CSng(st(2)) * Traits(style) / 0.7F)
            If style = 4 Then p.DashPattern = tiretspe
            If style = 5 Then p.DashPattern = tiretspe2
            Select Case typ
                Case 1 'ligne
                    g.DrawLine(p, sx, sy, ox + x2, oy - y2)
                Case 2 'cercle : rayon x2
                    If x2 > 0 Then g.DrawEllipse(p, sx - x2, sy - x2, 2 * x2, 2 * x2)
                Case 3 'arc : rayon x2, angle de départ y2, balayage x3 (degrés GDI+)
                    If x2 > 0 And x3 <> 0 Then g.DrawArc(p, sx - x2, sy - x2, 2 * x2, 2 * x2, y2, x3)
                Case 4 'texte
                    Using f As New Font(FontFamily.GenericSansSerif, 11, FontStyle.Regular, GraphicsUnit.Pixel), b As New SolidBrush(col)
                        g.DrawString(texte, f, b, sx, sy)
                    End Using
                Case 6 'point : petite croix
                    g.DrawLine(p, sx - 3, sy, sx + 3, sy)
                    g.DrawLine(p, sx, sy - 3, sx, sy + 3)
                Case 10 'poignée creuse, demi-côté x2
                    g.DrawRectangle(p, sx - x2, sy - x2, 2 * x2, 2 * x2)
                Case 11 'poignée pleine
                    Using b As New SolidBrush(col)
                        g.FillRectangle(b, sx - x2, sy - x2, 2 * x2, 2 * x2)
                    End Using
            End Select
        End Using
    End Sub
    ' coordonnées du dessin (non zoomées), converties avec le zoom et l'origine de fd
    Public Sub dessineLigne(ByVal g As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal couleur As Short, ByVal fd As FormDessin)
        dessineClassique(g, x1 * fd.zoom, y1 * fd.zoom, x2 * fd.zoom, y2 * fd.zoom, 0, 0, 1, couleur, fd.origine.Left, fd.origine.Top, "", 0)
    End Sub
    Public Sub dessineCercle(ByVal g As Graphics, ByVal cx As Single, ByVal cy As Single, ByVal rayon As Single, ByVal couleur As Short, ByVal fd As FormDessin)
        dessineClassique(g, cx * fd.zoom, cy * fd.zoom, rayon * fd.zoom, 0, 0, 0, 2, couleur, fd.origine.Left, fd.origine.Top, "", 0)
    End Sub
    ' poignée de déplacement d'un texte ou d'une cote : carré de ±4 pixels, comme le test de CTextes.isOnPoigneMove
    Public Sub dessinePoigneDeplace(ByVal g As Graphics, ByVal x As Single, ByVal y As Single, ByVal Origine As Point, ByVal zoom As Single)
        dessineClassique(g, x * zoom, y * zoom, 4, 0, 0, 0, 11, 21, Origine.X, Origine.Y, "", 0)
    End Sub
End Module
