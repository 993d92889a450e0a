' Finds where drawing entities cross, records the crossing points, fits the view to the drawing
' and removes title-block entries, all through arrays shared by the form. recherche_intersections
' pairs one entry of tableaudessin with every other entry. For each pair it copies the two into
' the fichierfonction scratch slots 1 and 2, then hands them by type to ajusterentité (line with
' line), ajustercercleligne or ajustercerclecercle. ajusterentité computes the crossing of two
' segments and passes it to enregistre_intersections only when the point lies inside both
' segments. The tables are scanned from index 0 up to the first entry whose type is 0, and a type
' of 255 marks a cleared slot. zoométendu_old and zoomEtendu scan the same table for its bounds,
' then set zoom, origine and the scroll bars before redrawing Dessin_image.
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

#Region "recherchesintersection"
    '--------------------------------------------------------------------------------
    'recherche des intersections 
    'enttableaux est le numéro de l'entité dans le tableaudessin qui le touche
    Private Sub recherche_intersections(ByRef enttableau As Short)
        ' g starts at 0 and walks every entry up to the first one of type 0. An entry of type 255,
        ' or of any type not tested below, falls through every test and is skipped. enttableau
        ' itself is met too, and the line-line and circle-circle cases exclude it by the g <>
        ' enttableau check.
        Dim g As Short
        Do While tableaudessin(1, g) <> 0
            'debut de la routine de recherche d'intersections
            'ligne ligne
            If tableaudessin(1, enttableau) = 1 And tableaudessin(1, g) = 1 And g <> enttableau Then
                ' Line with line: each segment's ends (rows 3 to 6, read as x1, y1, x2, y2) are
                ' rounded to 3 decimals into its slot, and row 10 holds its index. ajusterentité
                ' reads only these cells.
                fichierfonction(3, 1) = CSng(System.Math.Round(CDbl(tableaudessin(3, enttableau)), 3))
                fichierfonction(4, 1) = CSng(System.Math.Round(CDbl(tableaudessin(4, enttableau)), 3))
                fichierfonction(5, 1) = CSng(System.Math.Round(CDbl(tableaudessin(5, enttableau)), 3))
                fichierfonction(6, 1) = CSng(System.Math.Round(CDbl(tableaudessin(6, enttableau)), 3))
                fichierfonction(10, 1) = enttableau
                fichierfonction(3, 2) = CSng(System.Math.Round(CDbl(tableaudessin(3, g)), 3))
                fichierfonction(4, 2) = CSng(System.Math.Round(CDbl(tableaudessin(4, g)), 3))
                fichierfonction(5, 2) = CSng(System.Math.Round(CDbl(tableaudessin(5, g)), 3))
                fichierfonction(6, 2) = CSng(System.Math.Round(CDbl(tableaudessin(6, g)), 3))
                fichierfonction(10, 2) = g
                ajusterentité()
            End If
            'ligne cercle
            If tableaudessin(1, enttableau) = 2 And tableaudessin(1, g) = 1 Or tableaudessin(1, enttableau) = 3 And tableaudessin(1, g) = 1 Then
                ' VB's And binds tighter than Or, so this test reads (circle and line) or (arc
                ' type 3 and line). The circle-type entry goes into slot 1 with its type and rows
                ' 3 to 8, and the line goes into slot 2.
                fichierfonction(1, 1) = tableaudessin(1, enttableau)
                fichierfonction(3, 1) = tableaudessin(3, enttableau)
                fichierfonction(4, 1) = tableaudessin(4, enttableau)
                fichierfonction(5, 1) = tableaudessin(5, enttableau)
                fichierfonction(6, 1) = tableaudessin(6, enttableau)
                fichierfonction(7, 1) = tableaudessin(7, enttableau)
                fichierfonction(8, 1) = tableaudessin(8, enttableau)
                fichierfonction(10, 1) = enttableau
                fichierfonction(3, 2) = tableaudessin(3, g)
                fichierfonction(4, 2) = tableaudessin(4, g)
                fichierfonction(5, 2) = tableaudessin(5, g)
                fichierfonction(6, 2) = tableaudessin(6, g)
                fichierfonction(10, 2) = g
                ajustercercleligne(0.8, 0.005, 0)
                ajustercercleligne(-0.8, -0.005, 0)
                ajustercercleligne(0.8, 0.005, 2)
                ajustercercleligne(-0.8, -0.005, 2)
            End If
            'ligne cercle
            If tableaudessin(1, enttableau) = 1 And tableaudessin(1, g) = 2 Or tableaudessin(1, enttableau) = 1 And tableaudessin(1, g) = 3 Then
                ' Mirror of the case above for a line paired with a circle type. The copy is
                ' swapped so the circle type still lands in slot 1 and the line in slot 2, and
                ' ajustercercleligne sees one layout whichever entity is enttableau.
                fichierfonction(3, 2) = tableaudessin(3, enttableau)
                fichierfonction(4, 2) = tableaudessin(4, enttableau)
                fichierfonction(5, 2) = tableaudessin(5, enttableau)
                fichierfonction(6, 2) = tableaudessin(6, enttableau)
                fichierfonction(10, 2) = enttableau
                fichierfonction(1, 1) = tableaudessin(1, g)
                fichierfonction(3, 1) = tableaudessin(3, g)
                fichierfonction(4, 1) = tableaudessin(4, g)
                fichierfonction(5, 1) = tableaudessin(5, g)
                fichierfonction(6, 1) = tableaudessin(6, g)
                fichierfonction(7, 1) = tableaudessin(7, g)
                fichierfonction(8, 1) = tableaudessin(8, g)
                fichierfonction(10, 1) = g
                ajustercercleligne(0.8, 0.005, 0)
                ajustercercleligne(-0.8, -0.005, 0)
                ajustercercleligne(0.8, 0.005, 2)
                ajustercercleligne(-0.8, -0.005, 2)
            End If
            'cercle cercle
            If tableaudessin(1, enttableau) = 2 And tableaudessin(1, g) = 2 Or tableaudessin(1, enttableau) = 2 And tableaudessin(1, g) = 3 Then
                ' A type 2 paired with type 2 or 3 jumps into the body of the next test, so both
                ' circle-circle pairings share one copy block.
                GoTo suite
            End If
            If tableaudessin(1, enttableau) = 3 And tableaudessin(1, g) = 2 Or tableaudessin(1, enttableau) = 3 And tableaudessin(1, g) = 3 Then
suite:
                ' A self-pair jumps straight to the counter increment. The circle-circle copy
                ' takes rows 1 and 3 to 7 of both entities.
                If g = enttableau Then GoTo pas_cercle_cercle
                fichierfonction(1, 1) = tableaudessin(1, enttableau)
                fichierfonction(3, 1) = tableaudessin(3, enttableau)
                fichierfonction(4, 1) = tableaudessin(4, enttableau)
                fichierfonction(5, 1) = tableaudessin(5, enttableau)
                fichierfonction(6, 1) = tableaudessin(6, enttableau)
                fichierfonction(7, 1) = tableaudessin(7, enttableau)
                fichierfonction(10, 1) = enttableau
                fichierfonction(1, 2) = tableaudessin(1, g)
                fichierfonction(3, 2) = tableaudessin(3, g)
                fichierfonction(4, 2) = tableaudessin(4, g)
                fichierfonction(5, 2) = tableaudessin(5, g)
                fichierfonction(6, 2) = tableaudessin(6, g)
                fichierfonction(7, 2) = tableaudessin(7, g)
                fichierfonction(10, 2) = g
                ajustercerclecercle()
            End If
pas_cercle_cercle:
            g = g + 1
        Loop
    End Sub

    '--------------------------------------------------------------------------------
    'routine de calcul de l'intersection entre deux entité , passe en coordonnées reel
    Private Sub ajusterentité()
        'routine réarrangée pour calculer l'intersection de 2 droites (quelle soit hz verticale ou peu importe)
        Dim a As Single, b As Single 'coeff directeur trouvé par trouveab() 
        ' After the case analysis, c holds the Y and d the X of the crossing, matching the order
        ' in the final enregistre_intersections(d, c, ...) call.
        Dim c As Single
        Dim d As Single
        ' nbr records the case applied: 0 general, 1 for segment 1 vertical with segment 2
        ' horizontal, 2 for the reverse, 3 for segment 1 vertical, 4 for segment 2 vertical. Each
        ' later test overwrites nbr, so when both segments are vertical, cases 3 and 4 both match
        ' and nbr ends at 4.
        Dim nbr As Short
        ' In the general case, a hit on segment 1 sets this to 2 and a hit on segment 2 adds 1 (or
        ' 2). Only a point on both segments reaches 3. Cases 1 to 4 set it straight to 3, and only
        ' 3 or more is recorded.
        Dim compteintersections As Short
        'cas droite verticale
        Dim e1 As Single 'ordonéé de la  réponse à la recherche de l'intersection pour l'axe c 
        Dim e2 As Single ' idem avec d

        'cas droites horizontales et verticales
        On Error Resume Next

        '1er cas droite deux perpendiculairement à l'axe X (verticales)
        If fichierfonction(3, 1) = fichierfonction(5, 1) Then
            ' Exact Single equality is used here. A segment whose ends differ by 0.001 in x is
            ' therefore not vertical for these cases and goes to the general branch.
            If fichierfonction(4, 2) = fichierfonction(6, 2) Then
                c = fichierfonction(4, 2)
                d = fichierfonction(3, 1)
                'on trouve le y de la droite 2 pour x=c par la recherche des coefficients directeurs permet  y(x)=a*x+b
                nbr = 1 'vertical/horizontal
            End If
        End If
        '2eme cas droite une perpendiculairement à l'axe Y (horizontale)
        If fichierfonction(3, 2) = fichierfonction(5, 2) Then
            ' Mirror of case 1: the horizontal segment 1 gives the Y and the vertical segment 2
            ' gives the X.
            If fichierfonction(4, 1) = fichierfonction(6, 1) Then
                c = fichierfonction(4, 1)
                d = fichierfonction(3, 2)
                nbr = 2 'horizontal/vertical
            End If
        End If
        '3eme cas droite une perpendiculairement à l'axe X (verticale)
        If fichierfonction(3, 1) = fichierfonction(5, 1) Then
            If fichierfonction(4, 2) <> fichierfonction(6, 2) Then
                ' Segment 2 is evaluated at the vertical's x. For example, if TROUVEAB gives a = 2
                ' and b = 1 for segment 2 and the vertical is at x = 4, then c = 4*2+1 = 9 and d =
                ' 4.
                a = CSng(TROUVEAB(fichierfonction(3, 2), fichierfonction(4, 2), fichierfonction(5, 2), fichierfonction(6, 2), 1))
                b = CSng(TROUVEAB(fichierfonction(3, 2), fichierfonction(4, 2), fichierfonction(5, 2), fichierfonction(6, 2), 2))
                'on trouve le y de la droite 2 pour x=e1 par la recherche des coefficients directeurs permet  y(x)=a*x+b
                c = fichierfonction(3, 1) * a + b
                d = fichierfonction(3, 1)
                nbr = 3 'vertical/horizontal
            End If
        End If

        '4eme cas droite une perpendiculairement à l'axe Y (horizontale)
        If fichierfonction(3, 2) = fichierfonction(5, 2) Then
            If fichierfonction(4, 1) <> fichierfonction(6, 1) Then
                ' Same as case 3 with the roles swapped: segment 1's line is evaluated at the x of
                ' the vertical segment 2.
                a = CSng(TROUVEAB(fichierfonction(3, 1), fichierfonction(4, 1), fichierfonction(5, 1), fichierfonction(6, 1), 1))
                b = CSng(TROUVEAB(fichierfonction(3, 1), fichierfonction(4, 1), fichierfonction(5, 1), fichierfonction(6, 1), 2))
                c = fichierfonction(3, 2) * a + b
                d = fichierfonction(3, 2)
                nbr = 4 'horizontal/vertical
            End If
        End If

        'coordonnées des points différentes sortie !
        If nbr = 0 Then
            'x=b1 y=a1*x+b1
            'x=b2 y=a2*x+b2
            If System.Math.Round(CDbl(fichierfonction(4, 2)), 3) = System.Math.Round(CDbl(fichierfonction(6, 2)), 3) Then
                ' Reached only when neither segment is exactly vertical. A segment 2 that is
                ' horizontal to 3 decimals is passed as slope e1 = 0 and intercept e2 = its y, so
                ' TROUVECOORXYINTER receives both lines in the same slope and intercept form.
                a = CSng(TROUVEAB(fichierfonction(3, 1), fichierfonction(4, 1), fichierfonction(5, 1), fichierfonction(6, 1), 1))
                b = CSng(TROUVEAB(fichierfonction(3, 1), fichierfonction(4, 1), fichierfonction(5, 1), fichierfonction(6, 1), 2))
                e1 = 0
                e2 = fichierfonction(6, 2)
                c = CSng(TROUVECOORXYINTER(a, b, e1, e2, 1))
                d = CSng(TROUVECOORXYINTER(a, b, e1, e2, 2))
            Else
                'x=b1 y=a1*x+b1
                'x=b2 y=a2*x+b2
                'ex d=a1*e+b1 et => e-a2*d-b2=0
                'b1=a1*e+b1-a2*d-b2
                'e=(b1-(b2-a2*d))/a1
                a = CSng(TROUVEAB(fichierfonction(3, 1), fichierfonction(4, 1), fichierfonction(5, 1), fichierfonction(6, 1), 1))
                b = CSng(TROUVEAB(fichierfonction(3, 1), fichierfonction(4, 1), fichierfonction(5, 1), fichierfonction(6, 1), 2))
                ' Here e1 and e2 hold segment 2's slope and intercept, taken from TROUVEAB like a
                ' and b. The call with 1 fills c and the call with 2 fills d.
                e1 = CSng(TROUVEAB(fichierfonction(3, 2), fichierfonction(4, 2), fichierfonction(5, 2), fichierfonction(6, 2), 1))
                e2 = CSng(TROUVEAB(fichierfonction(3, 2), fichierfonction(4, 2), fichierfonction(5, 2), fichierfonction(6, 2), 2))
                c = CSng(TROUVECOORXYINTER(a, b, e1, e2, 1))
                d = CSng(TROUVECOORXYINTER(a, b, e1, e2, 2))
            End If
        End If

        ' The general case so far gives the crossing of the two infinite lines, so the point (d3,
        ' c3) is now checked against each segment. It counts as on segment 1 when Int((d3-x1)*a1)
        ' lies within prec of y1-c3 and d3 lies strictly between the segment's x ends.
        If nbr = 0 Then
            Dim c3 As Single = c
            Dim d3 As Single = d
            'le cas ou la verticale est celle du dessous (y passe de - a + )

            'si intersections alors on arrete
            On Error GoTo L0
            ' prec is in drawing units, and the left side is floored by Int first, so the band is
            ' roughly plus or minus 3 units.
            Dim prec As Short = 3
            Dim a1 As Double
            ' a1 is minus segment 1's slope. For (0,0) to (10,10), a1 = (0-10)/(10-0) = -1. For
            ' the point (5,5), Int(5*-1) = -5 and y1-c3 = -5, which falls inside -8 to -2, and 0 <
            ' 5 < 10, so the count becomes 2.
            a1 = (fichierfonction(4, 1) - fichierfonction(6, 1)) / (fichierfonction(5, 1) - fichierfonction(3, 1))
            If (Int((d3 - fichierfonction(3, 1)) * a1)) < fichierfonction(4, 1) - c3 + prec Then
                If (Int((d3 - fichierfonction(3, 1)) * a1)) > fichierfonction(4, 1) - c3 - prec Then
                    If d3 < fichierfonction(5, 1) And d3 > fichierfonction(3, 1) Then
                        ' The count is set, not added, so the two x-order tests cannot take
                        ' segment 1 past 2. The comparisons are strict, so a crossing exactly at
                        ' an end x is not counted.
                        compteintersections = 2
                    End If
                End If
            End If

            ' Same test for a segment whose ends run from larger x to smaller x.
            If (Int((d3 - fichierfonction(3, 1)) * a1)) < fichierfonction(4, 1) - c3 + prec Then
                If (Int((d3 - fichierfonction(3, 1)) * a1)) > fichierfonction(4, 1) - c3 - prec Then
                    If d3 > fichierfonction(5, 1) And d3 < fichierfonction(3, 1) Then
                        compteintersections = 2
                    End If
                End If
            End If

' L0 is also reached by falling through, so the block below runs on every general-case pass, not
' only after an error.
L0:
            ' This is the near-vertical case. When d3 to 2 decimals equals both x ends rounded to
            ' whole numbers, the x-range test above cannot pass, so c3 strictly between the y ends
            ' decides instead.
            If System.Math.Round(CDbl(d3), 2) = System.Math.Round(CDbl(fichierfonction(3, 1))) And System.Math.Round(CDbl(d3), 2) = System.Math.Round(CDbl(fichierfonction(5, 1))) Then
                If fichierfonction(4, 1) > fichierfonction(6, 1) Then
                    If c3 < fichierfonction(4, 1) And c3 > fichierfonction(6, 1) Then
                        compteintersections = 2
                    End If
                Else
                    If c3 > fichierfonction(4, 1) And c3 < fichierfonction(6, 1) Then
                        compteintersections = 2
                    End If
                End If
            End If

            ' The same tests run for segment 2 but add to the count. Segment 2 alone gives at most
            ' 2, so only a point already on segment 1 reaches 3.
            On Error GoTo L1
            prec = 3
            a1 = (fichierfonction(4, 2) - fichierfonction(6, 2)) / (fichierfonction(5, 2) - fichierfonction(3, 2))
            If (Int((d3 - fichierfonction(3, 2)) * a1)) < fichierfonction(4, 2) - c3 + prec Then
                If (Int((d3 - fichierfonction(3, 2)) * a1)) > fichierfonction(4, 2) - c3 - prec Then
                    If d3 < fichierfonction(5, 2) And d3 > fichierfonction(3, 2) Then
                        compteintersections = compteintersections + 1
                    End If
                End If
            End If

            If (Int((d3 - fichierfonction(3, 2)) * a1)) < fichierfonction(4, 2) - c3 + prec Then
                If (Int((d3 - fichierfonction(3, 2)) * a1)) > fichierfonction(4, 2) - c3 - prec Then
                    If d3 > fichierfonction(5, 2) And d3 < fichierfonction(3, 2) Then
                        compteintersections = compteintersections + 1
                    End If
                End If
            End If
L1:
            ' Near-vertical check for segment 2, which also adds to the count.
            If System.Math.Round(CDbl(d3), 2) = System.Math.Round(CDbl(fichierfonction(3, 2))) And System.Math.Round(CDbl(d3), 2) = System.Math.Round(CDbl(fichierfonction(5, 2))) Then
                If fichierfonction(4, 2) > fichierfonction(6, 2) Then
                    If c3 < fichierfonction(4, 2) And c3 > fichierfonction(6, 2) Then
                        compteintersections = compteintersections + 1
                    End If
                Else
                    If c3 > fichierfonction(4, 2) And c3 < fichierfonction(6, 2) Then
                        compteintersections = compteintersections + 1
                    End If
                End If
            End If
        End If

        'correction des cas horizontal/vertical si intersection confirmée
        If compteintersections < 3 And nbr = 1 Then
            'premier cas intersection entre d & a , deuxieme intersection entre b & c
            'd entre a et b == a entre d et c et d<b<c
            If d > fichierfonction(3, 2) And d < fichierfonction(5, 2) Or d < fichierfonction(3, 2) And d > fichierfonction(5, 2) Then
                If c > fichierfonction(4, 1) And c < fichierfonction(6, 1) Or c < fichierfonction(4, 1) And c > fichierfonction(6, 1) Then
                    'lignes indéfinies
                    compteintersections = 3
                End If
            End If
        End If

        'premier cas intersection entre c & b , deuxieme intersection entre d & a (idem si n'est pas intersections)
        'c entre a et b == b entre c et d
        If compteintersections < 3 And nbr = 2 Then
            ' Case 2 mirrors case 1: d must be inside segment 1's x range and c inside segment 2's
            ' y range.
            If d > fichierfonction(3, 1) And d < fichierfonction(5, 1) Or d < fichierfonction(3, 1) And d > fichierfonction(5, 1) Then
                If c > fichierfonction(4, 2) And c < fichierfonction(6, 2) Or c < fichierfonction(4, 2) And c > fichierfonction(6, 2) Then
                    compteintersections = 3
                End If
            End If
        End If

        'premier cas intersection entre d & a , deuxieme intersection entre c & b
        'd entre a et b == a entre d et c et d<b<c
        If compteintersections < 3 And nbr = 4 Then
            ' In case 4, c was computed on segment 1's line, so besides d within segment 1's x
            ' range, c must sit inside both segments' y ranges.
            If d > fichierfonction(3, 1) And d < fichierfonction(5, 1) Or d < fichierfonction(3, 1) And d > fichierfonction(5, 1) Then
                If c > fichierfonction(4, 2) And c < fichierfonction(6, 2) Or c < fichierfonction(4, 2) And c > fichierfonction(6, 2) Then
                    If c > fichierfonction(4, 1) And c < fichierfonction(6, 1) Or c < fichierfonction(4, 1) And c > fichierfonction(6, 1) Then
                        compteintersections = 3
                    End If
                End If
            End If
        End If
        If compteintersections < 3 And nbr = 3 Then
            ' Mirror of case 4 for case 3, where segment 1 is the vertical one.
            If d > fichierfonction(3, 2) And d < fichierfonction(5, 2) Or d < fichierfonction(3, 2) And d > fichierfonction(5, 2) Then
                If c > fichierfonction(4, 1) And c < fichierfonction(6, 1) Or c < fichierfonction(4, 1) And c > fichierfonction(6, 1) Then
                    If c > fichierfonction(4, 2) And c < fichierfonction(6, 2) Or c < fichierfonction(4, 2) And c > fichierfonction(6, 2) Then
                        compteintersections = 3
                    End If
                End If
            End If
        End If

        ' The point is recorded as X = d, Y = c, together with the two entity indexes kept in row
        ' 10 of the slots.
        If compteintersections >= 3 Then
            'correction de vitesse
            enregistre_intersections(d, c, fichierfonction(10, 1), fichierfonction(10, 2))
        End If

    End Sub

    '--------------------------------------------------------------------------------
    Friend Sub enregistre_intersections(ByRef IX As Single, ByRef IY As Single, ByRef repère As Single, ByRef repère2 As Single)
        ' enr ends as the last index whose row 3 is 255. That slot is reused if one exists;
        ' otherwise c stops at the first entry with row 3 equal to 0 and the point is appended
        ' there.
        Dim enr As Short
        enr = -1
        Dim c As Short
        Dim i As Short = 255
        ' The scan covers the whole used part of fichierintersec on every call, so its cost grows
        ' with the number of points stored.
        Do While (fichierintersec(3, c) <> 0)
            If fichierintersec(3, c) = i Then
                enr = c
            End If
            c = c + 1
        Loop
        If enr <> -1 Then
            c = enr
        End If
        ' No existing entry is searched for the same point or the same pair, so each call fills
        ' one slot. Row 3 is set to 1, which keeps the entry inside later scans.
        fichierintersec(1, c) = CSng(System.Math.Round(CDbl(IX), 3))
        fichierintersec(2, c) = CSng(System.Math.Round(CDbl(IY), 3))
        fichierintersec(3, c) = 1
        fichierintersec(4, c) = repère
        fichierintersec(5, c) = repère2
    End Sub

    '--------------------------------------------------------------------------------
    'compare si les extremes de la ligne son supérieures aux extremes du cercle
    Public Function touche_ligne_cercle(ByRef ligne As Short, ByRef cercle As Short)
        ' The test uses the circle's bounding square, centre plus or minus row 5. It returns 1
        ' when both ends of the line lie beyond the same side, so they cannot touch. For a centre
        ' (0,0) and radius 5, the line (6,0) to (8,3) gives 1, and (-10,0) to (10,0) gives 0.
        Dim cercle_x_plus As Single
        Dim cercle_x_moins As Single
        cercle_x_moins = tableaudessin(3, cercle) - tableaudessin(5, cercle)
        cercle_x_plus = tableaudessin(3, cercle) + tableaudessin(5, cercle)
        Dim cercle_y_plus As Single
        Dim cercle_y_moins As Single
        cercle_y_moins = tableaudessin(4, cercle) - tableaudessin(5, cercle)
        cercle_y_plus = tableaudessin(4, cercle) + tableaudessin(5, cercle)

        If tableaudessin(3, ligne) < cercle_x_moins And tableaudessin(5, ligne) < cercle_x_moins Then
            touche_ligne_cercle = 1
            Exit Function
        End If
        If tableaudessin(3, ligne) > cercle_x_plus And tableaudessin(5, ligne) > cercle_x_plus Then
            touche_ligne_cercle = 1
            Exit Function
        End If

        If tableaudessin(4, ligne) > cercle_y_plus And tableaudessin(6, ligne) > cercle_y_plus Then
            touche_ligne_cercle = 1
            Exit Function
        End If
        If tableaudessin(4, ligne) < cercle_y_moins And tableaudessin(6, ligne) < cercle_y_moins Then
            touche_ligne_cercle = 1
            Exit Function
        End If
        ' 0 only means the line's extent overlaps the square. A line passing a corner of the
        ' square also gets 0 without meeting the circle.
        touche_ligne_cercle = 0
    End Function

    '--------------------------------------------------------------------------------
    'routine de zoom étendu (externe aussi à FormDessin)
    Public Sub zoométendu_old()
        'recherche de la valeur extrême X et y
        On Error Resume Next
        ' At least two entries are needed; with none or one, the view is left unchanged.
        If tableaudessin(1, 0) = 0 Or tableaudessin(1, 1) = 0 Then
            Exit Sub
        End If
        Dim g As Short
        ' un marks that the bounds were seeded from the first line or circle. Type 6 entries do
        ' not seed them, so a type 6 met first is compared against the starting zeros.
        Dim un As Byte
        Dim xmax, ymax As Single
        Dim xmin, ymin As Single
        Do While (tableaudessin(1, g) <> 0)
            If tableaudessin(1, g) = 1 Then
                If un = 0 Then
                    xmax = tableaudessin(3, g)
                    ymax = tableaudessin(4, g)
                    xmin = tableaudessin(3, g)
                    ymin = tableaudessin(4, g)
                    un = 1
                End If
                If tableaudessin(3, g) > xmax Then xmax = tableaudessin(3, g)
                If tableaudessin(5, g) > xmax Then xmax = tableaudessin(5, g)
                If tableaudessin(3, g) < xmin Then xmin = tableaudessin(3, g)
                If tableaudessin(5, g) < xmin Then xmin = tableaudessin(5, g)
                If tableaudessin(4, g) > ymax Then ymax = tableaudessin(4, g)
                If tableaudessin(6, g) > ymax Then ymax = tableaudessin(6, g)
                If tableaudessin(4, g) < ymin Then ymin = tableaudessin(4, g)
                If tableaudessin(6, g) < ymin Then ymin = tableaudessin(6, g)
            End If
            ' A type 6 entry adds only its single point from rows 3 and 4.
            If tableaudessin(1, g) = 6 Then
                If tableaudessin(3, g) > xmax Then xmax = tableaudessin(3, g)
                If tableaudessin(3, g) < xmin Then xmin = tableaudessin(3, g)
                If tableaudessin(4, g) > ymax Then ymax = tableaudessin(4, g)
                If tableaudessin(4, g) < ymin Then ymin = tableaudessin(4, g)
            End If
            ' Circle types add the full circle, centre plus or minus row 5, whatever rows 6 to 8
            ' hold. Each axis is tested with both + and -, which also covers a negative row 5.
            If tableaudessin(1, g) = 2 Or tableaudessin(1, g) = 3 Then
                If un = 0 Then
                    xmax = tableaudessin(3, g) + tableaudessin(5, g)
                    ymax = tableaudessin(4, g) + tableaudessin(5, g)
                    xmin = tableaudessin(3, g) - tableaudessin(5, g)
                    ymin = tableaudessin(4, g) - tableaudessin(5, g)
                    un = 1
                End If
                If tableaudessin(3, g) + tableaudessin(5, g) > xmax Then xmax = tableaudessin(3, g) + tableaudessin(5, g)
                If tableaudessin(3, g) - tableaudessin(5, g) > xmax Then xmax = tableaudessin(3, g) - tableaudessin(5, g)
                If tableaudessin(4, g) + tableaudessin(5, g) > ymax Then ymax = tableaudessin(4, g) + tableaudessin(5, g)
                If tableaudessin(4, g) - tableaudessin(5, g) > ymax Then ymax = tableaudessin(4, g) - tableaudessin(5, g)
                If tableaudessin(4, g) + tableaudessin(5, g) < ymin Then ymin = tableaudessin(4, g) + tableaudessin(5, g)
                If tableaudessin(4, g) - tableaudessin(5, g) < ymin Then ymin = tableaudessin(4, g) - tableaudessin(5, g)
                If tableaudessin(3, g) + tableaudessin(5, g) < xmin Then xmin = tableaudessin(3, g) + tableaudessin(5, g)
                If tableaudessin(3, g) - tableaudessin(5, g) < xmin Then xmin = tableaudessin(3, g) - tableaudessin(5, g)
            End If
            g += 1
        Loop

        'calculer la marge autour de la zone de tracé pour avoir une marge
        '15 ième sur x et y
        xmax = xmax + System.Math.Abs(xmax) / 15 : xmin = xmin - System.Math.Abs(xmin) / 15 : ymax = ymax + System.Math.Abs(ymax) / 15 : ymin = ymin - System.Math.Abs(ymin) / 15
        ' agrandissement zoom automatique max
        Dim agran_zoom_max As Single
        agran_zoom_max = Dessin_image.Width / (xmax - xmin)
        '---stockage pour transformer(réduire) la valeur vint car un=max
        Dim agran_zoom_max_inv As Single
        agran_zoom_max_inv = Dessin_image.Height / (ymax - ymin)
        'on centre la vue sur le deplacement maxi et min
        ' sauvegarde du repere courant
        Dim xo2, yo2 As Single ' valeur temporaire de xo et de yo
        Dim zoommax As Single
        If agran_zoom_max <= agran_zoom_max_inv Then
            zoommax = CSng(System.Math.Round(CDbl(agran_zoom_max), 3))
        Else
            zoommax = CSng(System.Math.Round(CDbl(agran_zoom_max_inv), 3))
        End If
        ' -xmin*zoommax puts xmin at the left edge and ymax*zoommax puts ymax at the top. The
        ' origin and scroll bars use the unreduced zoommax; the 0.7 factor at 434 applies
        ' afterwards.
        xo2 = (xmin * zoommax) * -1
        yo2 = (ymax * zoommax)
        origine.Left = CInt(xo2) 'decallage horizonatle du repere
        origine.Top = CInt(yo2)
        'variable utile pour le dessin
        zoom = zoommax
        ' The scroll bars follow the origin. WinForms throws when Value is outside
        ' Minimum..Maximum, and On Error Resume Next lets the method continue to the redraw.
        HScrollBar1.Value = origine.Left
        VScrollBar1.Value = origine.Top
        zoom = zoom * 0.7
        'retour au repère initial(origine)
        If origine.Left = 0 Then origine.Left = 20
        ' The redraw uses the zoom and origine set above.
        Dessin_image.Refresh()

    End Sub
    'nouveau zoomextend

    '--------------------------------------------------------------------------------
    'routine de zoom étendu (externe aussi à FormDessin)
    ' tests limites ok
    'limites(bords) pas exactement les bonnes
    Public Sub zoomEtendu()
        'limites RALVENOR non prise en compte dans zoomextend !
        On Error Resume Next
        ' Same precondition: at least two entries, or nothing changes.
        If tableaudessin(1, 0) = 0 Or tableaudessin(1, 1) = 0 Then Exit Sub
        Dim g As Short
        Dim xo As Single
        Dim yo As Single
        Dim un As Byte
        Dim xmax, ymax As Single
        Dim xmin, ymin As Single

        Do While (tableaudessin(1, g) <> 0)
            If tableaudessin(1, g) = 1 Then
                If un = 0 Then
                    ' The first line seeds the bounds at -2..2 instead of its own ends, so once a
                    ' line is seen, the box always contains that square around the drawing origin.
                    xmax = 2
                    ymax = 2
                    xmin = -2
                    ymin = -2
                    un = 1
                End If
                If tableaudessin(3, g) > xmax Then xmax = tableaudessin(3, g)
                If tableaudessin(5, g) > xmax Then xmax = tableaudessin(5, g)
                If tableaudessin(3, g) < xmin Then xmin = tableaudessin(3, g)
                If tableaudessin(5, g) < xmin Then xmin = tableaudessin(5, g)
                If tableaudessin(4, g) > ymax Then ymax = tableaudessin(4, g)
                If tableaudessin(6, g) > ymax Then ymax = tableaudessin(6, g)
                If tableaudessin(4, g) < ymin Then ymin = tableaudessin(4, g)
                If tableaudessin(6, g) < ymin Then ymin = tableaudessin(6, g)
            End If
            ' Circle types whose row 10 equals 4 are left out, and type 6 entries are not counted
            ' in this routine.
            If (tableaudessin(1, g) = 2 Or tableaudessin(1, g) = 3) And tableaudessin(10, g) <> 4 Then
                If un = 0 Then
                    xmax = tableaudessin(3, g) + tableaudessin(5, g)
                    ymax = tableaudessin(4, g) + tableaudessin(5, g)
                    xmin = tableaudessin(3, g) - tableaudessin(5, g)
                    ymin = tableaudessin(4, g) - tableaudessin(5, g)
                    un = 1
                End If
                If tableaudessin(3, g) + tableaudessin(5, g) > xmax Then xmax = tableaudessin(3, g) + tableaudessin(5, g)
                If tableaudessin(3, g) - tableaudessin(5, g) > xmax Then xmax = tableaudessin(3, g) - tableaudessin(5, g)
                If tableaudessin(4, g) + tableaudessin(5, g) > ymax Then ymax = tableaudessin(4, g) + tableaudessin(5, g)
                If tableaudessin(4, g) - tableaudessin(5, g) > ymax Then ymax = tableaudessin(4, g) - tableaudessin(5, g)
                If tableaudessin(4, g) + tableaudessin(5, g) < ymin Then ymin = tableaudessin(4, g) + tableaudessin(5, g)
                If tableaudessin(4, g) - tableaudessin(5, g) < ymin Then ymin = tableaudessin(4, g) - tableaudessin(5, g)
                If tableaudessin(3, g) + tableaudessin(5, g) < xmin Then xmin = tableaudessin(3, g) + tableaudessin(5, g)
                If tableaudessin(3, g) - tableaudessin(5, g) < xmin Then xmin = tableaudessin(3, g) - tableaudessin(5, g)
            End If
            g += 1
        Loop
        ' The Limite fields receive the raw bounds, without any margin.
        Limite_X_Max = xmax
        Limite_X_Min = xmin
        Limite_Y_Max = ymax
        Limite_Y_Min = ymin

        ' The absolute values feed delta_x and delta_y below.
        Dim deltaxmax As Single = xmax
        If deltaxmax < 0 Then deltaxmax = deltaxmax * -1
        Dim deltaxmin As Single = xmin
        If deltaxmin < 0 Then deltaxmin = deltaxmin * -1
        Dim deltaymax As Single = ymax
        If deltaymax < 0 Then deltaymax = deltaymax * -1
        Dim deltaymin As Single = ymin
        If deltaymin < 0 Then deltaymin = deltaymin * -1

        ' |xmax|+|xmin| equals the width of the box when it straddles 0, as the -2..2 seed ensures
        ' after a line. Otherwise it is larger: xmin 10 and xmax 20 give 30, not 10.
        Dim delta_x As Single = deltaxmax + deltaxmin
        Dim delta_y As Single = deltaymax + deltaymin

        'calculer la marge autour de la zone de tracé pour avoir une marge
        ' 2 premier cas zoom etendu possible avec zoom max actuel inferieur normal
        ' 2 autre cas prendre le plus petit zoom maxi possible ymax< xmax 
        Dim agran_zoom_max As Single
        ' 20 pixels of each dimension are held back before dividing, and the smaller ratio is
        ' kept.
        agran_zoom_max = (Dessin_image.Width - 20) / (delta_x)
        Dim agran_zoom_max_inv As Single
        agran_zoom_max_inv = (Dessin_image.Height - 20) / (delta_y)
        'on centre la vue sur le deplacement maxi et min
        ' sauvegarde du repere courant
        Dim zoommax As Single
        If agran_zoom_max <= agran_zoom_max_inv Then
            zoommax = CSng(System.Math.Round(CDbl(agran_zoom_max), 3))
        Else
            zoommax = CSng(System.Math.Round(CDbl(agran_zoom_max_inv), 3))
        End If
        ' For example, a width of 820, height of 620, x from -2 to 198 and y from -2 to 98 give
        ' ratios 800/200 = 4 and 600/100 = 6. So zoommax = 4, origine.Left = 8+2 = 10 and
        ' origine.Top = 392.
        xo = ((xmin * zoommax) * -1)
        yo = (ymax * zoommax)
        origine.Left = CInt(xo + 2)  'decallage horizonatle du repere
        origine.Top = CInt(yo)
        'variable utile pour le dessin
        zoom = zoommax
        HScrollBar1.Value = origine.Left
        VScrollBar1.Value = origine.Top
        ' The 0.9 reduction comes after the origin and scroll bars are set, so in the example zoom
        ' ends at 3.6 while the origin stays computed for 4.
        zoom = zoom * 0.9
        'retour au repère initial(origine)
        Dessin_image.Refresh()
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub Supprimer_Cartouche()
        ' Entries of types 11, 12 and 13 get type 255 and rows 2 to 9 zeroed; row 10 is left as
        ' is. They use 255 and not 0 because every scan stops at the first type 0, and 255 matches
        ' no type test.
        Dim g As Short
        Do While (tableaudessin(1, g) <> 0)
            Select Case tableaudessin(1, g)
                Case 11, 12, 13
                    tableaudessin(1, g) = &HFF
                    tableaudessin(2, g) = 0
                    tableaudessin(3, g) = 0
                    tableaudessin(4, g) = 0
                    tableaudessin(5, g) = 0
                    tableaudessin(6, g) = 0
                    tableaudessin(7, g) = 0
                    tableaudessin(8, g) = 0
                    tableaudessin(9, g) = 0
            End Select
            g = g + 1
        Loop
        g = 0
        ' Entries of type 7 in fichiercotation are cleared the same way, with rows 2 to 11 zeroed,
        ' and scanning also stops at its first type 0.
        Do While (fichiercotation(1, g) <> 0)
            'supprimer les cartouches
            If fichiercotation(1, g) = 7 Then
                fichiercotation(1, g) = 255
                fichiercotation(2, g) = 0
                fichiercotation(3, g) = 0
                fichiercotation(4, g) = 0
                fichiercotation(5, g) = 0
                fichiercotation(6, g) = 0
                fichiercotation(7, g) = 0
                fichiercotation(8, g) = 0
                fichiercotation(9, g) = 0
                fichiercotation(10, g) = 0
                fichiercotation(11, g) = 0
            End If
            g = g + 1
        Loop
    End Sub

#End Region

End Class
