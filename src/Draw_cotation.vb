''' <summary>
''' Draws the dimension annotations of a FormDessin drawing onto a Graphics surface, scaling every
''' model coordinate by zoom and placing it relative to origine. DESSINEcotation first calls
''' DESSINEtexte for the text items, then walks the same fichiercotation list and draws extension
''' lines, dimension lines and arrows. The arrow helpers all end in DESSINE_fleche, which reads the
''' arrow size and opening angle from fd. Both list walks start at index 0, stop at the first entry
''' whose type (row 1) is 0, and draw only entries whose layer has 1 in row 2 of fichiercalque.
''' </summary>
Module Draw_cotation

    ''' <summary>
    ''' Row 1 of each fichiercotation column picks the kind of dimension (1 horizontal, 2 vertical,
    ''' 3 oblique, 4 radius, 5 angle), and rows 3 to 8 hold its points or values. Every coordinate
    ''' is multiplied by zoom here, while the arrow helpers receive raw model values and apply zoom
    ''' themselves.
    ''' </summary>
    Public Sub DESSINEcotation(ByVal S_g As Graphics, ByVal zoom_val As Single, ByVal origine_val As Point, _
    ByVal fd As FormDessin)
        Dim ix As Short
        Dim ncalque As Short
        Dim accroismin, distfleche, accroismax As Single
        Dim pf1, pf2 As CadPoint
        Dim ligne As CadLine
        Dim zoom As Single = zoom_val
        Dim origine As Point = origine_val
        Dim tailleVariable As Single
        Dim accroisX As Single
        Dim accroisY As Single
        ' Text goes first, so the lines and arrows drawn below are painted over it.
        DESSINEtexte(S_g, zoom, origine, fd)
        ' From here on any runtime error, such as an out-of-range index or a failed draw call, is
        ' ignored and execution resumes at the next statement, so one bad entry does not abort the
        ' whole pass.
        On Error Resume Next
        tailleVariable = fd.sizevariable
        ' Column ix is one dimension entry, and a type of 0 in row 1 marks the end of the list; ix
        ' starts at 0 through the default value of a Short.
        Do While fd.fichiercotation(1, ix) <> 0
            ' Row 2 of the entry is a layer index, and only layers holding 1 in row 2 of
            ' fichiercalque are drawn.
            ncalque = fd.fichiercalque(2, fd.fichiercotation(2, ix))
            If ncalque = 1 Then
                Select Case fd.fichiercotation(1, ix)
                    '
                    ' Cotation horizontale
                    '
                    Case 1
                        distfleche = fd.fichiercotation(11, ix) + 2
                        ' Row 8 holds the Y of the dimension line; both extension lines run
                        ' vertically from the measured points (rows 3-4 and 5-6) to that height.
                        accroisY = fd.fichiercotation(8, ix) 'ACCROISmin
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(3, ix) * zoom, _
                              fd.fichiercotation(4, ix) * zoom, fd.fichiercotation(3, ix) * zoom, _
                              accroisY * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(5, ix) * zoom, _
                             fd.fichiercotation(6, ix) * zoom, fd.fichiercotation(5, ix) * zoom, _
                             accroisY * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        ' The dimension line joins the two extension lines at height accroisY, and
                        ' arrows are then placed at its two ends.
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(3, ix) * zoom, _
                             accroisY * zoom, fd.fichiercotation(5, ix) * zoom, _
                             accroisY * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        DESSINE_ligne_fleche(fd.fichiercotation(3, ix), accroisY, _
                          fd.fichiercotation(5, ix), accroisY, S_g, zoom, origine, fd, 4)
                        '
                        '  Cotation verticale
                        '
                    Case 2
                        distfleche = fd.fichiercotation(11, ix) + 2
                        ' In the vertical case row 7 holds the X of the dimension line; the
                        ' extension lines are horizontal and the dimension line is vertical at
                        ' that X.
                        accroisX = fd.fichiercotation(7, ix) 'ACCROISmax
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(3, ix) * zoom, _
                              fd.fichiercotation(4, ix) * zoom, accroisX * zoom, _
                              fd.fichiercotation(4, ix) * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(5, ix) * zoom, _
                             fd.fichiercotation(6, ix) * zoom, accroisX * zoom, _
                             fd.fichiercotation(6, ix) * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        Module_graphique.dessineClassique(S_g, accroisX * zoom, fd.fichiercotation(4, ix) * zoom, _
                             accroisX * zoom, fd.fichiercotation(6, ix) * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        tailleVariable = fd.sizevariable
                        DESSINE_ligne_fleche(accroisX, fd.fichiercotation(4, ix), _
                           accroisX, fd.fichiercotation(6, ix), S_g, zoom, origine, fd, 4)

                        '
                        '   Cotation oblique
                        '
                    Case 3
                        ' The result of distancerayon is used as an angle and turned into degrees
                        ' with degrées.
                        accroismin = Modulefonction1.distancerayon(fd.fichiercotation(3, ix), fd.fichiercotation(4, ix), fd.fichiercotation(5, ix), fd.fichiercotation(6, ix), 0)
                        accroismin = accroismin * degrées
                        ' The angle is folded by half a turn when it lies between 90 and 271, for
                        ' example 135 becomes -45.
                        If accroismin > 90 And accroismin < 271 Then
                            accroismin = accroismin - 180
                        End If
                        ' parral_ligne fills ligne from the two measured points and the values in
                        ' rows 7 and 8; ligne.p1 and ligne.p2 are the ends of the dimension line.
                        Modulefonction1.parral_ligne(fd.fichiercotation(3, ix), fd.fichiercotation(4, ix), fd.fichiercotation(5, ix), _
                             fd.fichiercotation(6, ix), _
                             fd.fichiercotation(7, ix), fd.fichiercotation(8, ix), ligne)
                        ' Each extension line joins a measured point to the matching end of ligne,
                        ' then ligne itself is drawn and given an arrow at each end.
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(3, ix) * zoom, fd.fichiercotation(4, ix) * zoom, _
                             ligne.p1.X * zoom, ligne.p1.Y * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(5, ix) * zoom, fd.fichiercotation(6, ix) * zoom, _
                         ligne.p2.X * zoom, ligne.p2.Y * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        Module_graphique.dessineClassique(S_g, ligne.p1.X * zoom, ligne.p1.Y * zoom, ligne.p2.X * zoom, ligne.p2.Y * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        tailleVariable = fd.sizevariable
                        DESSINE_ligne_fleche(ligne.p1.X, ligne.p1.Y, ligne.p2.X, ligne.p2.Y, S_g, zoom, origine, fd, 4)
                        '
                        ' Cotation de rayon
                        '
                    Case 4
                        distfleche = fd.fichiercotation(11, ix) + 2
                        accroisX = fd.fichiercotation(7, ix) 'ACCROISmax
                        accroisY = fd.fichiercotation(8, ix) 'ACCROISmin
                        ' The leader runs from the point in rows 3-4 to the label point (rows
                        ' 7-8), which is also where the short tail starts.
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(3, ix) * zoom, _
                              fd.fichiercotation(4, ix) * zoom, accroisX * zoom, _
                              accroisY * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)

                        ' The 3-unit horizontal tail points right when the label X lies beyond the
                        ' value tableaudessin holds for the element referenced in row 6, and left
                        ' otherwise.
                        If accroisX > fd.tableaudessin(3, fd.fichiercotation(6, ix)) Then
                            Module_graphique.dessineClassique(S_g, accroisX * zoom, accroisY * zoom, (accroisX + 3) * zoom, _
                            accroisY * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        Else
                            Module_graphique.dessineClassique(S_g, accroisX * zoom, accroisY * zoom, (accroisX - 3) * zoom, _
                            accroisY * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        End If
                        tailleVariable = fd.sizevariable
                        ' Row 3-4 is the centre, row 5 is the radius and rows 7-8 are the label
                        ' point; the arrow is put on the circle itself.
                        DESSINE_rayon_fleche(fd.fichiercotation(3, ix), fd.fichiercotation(4, ix), _
                          fd.fichiercotation(5, ix), fd.fichiercotation(7, ix), fd.fichiercotation(8, ix), S_g, zoom, origine, fd, 4)
                    Case 5
                        distfleche = 2
                        ' Rows 5 and 6 are angles in radians, because they go straight into Cos
                        ' and Sin. pf1 and pf2 are the points at those angles on the circle of
                        ' radius row 7 around the centre in rows 3-4.
                        pf1.X = System.Math.Cos(fd.fichiercotation(5, ix)) * fd.fichiercotation(7, ix) + _
                               fd.fichiercotation(3, ix)
                        pf1.Y = System.Math.Sin(fd.fichiercotation(5, ix)) * fd.fichiercotation(7, ix) + _
                                fd.fichiercotation(4, ix)
                        pf2.X = System.Math.Cos(fd.fichiercotation(6, ix)) * fd.fichiercotation(7, ix) + _
                                fd.fichiercotation(3, ix)
                        pf2.Y = System.Math.Sin(fd.fichiercotation(6, ix)) * fd.fichiercotation(7, ix) + _
                                fd.fichiercotation(4, ix)
                        ' Two radial lines join the centre to pf1 and to pf2.
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(3, ix) * zoom, _
                              fd.fichiercotation(4, ix) * zoom, pf1.X * zoom, _
                             pf1.Y * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(3, ix) * zoom, _
                             fd.fichiercotation(4, ix) * zoom, pf2.X * zoom, pf2.Y * zoom, 0, 0, 1, 4, origine.X, origine.Y, "", 0)
                        ' Both angles are turned into degrees and negated. With row 5 = 30° and
                        ' row 6 = 120° (in radians), accroismin = -120 and accroismax = -(30 -
                        ' 120) = 90.
                        accroismin = fd.fichiercotation(6, ix)
                        accroismin = accroismin * degrées * -1
                        ' accroismax is computed from accroismin before accroismin is normalized,
                        ' so it always equals row 6 minus row 5 in degrees.
                        accroismax = (fd.fichiercotation(5, ix) * degrées + accroismin) * -1
                        ' Negative values are moved into 0..360; in the example accroismin becomes
                        ' 240 and accroismax stays 90.
                        If accroismax < 0 Then
                            accroismax = 360 + accroismax
                        End If
                        If accroismin < 0 Then
                            accroismin = 360 + accroismin
                        End If
                        ' The centre, the radius scaled by zoom and the two degree values go to
                        ' dessineClassique with a different mode argument than the straight
                        ' segments use.
                        Module_graphique.dessineClassique(S_g, fd.fichiercotation(3, ix) * zoom, fd.fichiercotation(4, ix) * zoom, _
                          fd.fichiercotation(7, ix) * zoom, accroismin, _
                         accroismax, 0, 3, 4, origine.X, origine.Y, "", 0)
                        tailleVariable = fd.sizevariable
                        ' The arrows are placed at pf1 and pf2, and the raw radian angles let
                        ' DESSINE_angle_fleche orient them.
                        DESSINE_angle_fleche(pf1.X, pf1.Y, pf2.X, pf2.Y, fd.fichiercotation(5, ix), _
                                     fd.fichiercotation(6, ix), S_g, zoom, origine, fd, 4)
                End Select
            End If
            ' The increment runs for every entry, drawn or skipped, so hidden layers do not stall
            ' the loop.
            ix += CShort(1)
        Loop
    End Sub

    ''' <summary>
    ''' Draws one arrowhead as two branch segments of length fd.longueurcotvar that start at the tip
    ''' (X1, y1). They are spread symmetrically around angle, which is in radians.
    ''' </summary>
    Sub DESSINE_fleche(ByRef X1 As Single, ByRef y1 As Single, ByRef angle As Single, ByVal cou As Short, _
                       ByVal S_g As Graphics, ByVal zoom_val As Single, ByVal origine_val As Point, ByVal fd As FormDessin)
        Dim anglef As Single
        Dim anglebranche As Single
        Dim ad As Single
        Dim ord As Single
        Dim zoom As Single = zoom_val
        Dim origine As Point = origine_val
        anglef = fd.anglecotvar
        ' fd.anglecotvar is the full opening; half of it, converted with radians, goes to each
        ' side. An opening of 30 puts the branches at angle-15° and angle+15°.
        anglef = anglef * radians / 2
        anglebranche = angle - anglef
        ' The branch end is computed in model units and only then scaled by zoom in the draw call,
        ' so the arrow size follows the zoom like the rest of the drawing.
        ad = X1 + fd.longueurcotvar * System.Math.Cos(anglebranche)
        ord = y1 + fd.longueurcotvar * System.Math.Sin(anglebranche)
        Module_graphique.dessineClassique(S_g, ad * zoom, ord * zoom, X1 * zoom, y1 * zoom, 0, 0, 1, cou, origine.X, origine.Y, "", 0)
        ' The second branch mirrors the first around angle.
        anglebranche = angle + anglef
        ad = X1 + fd.longueurcotvar * System.Math.Cos(anglebranche)
        ord = y1 + fd.longueurcotvar * System.Math.Sin(anglebranche)
        Module_graphique.dessineClassique(S_g, ad * zoom, ord * zoom, X1 * zoom, y1 * zoom, 0, 0, 1, cou, origine.X, origine.Y, "", 0)
    End Sub

    '*********** Modif version 1.03 ***************************** 
    Sub DESSINE_ligne_fleche(ByRef X1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single, _
       ByVal S_g As Graphics, ByVal zoom_val As Single, ByVal origine_val As Point, ByVal fd As FormDessin, Optional ByVal cou As Short = 4)
        ' Puts an arrowhead at each end of the segment (X1,y1)-(x2,y2), each one oriented by the
        ' angle between the midpoint and that end.
        Dim angle As Single
        Dim Xm As Single
        Dim Ym As Single
        Dim zoom As Single = zoom_val
        Dim origine As Point = origine_val
        ' Using the midpoint gives the two ends opposite directions, so the two arrowheads face
        ' each other.
        Xm = (X1 + x2) / 2
        Ym = (y1 + y2) / 2
        angle = Modulefonction1.distancerayon(Xm, Ym, X1, y1, 0)

        DESSINE_fleche(X1, y1, angle, cou, S_g, zoom, origine, fd)
        angle = Modulefonction1.distancerayon(Xm, Ym, x2, y2, 0)
        DESSINE_fleche(x2, y2, angle, cou, S_g, zoom, origine, fd)
    End Sub

    Sub DESSINE_angle_fleche(ByRef X1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single, _
      ByRef A1 As Single, ByRef A2 As Single, ByVal S_g As Graphics, ByVal zoom_val As Single, ByVal origine_val As Point, ByVal fd As FormDessin, Optional ByVal cou As Short = 4)
        ' Places arrowheads at the two ends of an angle dimension. Adding or removing 90° from
        ' each radial angle orients the branches along the circle's tangent rather than along the
        ' radius.
        Dim zoom As Single = zoom_val
        Dim origine As Point = origine_val
        ' The two ends get opposite quarter-turns so their arrowheads point in opposite directions
        ' along the circle.
        DESSINE_fleche(X1, y1, A1 + 90 * radians, cou, S_g, zoom, origine, fd)
        DESSINE_fleche(x2, y2, A2 - 90 * radians, cou, S_g, zoom, origine, fd)
    End Sub
    '********* Modif version 1.03 ***************************** 
    Sub DESSINE_rayon_fleche(ByRef Xr As Single, ByRef yr As Single, ByRef r As Single, _
    ByRef X1 As Single, ByRef y1 As Single, ByVal S_g As Graphics, ByVal zoom_val As Single, ByVal origine_val As Point, ByVal fd As FormDessin, Optional ByVal cou As Short = 4)
        ' Puts one arrowhead on the circle of radius r around (Xr, yr), on the line between the
        ' centre and the label point (X1, y1).
        Dim angle, Asx, Asy As Single
        Dim zoom As Single = zoom_val
        Dim origine As Point = origine_val
        ' This angle from distancerayon only serves to find where the circle meets that direction.
        angle = Modulefonction1.distancerayon(X1, y1, Xr, yr, 0)
        Asx = Xr + r * System.Math.Cos(angle)
        Asy = yr + r * System.Math.Sin(angle)
        ' The angle is measured again from the point on the circle back to the centre, and that
        ' angle orients the arrowhead.
        angle = Modulefonction1.distancerayon(Asx, Asy, Xr, yr, 0)
        DESSINE_fleche(Asx, Asy, angle, cou, S_g, zoom, origine, fd)
    End Sub

    ''' <summary>
    ''' Draws the text of each visible entry of fd.textcotation, rotated and placed at its model
    ''' position, and then the pending text in fd.texteprovisoire. Entries of type 255 are skipped,
    ''' and type 7 entries are drawn only when toolbar button 3 is pushed.
    ''' </summary>
    Sub DESSINEtexte(ByVal S_g As Graphics, ByVal zoom_val As Single, _
	ByVal origine_val As Point, ByVal fd As FormDessin)
        Dim ix As Short
        Dim sc As Short
        Dim coursortexte As Short
        Dim typpolice As Short
        Dim dist As Single
        Dim ref() As Double
        Dim x0, y0, X1, y1, h, taillereelletexte As Single
        Dim save As Single
        Dim formatbrush, formatbrushtran As SolidBrush
        Dim zoom As Single = zoom_val
        Dim origine As Point = origine_val
        ' The default colours are white for stored texts and cyan for the pending one; display
        ' modes 1 and 3 make both black.
        formatbrushtran = New SolidBrush(Color.White)
        formatbrush = New SolidBrush(Color.Cyan)
        If fd.ModeAffichage = 1 Or fd.ModeAffichage = 3 Then
            formatbrush.Color = Color.Black
            formatbrushtran.Color = Color.Black
        End If

        ' ref is indexed by the textcotation field number (1, 2, 5, 7 and for the pending text
        ' also 4 and 6), so slot 0 and the unused slots stay unused.
        ref = New Double(7) {}
        sc = 0
        Do While fd.fichiercotation(1, ix) <> 0
            typpolice = fd.fichiercalque(2, fd.fichiercotation(2, ix))
            If typpolice = 1 Then
                ' Each entry has its own Try, so an exception (an unknown font name, a bad index)
                ' drops only that entry and the loop continues.
                Try
                    x0 = 0
                    y0 = 0
                    ' calque visible
                    If fd.fichiercotation(1, ix) <> 255 Then
                        ' Commas are replaced by dots and written back into fd.textcotation,
                        ' because Val only reads a dot as the decimal separator: "12,5" would give
                        ' 12, while "12.5" gives 12.5.
                        fd.textcotation(ix, 1) = Replace(fd.textcotation(ix, 1), ",", ".")
                        ref(1) = Val(fd.textcotation(ix, 1))
                        fd.textcotation(ix, 2) = Replace(fd.textcotation(ix, 2), ",", ".")
                        ref(2) = Val(fd.textcotation(ix, 2))
                        fd.textcotation(ix, 3) = Replace(fd.textcotation(ix, 3), ",", ".")
                        ' The text height h is rounded to a whole number of model units.
                        h = System.Math.Round(Val(fd.textcotation(ix, 3)))
                        fd.textcotation(ix, 5) = Replace(fd.textcotation(ix, 5), ",", ".")
                        ref(5) = Val(fd.textcotation(ix, 5))
                        fd.textcotation(ix, 7) = Replace(fd.textcotation(ix, 7), ",", ".")
                        ref(7) = Val(fd.textcotation(ix, 7))
                        If fd.fichiercotation(1, ix) = 7 Then
                            ' cas pour le cartouche
                            x0 = fd.fichierimprime(5)
                            y0 = fd.fichierimprime(6)
                            ' Type 7 positions are divided by renvoieechelle and shifted by the
                            ' offset in fichierimprime(5) and (6): x = 100 with a scale of 2 and
                            ' an offset of 10 gives 60. The height is divided by the same scale.
                            save = Val(ref(1) / fd.renvoieechelle + x0)
                            ref(1) = save
                            save = Val(ref(2) / fd.renvoieechelle + y0)
                            ref(2) = save
                            h = h / fd.renvoieechelle
                        End If

                        X1 = origine.X
                        y1 = origine.Y
                        ' Font size in millimetres is a tenth of h times zoom, with a floor of
                        ' 0.5: h = 35 at zoom 0.1 gives 0.35, which is raised to 0.5, so text
                        ' stays readable when zoomed far out.
                        taillereelletexte = h / 10 * zoom
                        If taillereelletexte < 0.5 Then
                            taillereelletexte = 0.5
                        End If
                        Dim Font As Font = New Font(fd.textcotation(ix, 4), taillereelletexte, _
                                 FontStyle.Regular, GraphicsUnit.Millimeter)
                        coursortexte = 0
                        ' When toolbar button 3 is not pushed, coursortexte is set to 1 for type 7
                        ' entries and their text is not drawn.
                        If Not FormP.ToolBar1.Buttons(3).Pushed Then
                            If fd.fichiercotation(1, ix) = 7 Then
                                coursortexte = 1
                            End If
                        End If
                        ' The entry whose index equals fd.CotationID is drawn in red, the rest in
                        ' cyan or, in modes 1 and 3, black.
                        If ix = fd.CotationID Then
                            formatbrushtran.Color = Color.Red
                        Else
                            formatbrushtran.Color = Color.Cyan
                            If fd.ModeAffichage = 1 Or fd.ModeAffichage = 3 Then
                                formatbrushtran.Color = Color.Black
                            End If
                        End If
                        If coursortexte = 0 Then
                            With S_g
                                ' The origin moves to the screen position of the text; Y is
                                ' subtracted from origine.Y, so model Y grows upward on screen.
                                .TranslateTransform(CSng(((ref(1)) * zoom) + X1), _
                                CSng(y1 - ((ref(2) + sc) * zoom)))
                                ' RotateTransform takes degrees, so field 5 holds the text angle
                                ' in degrees, and the string is drawn at the new origin (0, 0).
                                .RotateTransform(CSng(ref(5)))
                                .DrawString(fd.textcotation(ix, 6), Font, formatbrushtran, 0, 0)
                                ' The rotation and translation are undone in reverse order, so the
                                ' Graphics transform is back to its starting state for the next
                                ' entry and for the line drawing that follows.
                                .RotateTransform(CSng(-1 * ref(5)))
                                .TranslateTransform(CSng(-1 * ((ref(1)) * zoom + origine.X)), _
                                                    CSng(-1 * (origine.Y - ((ref(2) + sc) * zoom))))
                            End With
                        End If
                        ' A new Font is created for each entry and disposed at once, since size
                        ' and family change from one entry to the next.
                        Font.Dispose()

                    End If
                    Dim tblboites(3) As Single
                    tblboites(2) = CSng(ref(1))
                    tblboites(3) = CSng(ref(2))
                    dist = h / 2
                    tblboites(2) += CSng(dist * System.Math.Cos((360 - ref(5) - 90) * radians))
                    tblboites(3) += CSng(dist * System.Math.Sin((360 - ref(5) - 90) * radians))
                    dist = Len(fd.textcotation(ix, 6)) * (h / 3)
                    tblboites(0) = tblboites(2) + CSng(dist * System.Math.Cos((360 - ref(5)) * radians))
                    tblboites(1) = tblboites(3) + CSng(dist * System.Math.Sin((360 - ref(5)) * radians))
                Catch ex As Exception

                End Try
            End If
            ix += CShort(1)
        Loop
        ' The pending text is skipped in display mode 3.
        If fd.ModeAffichage <> 3 Then
            Try
                ' texteprovisoire(0) = 1 is the flag that a pending text exists; fields 1 to 7 use
                ' the same layout as a textcotation entry and get the same comma handling.
                If fd.texteprovisoire(0) = 1 Then

                    fd.texteprovisoire(1) = Replace(fd.texteprovisoire(1), ",", ".")
                    ref(1) = Val(fd.texteprovisoire(1))
                    fd.texteprovisoire(2) = Replace(fd.texteprovisoire(2), ",", ".")
                    ref(2) = Val(fd.texteprovisoire(2))
                    fd.texteprovisoire(3) = Replace(fd.texteprovisoire(3), ",", ".")
                    h = System.Math.Round(Val(fd.texteprovisoire(3)))
                    fd.texteprovisoire(4) = Replace(fd.texteprovisoire(4), ",", ".")
                    ref(4) = Val(fd.texteprovisoire(4))
                    fd.texteprovisoire(5) = Replace(fd.texteprovisoire(5), ",", ".")
                    ref(5) = Val(fd.texteprovisoire(5))
                    fd.texteprovisoire(6) = Replace(fd.texteprovisoire(6), ",", ".")
                    ref(6) = Val(fd.texteprovisoire(6))
                    fd.texteprovisoire(7) = Replace(fd.texteprovisoire(7), ",", ".")
                    ref(7) = Val(fd.texteprovisoire(7))
                    taillereelletexte = h / 10 * zoom
                    If taillereelletexte < 0.5 Then
                        taillereelletexte = 0.5
                    End If
                    ' Field 4 gives the font family; its Val result in ref(4) is not used for
                    ' drawing.
                    Dim Font As Font = New Font(fd.texteprovisoire(4), taillereelletexte, FontStyle.Regular, GraphicsUnit.Millimeter)
                    With S_g
                        .TranslateTransform(CSng(((ref(1)) * zoom) + origine.X), _
                        CSng(origine.Y - ((ref(2) + sc) * zoom)))
                        .RotateTransform(CSng(ref(5)))
                        ' The pending text uses formatbrush, so it keeps the cyan or black default
                        ' and never takes the selection red.
                        .DrawString(fd.texteprovisoire(6), Font, formatbrush, 0, 0)
                        .RotateTransform(CSng(-1 * ref(5)))
                        .TranslateTransform(CSng(-1 * ((ref(1)) * zoom + origine.X)), _
                                            CSng(-1 * (origine.Y - ((ref(2) + sc) * zoom))))
                    End With
                    Font.Dispose()
                End If
            Catch ex As Exception

            End Try
        End If
        ' Both brushes are created once per call and released here after all texts are drawn.
        formatbrush.Dispose()
        formatbrushtran.Dispose()
    End Sub


End Module
