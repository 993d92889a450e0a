' Draws the live preview of a dimension while the pointer moves, for two picked elements. The
' first method handles two picks with type code 2 or 3 in row 1 of tableaudessin. The second
' handles a type 1 pick paired with a type 2 or 3 pick. Both read shared state: cotfonc rows 0 and
' 1 hold the picks' column indices into tableaudessin, cotn records how many picks exist, cotfonc
' row 2 holds a placement point once a third pick is made, and zoom and origine map drawing units
' onto the image. Each preview is horizontal when the pointer or placement point lies strictly
' between the two X values, vertical when it lies between the two Y values, and aligned otherwise.
' The shape is drawn as two extension lines and one dimension line through dessinepb, and
' texteprovi places the rounded length.
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Measures between the reference points in rows 3 and 4 of two picks with type code 2 or 3. sx
    ''' and sy are the pointer position in drawing units, not yet scaled by zoom, and are passed
    ''' ByRef but never reassigned here.
    ''' </summary>
    Friend Sub cotationmove2_ent_cercles(ByRef sx As Single, ByRef sy As Single)
        ' With On Error Resume Next a failing statement, such as an index outside tableaudessin,
        ' is skipped and execution continues, so a preview can be drawn only in part instead of
        ' raising.
        On Error Resume Next
        Dim txt As String, longueur As Single, angle As Single, line1 As ModuleStructures.CadLine, sizt As Single
        sizt = sizevariable
        'si le premier element est un cercle
        If tableaudessin(1, cotfonc(0, 1)) <> 1 Then
            'cote entre deux cercles

            If (cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 0 And tableaudessin(1, cotfonc(0, 1)) = 2 And tableaudessin(1, cotfonc(1, 1)) = 2) Or (cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 0 And tableaudessin(1, cotfonc(0, 1)) = 3 And tableaudessin(1, cotfonc(1, 1)) = 3) Or _
    (cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 0 And tableaudessin(1, cotfonc(0, 1)) = 2 And tableaudessin(1, cotfonc(1, 1)) = 3) Or _
    (cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 0 And tableaudessin(1, cotfonc(0, 1)) = 3 And tableaudessin(1, cotfonc(1, 1)) = 2) Then
                'cote horizontal

                If (sx > tableaudessin(3, cotfonc(0, 1)) And sx < tableaudessin(3, cotfonc(1, 1)) And clickoutil <> 6) Or (sx < tableaudessin(3, cotfonc(0, 1)) And sx > tableaudessin(3, cotfonc(1, 1)) And clickoutil <> 6) Then
                    ' The horizontal case is chosen because sx lies strictly between the two X
                    ' values and clickoutil is not 6. Example: X values 10 and 40 with sx = 25
                    ' give 10 - 40 = -30, which the next line turns into 30.
                    longueur = tableaudessin(3, cotfonc(0, 1)) - tableaudessin(3, cotfonc(1, 1))
                    If longueur < 0 Then longueur *= -1
                    ' Rounding to two decimals happens before the implicit Single-to-String
                    ' conversion on the next line, and that conversion formats with the current
                    ' culture's decimal separator.
                    longueur = Math.Round(longueur, 2)
                    ' Every coordinate sent to dessinepb below is multiplied by zoom, with
                    ' origine.Left and origine.Top passed alongside, whereas texteprovi receives
                    ' sx and sy unscaled.
                    txt = longueur
                    'ligne 1
                    dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, tableaudessin(3, cotfonc(0, 1)) * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'ligne 2
                    dessinepb(Dessin_image, tableaudessin(3, cotfonc(1, 1)) * zoom, tableaudessin(4, cotfonc(1, 1)) * zoom, tableaudessin(3, cotfonc(1, 1)) * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'ligne 3
                    dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, sy * zoom, tableaudessin(3, cotfonc(1, 1)) * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'texte
                    texteprovi(0, txt, "arial black", sizevariable, sx, sy)
                    ' Without this exit the aligned block further down would also run, because it
                    ' has no condition of its own and would draw a second dimension over this one.
                    Exit Sub
                End If
                'cote vertical
                If (sy > tableaudessin(4, cotfonc(0, 1)) And sy < tableaudessin(4, cotfonc(1, 1)) And clickoutil <> 6) Or (sy < tableaudessin(4, cotfonc(0, 1)) And sy > tableaudessin(4, cotfonc(1, 1)) And clickoutil <> 6) Then
                    ' The vertical case is reached when sx is outside the X span or clickoutil is
                    ' 6. Example: Y values 20 and 60 with sy = 40 give a length of 40, and the
                    ' text is drawn at 270 to follow the vertical dimension line.
                    longueur = tableaudessin(4, cotfonc(0, 1)) - tableaudessin(4, cotfonc(1, 1))
                    If longueur < 0 Then longueur *= -1
                    longueur = Math.Round(longueur, 2)
                    txt = longueur
                    'ligne 1
                    dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, sx * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'ligne 2
                    dessinepb(Dessin_image, tableaudessin(3, cotfonc(1, 1)) * zoom, tableaudessin(4, cotfonc(1, 1)) * zoom, sx * zoom, tableaudessin(4, cotfonc(1, 1)) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'ligne 3
                    dessinepb(Dessin_image, sx * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, sx * zoom, tableaudessin(4, cotfonc(1, 1)) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'texte
                    texteprovi(270, txt, "arial black", sizevariable, sx, sy)
                    Exit Sub
                End If
                'cote aligné
                longueur = Modulefonction1.distancepyta(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(3, cotfonc(1, 1)), tableaudessin(4, cotfonc(1, 1)))
                If longueur < 0 Then longueur *= -1
                longueur = Math.Round(longueur, 2)
                txt = longueur
                angle = Modulefonction1.distancerayon(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(3, cotfonc(1, 1)), tableaudessin(4, cotfonc(1, 1)), 0)
                ' The result of distancerayon is scaled by degrées and then folded: a value above
                ' 90 and below 271 loses 180, so 200 becomes 20 and the sign flip gives -20, while
                ' 45 is not folded and becomes -45.
                angle = angle * degrées
                If angle > 90 And angle < 271 Then angle -= 180
                angle *= -1
                ' line1 is an output here: parral_ligne fills it from the segment and the pointer.
                ' Its p1 and p2 become the ends of the dimension line, and each end is joined by
                ' an extension line to the matching reference point.
                Modulefonction1.parral_ligne(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(3, cotfonc(1, 1)), tableaudessin(4, cotfonc(1, 1)), sx, sy, line1)
                'ligne 1
                dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, line1.p1.X * zoom, line1.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 2
                dessinepb(Dessin_image, tableaudessin(3, cotfonc(1, 1)) * zoom, tableaudessin(4, cotfonc(1, 1)) * zoom, line1.p2.X * zoom, line1.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 3
                dessinepb(Dessin_image, line1.p1.X * zoom, line1.p1.Y * zoom, line1.p2.X * zoom, line1.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'texte
                texteprovi(angle, txt, "arial black", sizevariable, sx, sy)
            End If
            'cote entre un cercle est un point
            If (cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 0 And tableaudessin(1, cotfonc(0, 1)) = 2 And tableaudessin(1, cotfonc(1, 1)) = 2) Or (cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 0 And tableaudessin(1, cotfonc(0, 1)) = 3 And tableaudessin(1, cotfonc(1, 1)) = 3) Or _
                (cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 0 And tableaudessin(1, cotfonc(0, 1)) = 2 And tableaudessin(1, cotfonc(1, 1)) = 3) Or _
                (cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 0 And tableaudessin(1, cotfonc(0, 1)) = 3 And tableaudessin(1, cotfonc(1, 1)) = 2) Then
                'cote horizontale
                If (cotfonc(2, 1) > tableaudessin(3, cotfonc(0, 1)) And cotfonc(2, 1) < tableaudessin(3, cotfonc(1, 1))) Or (cotfonc(2, 1) < tableaudessin(3, cotfonc(0, 1)) And cotfonc(2, 1) > tableaudessin(3, cotfonc(1, 1))) Then
                    ' For two circles plus a placement point, the stored point in cotfonc(2, 1)
                    ' and cotfonc(2, 2) replaces the pointer both for choosing the shape and for
                    ' placing the dimension line, while the text still follows sx and sy. This
                    ' horizontal test has no clickoutil check, unlike the vertical one below.
                    longueur = tableaudessin(3, cotfonc(0, 1)) - tableaudessin(3, cotfonc(1, 1))
                    If longueur < 0 Then longueur *= -1
                    longueur = Math.Round(longueur, 2)
                    txt = longueur
                    'ligne 1
                    dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, tableaudessin(3, cotfonc(0, 1)) * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'ligne 2
                    dessinepb(Dessin_image, tableaudessin(3, cotfonc(1, 1)) * zoom, tableaudessin(4, cotfonc(1, 1)) * zoom, tableaudessin(3, cotfonc(1, 1)) * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'ligne 3
                    dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, cotfonc(2, 2) * zoom, tableaudessin(3, cotfonc(1, 1)) * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'texte
                    texteprovi(0, txt, "arial black", sizevariable, sx, sy)
                    Exit Sub
                End If
                'cote verticale
                If (cotfonc(2, 2) > tableaudessin(4, cotfonc(0, 1)) And cotfonc(2, 2) < tableaudessin(4, cotfonc(1, 1)) And clickoutil <> 6) Or (cotfonc(2, 2) < tableaudessin(4, cotfonc(0, 1)) And cotfonc(2, 2) > tableaudessin(4, cotfonc(1, 1)) And clickoutil <> 6) Then
                    ' In the vertical placement the extension lines run horizontally to X =
                    ' cotfonc(2, 1), and the dimension line is drawn at that X from one reference
                    ' Y to the other.
                    longueur = tableaudessin(4, cotfonc(0, 1)) - tableaudessin(4, cotfonc(1, 1))
                    If longueur < 0 Then longueur *= -1
                    longueur = Math.Round(longueur, 2)
                    txt = longueur
                    'ligne 1
                    dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, cotfonc(2, 1) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'ligne 2
                    dessinepb(Dessin_image, tableaudessin(3, cotfonc(1, 1)) * zoom, tableaudessin(4, cotfonc(1, 1)) * zoom, cotfonc(2, 1) * zoom, tableaudessin(4, cotfonc(1, 1)) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'ligne 3
                    dessinepb(Dessin_image, cotfonc(2, 1) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, cotfonc(2, 1) * zoom, tableaudessin(4, cotfonc(1, 1)) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                    'texte
                    texteprovi(270, txt, "arial black", sizevariable, sx, sy)
                    Exit Sub
                End If

                'cote aligner
                longueur = Modulefonction1.distancepyta(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(3, cotfonc(1, 1)), tableaudessin(4, cotfonc(1, 1)))
                If longueur < 0 Then longueur *= -1
                longueur = Math.Round(longueur, 2)
                txt = longueur
                angle = Modulefonction1.distancerayon(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(3, cotfonc(1, 1)), tableaudessin(4, cotfonc(1, 1)), 0)
                angle = angle * degrées
                If angle > 90 And angle < 271 Then angle -= 180
                angle *= -1
                Modulefonction1.parral_ligne(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(3, cotfonc(1, 1)), tableaudessin(4, cotfonc(1, 1)), cotfonc(2, 1), cotfonc(2, 2), line1)
                'ligne 1
                dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, line1.p1.X * zoom, line1.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 2
                dessinepb(Dessin_image, tableaudessin(3, cotfonc(1, 1)) * zoom, tableaudessin(4, cotfonc(1, 1)) * zoom, line1.p2.X * zoom, line1.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 3
                dessinepb(Dessin_image, line1.p1.X * zoom, line1.p1.Y * zoom, line1.p2.X * zoom, line1.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'texte
                texteprovi(angle, txt, "arial black", sizevariable, sx, sy)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Measures between one pick with type code 1 and one with code 2 or 3, in either order. Rows 3
    ''' to 6 of the code 1 pick form line1 and rows 3 and 4 of the other pick form temppt.
    ''' droiteperpenpoint then fills ptperpen, and temppt and ptperpen become points A and B for
    ''' every shape below.
    ''' </summary>
    Friend Sub cotationmove2_ent_lignecercle(ByRef sx As Single, ByRef sy As Single)
        On Error Resume Next
        Dim txt As String, longueur As Single, angle As Single, line1 As ModuleStructures.CadLine, sizt As Single
        Dim line2 As ModuleStructures.CadLine
        Dim temppt As ModuleStructures.CadPoint, ptperpen As ModuleStructures.CadPoint
        sizt = sizevariable
        'cote entre un cercle et une ligne
        Dim XPointA As Single
        Dim YPointA As Single
        Dim XPointB As Single
        Dim YPointB As Single
        ' b stays 0 unless one of the two pick orders below matches, so two picks of the same kind
        ' end the method at the b test without drawing.
        Dim b As Short
        If (tableaudessin(1, cotfonc(0, 1)) = 2 And tableaudessin(1, cotfonc(1, 1)) = 1) Or (tableaudessin(1, cotfonc(0, 1)) = 3 And tableaudessin(1, cotfonc(1, 1)) = 1) Then
            ' When the first pick has code 2 or 3 and the second has code 1, the line is taken
            ' from the second pick's columns.
            line1.p1.X = tableaudessin(3, cotfonc(1, 1))
            line1.p1.Y = tableaudessin(4, cotfonc(1, 1))
            line1.p2.X = tableaudessin(5, cotfonc(1, 1))
            line1.p2.Y = tableaudessin(6, cotfonc(1, 1))
            temppt.X = tableaudessin(3, cotfonc(0, 1))
            temppt.Y = tableaudessin(4, cotfonc(0, 1))
            Modulefonction1.droiteperpenpoint(line1, temppt, ptperpen)
            'ici x est le point de depart
            XPointA = tableaudessin(3, cotfonc(0, 1))
            YPointA = tableaudessin(4, cotfonc(0, 1))
            'ici x est le point sur la droite
            XPointB = ptperpen.X
            YPointB = ptperpen.Y
            b = 1
        End If
        If (tableaudessin(1, cotfonc(0, 1)) = 1 And tableaudessin(1, cotfonc(1, 1)) = 2) Or (tableaudessin(1, cotfonc(0, 1)) = 1 And tableaudessin(1, cotfonc(1, 1)) = 3) Then
            ' This is the mirror case with the line picked first. The two conditions need
            ' different codes for the first pick, so at most one of them fills A and B.
            line1.p1.X = tableaudessin(3, cotfonc(0, 1))
            line1.p1.Y = tableaudessin(4, cotfonc(0, 1))
            line1.p2.X = tableaudessin(5, cotfonc(0, 1))
            line1.p2.Y = tableaudessin(6, cotfonc(0, 1))
            temppt.X = tableaudessin(3, cotfonc(1, 1))
            temppt.Y = tableaudessin(4, cotfonc(1, 1))
            Modulefonction1.droiteperpenpoint(line1, temppt, ptperpen)
            'ici x est le point de depart
            XPointA = tableaudessin(3, cotfonc(1, 1))
            YPointA = tableaudessin(4, cotfonc(1, 1))
            'ici x est le point sur la droite
            XPointB = ptperpen.X
            YPointB = ptperpen.Y
            b = 1
        End If
        If b = 0 Then Exit Sub

        ' From here on only A and B are used, so the shapes match the two-circle method with the
        ' segment from the point to the line in place of the one between centres.
        If (cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 0) Then
            'cote verticaux et horizontaux
            'cote horizontale
            If (sx > XPointA And sx < XPointB And clickoutil <> 6) Or (sx < XPointA And sx > XPointB And clickoutil <> 6) Then
                ' Example: A = (10, 20), B = (40, 5) and sx = 25 give a horizontal length of 30.
                ' Each extension line runs from its own point's Y to sy, so the two lines differ
                ' in length.
                longueur = XPointA - XPointB
                If longueur < 0 Then longueur *= -1
                longueur = Math.Round(longueur, 2)
                txt = longueur
                'ligne 1
                dessinepb(Dessin_image, XPointA * zoom, YPointA * zoom, XPointA * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 2
                dessinepb(Dessin_image, XPointB * zoom, YPointB * zoom, XPointB * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 3
                dessinepb(Dessin_image, XPointA * zoom, sy * zoom, XPointB * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'texte
                texteprovi(0, txt, "arial black", sizevariable, sx, sy)
                Exit Sub
            End If
            'cote vertical
            If (sy > YPointA And sy < YPointB And clickoutil <> 6) Or (sy < YPointA And sy > YPointB And clickoutil <> 6) Then
                ' Example: with the same A and B, sx = 50 fails the X test and sy = 12 lies
                ' between 5 and 20, giving a vertical length of 15.
                longueur = YPointA - YPointB
                If longueur < 0 Then longueur *= -1
                longueur = Math.Round(longueur, 2)
                txt = longueur
                'ligne 1
                dessinepb(Dessin_image, XPointA * zoom, YPointA * zoom, sx * zoom, YPointA * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 2
                dessinepb(Dessin_image, XPointB * zoom, YPointB * zoom, sx * zoom, YPointB * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 3
                dessinepb(Dessin_image, sx * zoom, YPointA * zoom, sx * zoom, YPointB * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'texte
                texteprovi(270, txt, "arial black", sizevariable, sx, sy)
                Exit Sub
            End If
            'cote aligne
            longueur = Modulefonction1.distancepyta(XPointA, YPointA, XPointB, YPointB)
            If longueur < 0 Then longueur *= -1
            longueur = Math.Round(longueur, 2)
            txt = longueur
            angle = Modulefonction1.distancerayon(XPointA, YPointA, XPointB, YPointB, 0)

            angle = angle * degrées
            If angle > 90 And angle < 271 Then angle -= 180

            angle *= -1
            Modulefonction1.parral_ligne(XPointA, YPointA, XPointB, YPointB, sx, sy, line2)
            'ligne 1
            dessinepb(Dessin_image, XPointA * zoom, YPointA * zoom, line2.p1.X * zoom, line2.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            'ligne 2
            dessinepb(Dessin_image, XPointB * zoom, YPointB * zoom, line2.p2.X * zoom, line2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            'ligne 3
            dessinepb(Dessin_image, line2.p1.X * zoom, line2.p1.Y * zoom, line2.p2.X * zoom, line2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            'texte
            texteprovi(angle, txt, "arial black", sizevariable, sx, sy)
        End If
        'cote entre une ligne et un point
        If (cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 0) Then
            'cote verticale et horizontal
            If (cotfonc(2, 1) > XPointA And cotfonc(2, 1) < XPointB) Or (cotfonc(2, 1) < XPointA And cotfonc(2, 1) > XPointB) Then
                ' In the placement-point case for a line and a circle, the horizontal test
                ' compares cotfonc(2, 1) with XPointA and XPointB and, unlike the vertical test
                ' below, does not check clickoutil.
                longueur = XPointA - XPointB
                If longueur < 0 Then longueur *= -1
                longueur = Math.Round(longueur, 2)
                txt = longueur
                'ligne 1
                dessinepb(Dessin_image, XPointA * zoom, YPointA * zoom, XPointA * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 2
                dessinepb(Dessin_image, XPointB * zoom, YPointB * zoom, XPointB * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 3
                dessinepb(Dessin_image, XPointA * zoom, cotfonc(2, 2) * zoom, XPointB * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'texte
                texteprovi(0, txt, "arial black", sizevariable, sx, sy)
                Exit Sub
            End If
            ' The vertical placement is reached when the stored Y lies strictly between YPointA
            ' and YPointB and clickoutil is not 6. The dimension line is then drawn at X =
            ' cotfonc(2, 1).
            If (cotfonc(2, 2) > YPointA And cotfonc(2, 2) < YPointB And clickoutil <> 6) Or (cotfonc(2, 2) < YPointA And cotfonc(2, 2) > YPointB And clickoutil <> 6) Then
                longueur = YPointA - YPointB
                If longueur < 0 Then longueur *= -1
                longueur = Math.Round(longueur, 2)
                txt = longueur
                'ligne 1
                dessinepb(Dessin_image, XPointA * zoom, YPointA * zoom, cotfonc(2, 1) * zoom, YPointA * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 2
                dessinepb(Dessin_image, XPointB * zoom, YPointB * zoom, cotfonc(2, 1) * zoom, YPointB * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'ligne 3
                dessinepb(Dessin_image, cotfonc(2, 1) * zoom, YPointA * zoom, cotfonc(2, 1) * zoom, YPointB * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                'texte
                texteprovi(270, txt, "arial black", sizevariable, sx, sy)
                Exit Sub
            End If
            'aligne
            longueur = Modulefonction1.distancepyta(XPointA, YPointA, XPointB, YPointB)
            If longueur < 0 Then longueur *= -1
            longueur = Math.Round(longueur, 2)
            txt = longueur
            angle = Modulefonction1.distancerayon(XPointA, YPointA, XPointB, YPointB, 0)

            angle = angle * degrées
            If angle > 90 And angle < 271 Then angle -= 180

            angle *= -1
            ' parral_ligne receives the stored point, so the dimension line stays where the third
            ' pick placed it while texteprovi still puts the text at sx, sy.
            Modulefonction1.parral_ligne(XPointA, YPointA, XPointB, YPointB, cotfonc(2, 1), cotfonc(2, 2), line2)
            'ligne 1
            dessinepb(Dessin_image, XPointA * zoom, YPointA * zoom, line2.p1.X * zoom, line2.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            'ligne 2
            dessinepb(Dessin_image, XPointB * zoom, YPointB * zoom, line2.p2.X * zoom, line2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            'ligne 3
            dessinepb(Dessin_image, line2.p1.X * zoom, line2.p1.Y * zoom, line2.p2.X * zoom, line2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            'texte
            texteprovi(angle, txt, "arial black", sizevariable, sx, sy)
        End If

    End Sub
End Class
