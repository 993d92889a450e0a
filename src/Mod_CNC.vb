''' <summary>
''' Builds G-code text for a milling machine: two helical entries into the material, a
''' back-and-forth facing pass, concentric circular rings and concentric rectangles. Every function
''' is independent, shares no state and returns its block as a string for the caller to append to a
''' program. The helical entries finish on the centre at the target depth, while the ring and
''' rectangle paths emit only X and Y moves, so Z must already be set before they are used. Helical
''' lines end with vbNewLine, the other paths with sl.
''' </summary>
Module Mod_CNC
    ''' <summary>
    ''' The target depth is profdep plus propasse, so a negative propasse makes the helix descend.
    ''' </summary>
    Function génère_descente_elicoidale(ByVal pcentre As PointF, ByVal profdep As Single, ByVal rayonfraise As Single, ByVal propasse As Single) As String
        Dim cpy As String = ""
        Dim retour As String = vbNewLine
        ' petit soucis crée une petite marque d'outil sur le plan
        ' descente en helice dans la matière
        Dim newrayonfraise As Single = Math.Round(rayonfraise * 0.8, 2)

        ' The helix runs on 80% of the cutter radius rounded to two decimals, so a radius of 5
        ' gives arcs of radius 4 on either side of the centre. G40 cancels cutter radius
        ' compensation because the arcs are programmed on the tool centre.
        cpy = "G1 G40 X" & pcentre.X & "  Y" & pcentre.Y & " Z" & profdep & retour

        cpy += "G1 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & profdep & retour
        ' Each G3 is a counter-clockwise half circle between the points below and above the
        ' centre, so two lines make one turn. Z is profdep plus propasse over a shrinking divisor,
        ' so the descent is uneven: with profdep 0 and propasse -3 the values run -0.5, -0.6,
        ' -0.75, -1, -1.5, -1.71, -2, -2.4, -2.61, -2.73.
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + propasse / 6, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + propasse / 5, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + propasse / 4, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + propasse / 3, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + propasse / 2, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + propasse / 1.75, 2) & " R" & newrayonfraise & retour

        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + propasse / 1.5, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + propasse / 1.25, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + propasse / 1.15, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + propasse / 1.1, 2) & " R" & newrayonfraise & retour

        ' Both half circles sit at full depth, giving one flat turn that levels the bottom.
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + propasse, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + propasse, 2) & " R" & newrayonfraise & retour

        ' Unlike the arc depths, this final Z is not rounded.
        cpy += "G1 X" & pcentre.X & "  Y" & pcentre.Y & " Z" & profdep + propasse & retour

        Return cpy
    End Function

    Function Genere_Descente_Elicoidale(ByVal pcentre As PointF, ByVal profdep As Single, ByVal rayonfraise As Single, ByVal ProfEnd As Single) As String

        Dim cpy As String = ""
        Dim retour As String = vbNewLine
        ' The depth to go comes from the absolute end depth, so profdep 2 and ProfEnd -4 give
        ' profondeur -6, run through the same divisor schedule as the other helix.
        Dim profondeur As Single = ProfEnd - profdep
        ' petit soucis crée une petite marque d'outil sur le plan
        ' descente en helice dans la matière
        Dim newrayonfraise As Single = Math.Round(rayonfraise * 0.8, 2)

        cpy = "G1 G40 X" & pcentre.X & "  Y" & pcentre.Y & " Z" & profdep & retour
        cpy += "G1 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & profdep & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + profondeur / 6, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + profondeur / 5, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + profondeur / 4, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + profondeur / 3, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + profondeur / 2, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + profondeur / 1.75, 2) & " R" & newrayonfraise & retour

        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + profondeur / 1.5, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + profondeur / 1.25, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(profdep + profondeur / 1.15, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(profdep + profondeur / 1.1, 2) & " R" & newrayonfraise & retour

        ' The flat bottom turn and the final move use ProfEnd itself rather than profdep plus
        ' profondeur.
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y + newrayonfraise & " Z" & Math.Round(ProfEnd, 2) & " R" & newrayonfraise & retour
        cpy += "G3 X" & pcentre.X & "  Y" & pcentre.Y - newrayonfraise & " Z" & Math.Round(ProfEnd, 2) & " R" & newrayonfraise & retour

        cpy += "G1 X" & pcentre.X & "  Y" & pcentre.Y & " Z" & ProfEnd & retour

        Return cpy
    End Function

    ''' <summary>
    ''' Une passe de surfaçage à la profondeur z : allers-retours en X, départ hors matière à côté
    ''' du coin angleAttaque (1 +X+Y, 2 -X+Y, 3 +X-Y, 4 -X-Y, comme l'aperçu DESSINEsurface),
    ''' avancée en Y de 0.7 diamètre jusqu'au bord opposé, puis remontée rapide à zDepart.
    ''' </summary>
    Public Function Genere_Surfacage(ByVal diametreOutil As Single, ByVal centre As PointF, ByVal largeur As Single, ByVal hauteur As Single, ByVal z As Single, ByVal angleAttaque As Integer, ByVal zDepart As Single) As String
        Dim r As Single = diametreOutil / 2
        If diametreOutil <= 0 Then Return "" 'sans outil, aucune passe (le pas serait nul)
        ' Angle 1 or 3 starts on the +X side and 1 or 2 on the +Y side; any other value, including
        ' 0, gives -X -Y like 4.
        Dim sx As Integer = If(angleAttaque = 1 Or angleAttaque = 3, 1, -1)
        Dim sy As Integer = If(angleAttaque = 1 Or angleAttaque = 2, 1, -1)
        ' The start lies r beyond the X edge of the area, while Y is inset by r so the cutter edge
        ' just meets the Y edges.
        Dim x As Single = centre.X + sx * (largeur / 2 + r)
        Dim y As Single = centre.Y + sy * (hauteur / 2 - r)
        ' If the height is under the tool diameter, y and yfin fall on swapped sides, the exit
        ' test is already met and only one pass is cut.
        Dim yfin As Single = centre.Y - sy * (hauteur / 2 - r)
        Dim cpy As String = "G0 X" & Math.Round(x, 3) & " Y" & Math.Round(y, 3) & sl
        cpy &= "G1 Z" & Math.Round(z, 3) & sl
        Do
            ' Mirroring X about the centre reverses the pass direction on every row.
            x = 2 * centre.X - x
            cpy &= "G1 X" & Math.Round(x, 3) & sl
            ' The exit check comes after a cross pass, so the last row is always cut. Example:
            ' centre 0, width 100, height 50, tool 10, angle 1 starts at X55 Y20, steps Y by 7 to
            ' 13, 6, -1, -8, -15, clamps -22 to -20 and stops after that pass, seven rows in all.
            If sy * (y - yfin) <= 0 Then Exit Do
            y -= sy * diametreOutil * 0.7
            If sy * (y - yfin) < 0 Then y = yfin
            cpy &= "G1 Y" & Math.Round(y, 3) & sl
        Loop
        ' Rapid retract to zDepart once the last row is done.
        cpy &= "G0 Z" & Math.Round(zDepart, 3) & sl
        Return cpy
    End Function

    ''' <summary>
    ''' Escargot : cercles concentriques autour du centre, pas = rayon d'outil, jusqu'à
    ''' rayonPoche - rayonOutil - surepaisseur, puis retour au centre. XY seulement.
    ''' </summary>
    Public Function genere_escargot(ByVal centre As PointF, ByVal rayonOutil As Single, ByVal rayonPoche As Single, ByVal surepaisseur As Single) As String
        Dim cpy As String = ""
        ' rmax is the largest ring radius reached by the tool centre; pocket 20, tool 5 and
        ' allowance 1 give 14.
        Dim rmax As Single = rayonPoche - rayonOutil - surepaisseur
        If rayonOutil <= 0 Or rmax <= 0 Then Return ""
        Dim rc As Single = 0
        Do While rc < rmax
            ' Rings grow by one tool radius and the last is clamped to rmax, so the example cuts
            ' rings 5, 10 and 14.
            rc = Math.Min(rc + rayonOutil, rmax)
            ' Each ring starts at its +X point, then two counter-clockwise half circles of radius
            ' rc close the full turn.
            cpy &= "G1 X" & Math.Round(centre.X + rc, 3) & " Y" & Math.Round(centre.Y, 3) & sl
            cpy &= "G3 X" & Math.Round(centre.X - rc, 3) & " Y" & Math.Round(centre.Y, 3) & " R" & Math.Round(rc, 3) & sl
            cpy &= "G3 X" & Math.Round(centre.X + rc, 3) & " Y" & Math.Round(centre.Y, 3) & " R" & Math.Round(rc, 3) & sl
        Loop
        ' Ends by moving back to the centre in XY; Z is left unchanged.
        cpy &= "G1 X" & Math.Round(centre.X, 3) & " Y" & Math.Round(centre.Y, 3) & sl
        Return cpy
    End Function

    ''' <summary>
    ''' Rectangles concentriques autour du centre (le G1 au centre est déjà écrit par l'appelant),
    ''' pas = rayon de fraise, le dernier ayant les côtés longueurX x longueurY.
    ''' </summary>
    Public Function GénèrePasseCarré(ByVal rayonFraise As Single, ByVal centre As PointF, ByVal longueurX As Single, ByVal longueurY As Single) As String
        Dim cpy As String = ""
        Dim hx As Single = longueurX / 2, hy As Single = longueurY / 2
        ' Zero or negative lengths keep the loop from running, so the result is empty as well.
        If rayonFraise <= 0 Then Return ""
        Dim d As Single = 0
        ' The larger half-side drives the number of rectangles; the smaller one stops growing once
        ' reached.
        Do While d < Math.Max(hx, hy)
            d = Math.Min(d + rayonFraise, Math.Max(hx, hy))
            ' Example lengths 40 by 10 with radius 4: d runs 4, 8, 12, 16, 20 and ay is capped at
            ' 5, so rectangles go from 8 by 8 to 40 by 10.
            Dim ax As Single = Math.Min(d, hx), ay As Single = Math.Min(d, hy)
            ' Each rectangle starts at the +X +Y corner and goes round through -X and -Y, closing
            ' on its starting corner.
            cpy &= "G1 X" & Math.Round(centre.X + ax, 3) & " Y" & Math.Round(centre.Y + ay, 3) & sl
            cpy &= "G1 X" & Math.Round(centre.X - ax, 3) & sl
            cpy &= "G1 Y" & Math.Round(centre.Y - ay, 3) & sl
            cpy &= "G1 X" & Math.Round(centre.X + ax, 3) & sl
            cpy &= "G1 Y" & Math.Round(centre.Y + ay, 3) & sl
        Loop
        Return cpy
    End Function
End Module
