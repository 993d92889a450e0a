' Computes the points where two drawing entities stored in fichierfonction cross, and provides
' mouse hit tests and deletion for entities in tableaudessin. ajustercercleligne and
' ajustercerclecercle read two entities from the two columns of fichierfonction: column 1 holds a
' circle or arc, and column 2 holds a segment or a second circle. They search numerically for
' points lying on both entities and keep only points inside an arc's angle window and within the
' segment's extent. Each surviving point is passed, with fichierfonction(10, 1) and (10, 2), to
' enregistre_intersections. supprent marks an entity slot with type 255 and calls
' supprimerintersect to mark every intersection record that refers to it. Survole_Entitee and
' survole_tangent return the index of the entity or tangent circle under a mouse point, or -1.
Option Strict Off
Option Explicit On
Imports System.Math

Partial Public Class FormDessin
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Finds where the circle or arc in column 1 meets the segment in column 2 and records each
    ''' point that lies on the circle, inside the arc's angle window when column 1 is an arc (type
    ''' 3), and within the segment. cont1 and cont2 are the coarse and fine search steps, and po
    ''' selects the segment endpoint the search starts from. Three cases are handled separately: a
    ''' horizontal segment through the centre, any other non-vertical segment, searched step by
    ''' step, and a vertical segment, solved directly.
    ''' </summary>
    Private Sub ajustercercleligne(ByRef cont1 As Single, ByRef cont2 As Single, ByRef po As Byte)
        ' Any runtime error is skipped and the next statement runs, so a failed step leaves
        ' variables holding their previous values instead of aborting the search.
        On Error Resume Next
        Dim A As Single
        ' A and B are used below as the slope and intercept of the column-2 line, y = A * x + B,
        ' until they are overwritten for the arc window test.
        A = TROUVEAB(fichierfonction(3, 2), fichierfonction(4, 2), fichierfonction(5, 2), fichierfonction(6, 2), 1)
        Dim B As Single
        B = TROUVEAB(fichierfonction(3, 2), fichierfonction(4, 2), fichierfonction(5, 2), fichierfonction(6, 2), 2)
        Dim horzplus As Single
        Dim cont As Short
        Dim cc As Single
        Dim C As Single
        Dim h As Single
        Dim rayon As Single
        rayon = fichierfonction(5, 1)
        Dim angl1 As Double
        Dim cptr As Double
        Dim distinit As Single
        ' Step limit for each search loop; reaching it abandons the call without recording
        ' anything.
        distinit = 400
        ' Special case: both end y values of the segment and the centre y agree to three decimals,
        ' so the segment is horizontal through the centre. The two candidates are then simply the
        ' centre x plus and minus the radius at the centre y, and no search is needed.
        If Round(fichierfonction(4, 2), 3) = Round(fichierfonction(6, 2), 3) And Round(fichierfonction(4, 2), 3) = Round(fichierfonction(4, 1), 3) And Round(fichierfonction(6, 2), 3) = Round(fichierfonction(4, 1), 3) Then
            horzplus = fichierfonction(3, 1) + fichierfonction(5, 1)
            C = fichierfonction(4, 1)
            If fichierfonction(1, 1) = 3 Then
                ' calcul de la distance
                cc = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                cc = cc + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                cc = Sqrt(cc)
                cc = Round(cc)
                ' The candidate lies at exactly one radius from the centre by construction, so
                ' this test passes up to rounding and only the angle test decides.
                If cc = Round(fichierfonction(5, 1)) Then
                    ' On verifie si l'angle fait partie de l'arc
                    A = Round(fichierfonction(6, 1), 2)
                    B = Round(fichierfonction(7, 1), 2)
                    B = A + B
                    If B > 360 Then B = B - 360
                    B = 360 - B
                    A = 360 - A
                    angl1 = agl2L(horzplus - fichierfonction(3, 1), C - fichierfonction(4, 1))
                    angl1 = angl1 * ModuleStructures.degrées
                    angl1 = Round(angl1, 2)
                    ' A passing angle sets cont to 2; a failing one leaves cont unchanged, so the
                    ' point cannot reach 3.
                    If angl1 <= A And angl1 >= B And A >= B Then cont = 2
                    If A <= B Then
                        If angl1 <= A Or angl1 >= B Then Cont = 2
                    End If
                End If
            Else
                ' Non-arc entities have no angle window and pass automatically.
                cont = 2
            End If
            ' Segment extent test: the candidate x must lie strictly between the two end x values,
            ' in either order. Only cont = 3, the window test (2) plus this test (1), records the
            ' point.
            If (horzplus < fichierfonction(3, 2) And horzplus > fichierfonction(5, 2)) Or (horzplus > fichierfonction(3, 2) And horzplus < fichierfonction(5, 2)) Then
                cont = cont + 1
            End If
            'FIN de verif
            If cont = 3 Then
                enregistre_intersections(horzplus, C, fichierfonction(10, 1), fichierfonction(10, 2))
            End If
            ' cont is reset for the second candidate; the first candidate relies on the initial
            ' value of 0.
            cont = 0
            ' Second candidate, on the opposite side of the centre.
            horzplus = fichierfonction(3, 1) - fichierfonction(5, 1)
            C = fichierfonction(4, 1)
            If fichierfonction(1, 1) = 3 Then
                ' calcul de la distance
                cc = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                cc = cc + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                cc = Sqrt(cc)
                cc = Round(cc)
                If cc = Round(fichierfonction(5, 1)) Then
                    ' On verifie si l'angle fait partie de l'arc
                    A = Round(fichierfonction(6, 1), 2)
                    B = Round(fichierfonction(7, 1), 2)
                    B = A + B
                    If B > 360 Then B = B - 360
                    B = 360 - B
                    A = 360 - A
                    angl1 = agl2L(horzplus - fichierfonction(3, 1), C - fichierfonction(4, 1))
                    angl1 = angl1 * ModuleStructures.degrées
                    angl1 = Round(angl1, 2)
                    If angl1 <= A And angl1 >= B And A >= B Then cont = 2
                    If A <= B Then
                        If angl1 <= A Or angl1 >= B Then Cont = 2
                    End If
                End If
            Else
                cont = 2
            End If
            If (horzplus < fichierfonction(3, 2) And horzplus > fichierfonction(5, 2)) Or (horzplus > fichierfonction(3, 2) And horzplus < fichierfonction(5, 2)) Then
                cont = cont + 1
            End If
            'FIN de verif
            If cont = 3 Then
                enregistre_intersections(horzplus, C, fichierfonction(10, 1), fichierfonction(10, 2))
            End If
            Exit Sub
        End If
        cptr = 0
        ' Non-vertical segment: the point is searched step by step from one endpoint.
        If fichierfonction(3, 2) <> fichierfonction(5, 2) Then
            Dim distpoint3 As Single
            ' Squared horizontal offset minus squared vertical offset from the centre to the
            ' chosen endpoint. po shifts the column-2 indexes, so po = 0 reads (3,2)/(4,2) and po
            ' = 2 reads (5,2)/(6,2).
            distpoint3 = (fichierfonction(3 + po, 2) - fichierfonction(3, 1)) * (fichierfonction(3 + po, 2) - fichierfonction(3, 1)) - (fichierfonction(4, 1) - fichierfonction(4 + po, 2)) * (fichierfonction(4, 1) - fichierfonction(4 + po, 2))
            ' A positive value means the endpoint is farther from the centre horizontally than
            ' vertically. In that case the search steps along x and derives y from the line;
            ' otherwise the Else branch steps along y and derives x.
            If distpoint3 > 0 Then
                horzplus = fichierfonction(3 + po, 2)
                C = horzplus * A + B
                ' With a zero slope the line is horizontal, so y stays at the endpoint's y.
                If A = 0 Then C = fichierfonction(4 + po, 2)
                ' calcul de la distance
                h = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                h = h + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                h = Sqrt(h)
                ' If the starting point already rounds onto the circle, both coordinates are set
                ' to 0. The coarse loop is then skipped, and the guard below also skips refinement
                ' and recording, so such an endpoint yields no point from this call.
                If Round(h) = Round(rayon) Then
                    'verification pour savoir s'il ne passe pas sur la point du cercle apres l'arrondi
                    horzplus = 0
                    C = 0
                End If
                ' Coarse search: x steps by cont1 from the endpoint until the distance to the
                ' centre rounds to the radius; the sign of cont1 sets the direction. Example: an
                ' endpoint at x 0 on a horizontal line through a centre at x 100 with radius 50,
                ' and cont1 = 1, stops at x 50 after 50 steps.
                While Round(h) <> Round(rayon)
                    horzplus = horzplus + cont1
                    C = horzplus * A + B
                    If A = 0 Then C = fichierfonction(4 + po, 2)
                    ' calcul de la distance
                    h = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                    h = h + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                    h = Sqrt(h)
                    cptr = cptr + 1
                    ' Reaching 400 steps returns from the sub, so the search covers at most 400
                    ' times cont1 along x.
                    If cptr = distinit Then Exit Sub
                End While
                ' The counter restarts so that the fine loop gets its own 400-step budget.
                cptr = 0
                ' Skips the 0,0 marker set when the endpoint was already on the circle.
                If horzplus <> 0 Or C <> 0 Then
                    ' Steps back to the last coarse point before the rounded match, then walks
                    ' forward in cont2 steps until the distance equals the radius to two decimals.
                    ' In the example, x 49 gives distance 51, and cont2 = 0.01 reaches 50.00 after
                    ' 100 steps. If cont2 steps over the two-decimal window, the loop runs on to
                    ' the 400-step cap and the sub returns.
                    horzplus = horzplus - cont1
                    C = horzplus * A + B
                    If A = 0 Then C = fichierfonction(4 + po, 2)
                    ' calcul de la distance
                    h = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                    h = h + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                    h = Sqrt(h)

                    While Round(h, 2) <> Round(rayon, 2)
                        horzplus = horzplus + cont2
                        C = horzplus * A + B
                        If A = 0 Then C = fichierfonction(4 + po, 2)
                        ' calcul de la distance
                        h = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                        h = h + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                        h = Sqrt(h)
                        cptr = cptr + 1
                        If cptr = distinit Then Exit Sub
                    End While
                    ' ******************************************************************************************
                    ' On verifie que le si c'est un Arc qui est decouper
                    ' Si oui on verifie qu'il est dans son intervale
                    ' Sinon pas de verification
                    ' ******************************************************************************************
                    If fichierfonction(1, 1) = 3 Then
                        ' calcul de la distance
                        Dim distpoint4 As Single
                        ' For an arc, the refined point is rechecked against the radius in whole
                        ' units and then against the arc window, as in the first case.
                        distpoint4 = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                        distpoint4 = distpoint4 + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                        distpoint4 = Sqrt(distpoint4)
                        distpoint4 = Round(distpoint4)
                        If distpoint4 = Round(fichierfonction(5, 1)) Then
                            ' On verifie si l'angle fait partie de l'arc
                            A = Round(fichierfonction(6, 1), 2)
                            B = Round(fichierfonction(7, 1), 2)
                            B = A + B
                            If B > 360 Then B = B - 360
                            B = 360 - B
                            A = 360 - A
                            Dim angle3 As Double
                            angle3 = agl2L(horzplus - fichierfonction(3, 1), C - fichierfonction(4, 1))
                            angle3 = angle3 * ModuleStructures.degrées
                            angle3 = Round(angle3, 2)
                            If angle3 <= A And angle3 >= B And A >= B Then cont = 2
                            If A <= B Then
                                If angle3 <= A Or angle3 >= B Then Cont = 2
                            End If
                        End If
                    Else
                        ' A non-arc entity passes with cont = 2.
                        cont = 2
                    End If
                    'MODIF ************************************************************
                    'Creation d'une marge de deux pixel autour de la ligne
                    'pour que le point d'intersection ne saute pas.
                    'Car on verifie que le point d'intersection n'est pas
                    'dans le dessin !!!!!!!!!!!!!
                    Dim pppp As Short
                    ' Band for the extent test: the vertical offset predicted by the segment slope
                    ' at horzplus, truncated by Int, must be strictly within 3 of y1 - C. For a
                    ' whole-number offset of 10, the values 8 through 12 pass, a band of two units
                    ' on either side.
                    pppp = 3
                    Dim constantepourdx As Double
                    ' Slope taken as (y1 - y2) / (x2 - x1), the sign convention that matches the
                    ' offset y1 - C it is compared with.
                    constantepourdx = (fichierfonction(4, 2) - fichierfonction(6, 2)) / (fichierfonction(5, 2) - fichierfonction(3, 2))
                    ' The point must also lie strictly between the end x values: this line covers
                    ' x1 < x2 and the next line covers x1 > x2.
                    If Int((horzplus - fichierfonction(3, 2)) * constantepourdx) < fichierfonction(4, 2) - C + pppp And Int((horzplus - fichierfonction(3, 2)) * constantepourdx) > fichierfonction(4, 2) - C - pppp And horzplus < fichierfonction(5, 2) And horzplus > fichierfonction(3, 2) Then cont = cont + 1
                    If Int((horzplus - fichierfonction(3, 2)) * constantepourdx) < fichierfonction(4, 2) - C + pppp And Int((horzplus - fichierfonction(3, 2)) * constantepourdx) > fichierfonction(4, 2) - C - pppp And horzplus > fichierfonction(5, 2) And horzplus < fichierfonction(3, 2) Then cont = cont + 1
                    ' Near-vertical case: when the point and both end x values round to the same
                    ' whole number, the point must instead lie strictly between the two end y
                    ' values.
                    If Round(horzplus) = Round(fichierfonction(3, 2)) And Round(horzplus) = Round(fichierfonction(5, 2)) Then
                        If fichierfonction(4, 2) > fichierfonction(6, 2) Then
                            If C < fichierfonction(4, 2) And C > fichierfonction(6, 2) Then cont = cont + 1
                        Else
                            If C > fichierfonction(4, 2) And C < fichierfonction(6, 2) Then cont = cont + 1
                        End If
                    End If
                    'MODIF ************************************************************
                    'FIN de verif
                    If cont = 3 Then
                        ' Recorded only when the window test (2) and one extent test (1) both
                        ' pass.
                        enregistre_intersections(horzplus, C, fichierfonction(10, 1), fichierfonction(10, 2))
                    End If
                End If


            Else
                ' Search along y instead: start at the endpoint's y and derive x from the line as
                ' (C - B) / A.
                C = fichierfonction(4 + po, 2)
                horzplus = (C - B) / A
                ' With a zero slope, floating division by zero gives no usable x but raises no
                ' error, so x is replaced by the endpoint's x.
                If A = 0 Then horzplus = fichierfonction(3 + po, 2)
                ' calcul de la distance
                h = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                h = h + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                h = Sqrt(h)
                ' Same 0,0 marker as in the x branch: an endpoint already on the circle produces
                ' no point.
                If Round(h) = Round(rayon) Then
                    'verification pour savoir s'il ne passe pas sur la point du cercle apres l'arrondi
                    horzplus = 0
                    C = 0
                End If
                ' Coarse search along y; here C is the stepped coordinate and cont1 is a step in
                ' y, with the same 400-step cap.
                While Round(h) <> Round(rayon)
                    C = C + cont1
                    horzplus = (C - B) / A
                    If A = 0 Then horzplus = fichierfonction(3 + po, 2)
                    ' calcul de la distance
                    h = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                    h = h + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                    h = Sqrt(h)
                    cptr = cptr + 1
                    If cptr = distinit Then Exit Sub
                End While
                cptr = 0
                If horzplus <> 0 Or C <> 0 Then
                    ' Steps back one coarse step, then refines in cont2 steps of y until the
                    ' distance matches to two decimals.
                    C = C - cont1
                    horzplus = (C - B) / A
                    If A = 0 Then horzplus = fichierfonction(3 + po, 2)
                    ' calcul de la distance
                    h = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                    h = h + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                    h = Sqrt(h)

                    While Round(h, 2) <> Round(rayon, 2)
                        C = C + cont2
                        horzplus = (C - B) / A
                        If A = 0 Then horzplus = fichierfonction(3 + po, 2)
                        ' calcul de la distance
                        h = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                        h = h + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                        h = Sqrt(h)
                        cptr = cptr + 1
                        If cptr = distinit Then Exit Sub
                    End While
                    ' ******************************************************************************************
                    ' On verifie que le si c'est un Arc qui est decouper
                    ' Si oui on verifie qu'il est dans son intervale
                    ' Sinon pas de verification
                    ' ******************************************************************************************
                    If fichierfonction(1, 1) = 3 Then
                        ' calcul de la distance
                        Dim distpoint4 As Single
                        distpoint4 = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                        distpoint4 = distpoint4 + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                        distpoint4 = Sqrt(distpoint4)
                        distpoint4 = Round(distpoint4)
                        If distpoint4 = Round(fichierfonction(5, 1)) Then
                            ' On verifie si l'angle fait partie de l'arc
                            A = Round(fichierfonction(6, 1), 2)
                            B = Round(fichierfonction(7, 1), 2)
                            B = A + B
                            If B > 360 Then B = B - 360
                            B = 360 - B
                            A = 360 - A
                            Dim angle3 As Double
                            angle3 = agl2L(horzplus - fichierfonction(3, 1), C - fichierfonction(4, 1))
                            angle3 = angle3 * ModuleStructures.degrées
                            angle3 = Round(angle3, 2)
                            If angle3 <= A And angle3 >= B And A >= B Then cont = 2
                            If A <= B Then
                                If angle3 <= A Or angle3 >= B Then Cont = 2
                            End If
                        End If
                    Else
                        cont = 2
                    End If
                    'MODIF ************************************************************
                    'Creation d'une marge de deux pixel autour de la ligne
                    'pour que le point d'intersection ne saute pas.
                    'Car on verifie que le point d'intersection n'est pas
                    'dans le dessin !!!!!!!!!!!!!
                    Dim pppp As Short
                    pppp = 3
                    Dim constantepourdx As Double
                    ' Same two-unit band and strict x-range test as in the x branch.
                    constantepourdx = (fichierfonction(4, 2) - fichierfonction(6, 2)) / (fichierfonction(5, 2) - fichierfonction(3, 2))
                    If Int((horzplus - fichierfonction(3, 2)) * constantepourdx) < fichierfonction(4, 2) - C + pppp And Int((horzplus - fichierfonction(3, 2)) * constantepourdx) > fichierfonction(4, 2) - C - pppp And horzplus < fichierfonction(5, 2) And horzplus > fichierfonction(3, 2) Then cont = cont + 1
                    If Int((horzplus - fichierfonction(3, 2)) * constantepourdx) < fichierfonction(4, 2) - C + pppp And Int((horzplus - fichierfonction(3, 2)) * constantepourdx) > fichierfonction(4, 2) - C - pppp And horzplus > fichierfonction(5, 2) And horzplus < fichierfonction(3, 2) Then cont = cont + 1
                    If Round(horzplus) = Round(fichierfonction(3, 2)) And Round(horzplus) = Round(fichierfonction(5, 2)) Then
                        If fichierfonction(4, 2) > fichierfonction(6, 2) Then
                            If C < fichierfonction(4, 2) And C > fichierfonction(6, 2) Then cont = cont + 1
                        Else
                            If C > fichierfonction(4, 2) And C < fichierfonction(6, 2) Then cont = cont + 1
                        End If
                    End If
                    'MODIF ************************************************************
                    'FIN de verif
                    If cont = 3 Then
                        ' Recorded only when the window test and one extent test both pass.
                        enregistre_intersections(horzplus, C, fichierfonction(10, 1), fichierfonction(10, 2))
                    End If
                End If
            End If
            Exit Sub
        Else
            ' Vertical segment at x = x1: the circle points on it are the centre y plus and minus
            ' the half chord hh = sqrt(r² - dx²). Example: centre (0,0), radius 5 and line x = 3
            ' give hh = 4, with candidates y = 4 and y = -4.
            If fichierfonction(3, 2) = fichierfonction(5, 2) Then
                horzplus = fichierfonction(3, 2)
                Dim hh As Single
                hh = (fichierfonction(3, 1) - fichierfonction(3, 2)) * (fichierfonction(3, 1) - fichierfonction(3, 2))
                Dim rayonexp As Single
                rayonexp = fichierfonction(5, 1) * fichierfonction(5, 1)
                hh = rayonexp - hh
                ' If the line misses the circle, the value under the root is negative and
                ' Math.Sqrt returns NaN. Every comparison with NaN is false, so neither candidate
                ' is recorded.
                hh = Sqrt(hh)
                C = fichierfonction(4, 1) + hh
                cont = 0
                If fichierfonction(1, 1) = 3 Then
                    ' calcul de la distance
                    cc = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                    cc = cc + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                    cc = Sqrt(cc)
                    cc = Round(cc)
                    If cc = Round(fichierfonction(5, 1)) Then
                        ' On verifie si l'angle fait partie de l'arc
                        A = Round(fichierfonction(6, 1), 2)
                        B = Round(fichierfonction(7, 1), 2)
                        B = A + B
                        If B > 360 Then B = B - 360
                        B = 360 - B
                        A = 360 - A
                        angl1 = agl2L(horzplus - fichierfonction(3, 1), C - fichierfonction(4, 1))
                        angl1 = angl1 * ModuleStructures.degrées
                        angl1 = Round(angl1, 2)
                        If angl1 <= A And angl1 >= B And A >= B Then cont = 2
                        If A <= B Then
                            If angl1 <= A Or angl1 >= B Then Cont = 2
                        End If
                    End If
                Else
                    cont = 2
                End If

                ' Extent test in y: the candidate must lie strictly between the two end y values,
                ' in either order.
                If (C > fichierfonction(4, 2) And C < fichierfonction(6, 2)) Or (C < fichierfonction(4, 2) And C > fichierfonction(6, 2)) Then
                    cont = cont + 1
                End If
                'FIN de verif()
                If cont = 3 Then
                    enregistre_intersections(horzplus, C, fichierfonction(10, 1), fichierfonction(10, 2))
                End If

                ' Second candidate, below the centre, with cont reset so the first candidate's
                ' result does not carry over.
                C = fichierfonction(4, 1) - hh
                cont = 0
                If fichierfonction(1, 1) = 3 Then
                    ' calcul de la distance
                    cc = (horzplus - fichierfonction(3, 1)) * (horzplus - fichierfonction(3, 1))
                    cc = cc + (fichierfonction(4, 1) - C) * (fichierfonction(4, 1) - C)
                    cc = Sqrt(cc)
                    cc = Round(cc)
                    If cc = Round(fichierfonction(5, 1)) Then
                        ' On verifie si l'angle fait partie de l'arc
                        A = Round(fichierfonction(6, 1), 2)
                        B = Round(fichierfonction(7, 1), 2)
                        B = A + B
                        If B > 360 Then B = B - 360
                        B = 360 - B
                        A = 360 - A
                        angl1 = agl2L(horzplus - fichierfonction(3, 1), C - fichierfonction(4, 1))
                        angl1 = angl1 * ModuleStructures.degrées
                        angl1 = Round(angl1, 2)
                        If angl1 <= A And angl1 >= B And A >= B Then cont = 2
                        If A <= B Then
                            If angl1 <= A Or angl1 >= B Then Cont = 2
                        End If
                    End If
                Else
                    cont = 2
                End If

                If (C > fichierfonction(4, 2) And C < fichierfonction(6, 2)) Or (C < fichierfonction(4, 2) And C > fichierfonction(6, 2)) Then
                    cont = cont + 1
                End If
                'FIN de verif()
                If cont = 3 Then
                    enregistre_intersections(horzplus, C, fichierfonction(10, 1), fichierfonction(10, 2))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds where the circle or arc in column 1 meets the one in column 2. It walks points around
    ''' circle 1 and measures their distance to centre 2 until that distance equals radius 2. The
    ''' first sweep increases the angle from 0 and the second decreases it from 0, each with a
    ''' coarse pass in tk32 steps and a fine pass in sens steps. A point matched to two decimals is
    ''' filtered by the angle window of whichever entities are arcs.
    ''' </summary>
    Private Sub ajustercerclecercle()
        On Error Resume Next
        Dim A As Single
        Dim B As Single
        Dim angl1 As Single
        Dim cont As Short
        Dim cont2 As Short
        Dim cx As Single
        Dim cy As Single
        Dim ycon As Single
        Dim cptr As Double
        ' TK32 -> écart d'incrémentation caractéristique de la sensibilité
        Dim tk32 As Single = 0.2 * ModuleStructures.radians
        Dim sens As Single = 0.002 * ModuleStructures.radians
        ' initialisation de l'inconnue (interpolation)
        Dim cpr As Single
        ' rayon du cercle à découpé par l'intersect
        Dim rayon As Single
        rayon = fichierfonction(5, 1)
        Dim rayon1 As Single
        rayon1 = fichierfonction(5, 2)
        ' Circles with the same centre and radius are skipped, since every point of one lies on
        ' the other.
        If rayon = rayon1 And fichierfonction(3, 1) = fichierfonction(3, 2) And fichierfonction(4, 1) = fichierfonction(4, 2) Then
            Exit Sub
        End If
        ' ajout de la valeur de sortie de boucle: boucletr + 1 sortie de boucle si c'est à 1
        Dim boucletr As Byte
        ' Coarse pass: ycon starts at 0, so the loop runs at least once unless radius 2 rounds to
        ' 0.
        While Round(ycon) <> Round(rayon1)
            cptr = cptr + 1
            cx = rayon * Cos(angl1) + fichierfonction(3, 1)
            cy = rayon * Sin(angl1) + fichierfonction(4, 1)
            'distance entre les points et le centre du cercle 2
            ycon = (cx - fichierfonction(3, 2)) * (cx - fichierfonction(3, 2))
            ycon = ycon + (fichierfonction(4, 2) - cy) * (fichierfonction(4, 2) - cy)
            ycon = Sqrt(ycon)
            'incrémentation 1 sens trigonometrique
            angl1 = angl1 + tk32
            ' Once the angle reaches 362 times ModuleStructures.radians without a match, ycon is
            ' forced to the exit value. boucletr = 1 then marks that the sweep found nothing,
            ' which suppresses refinement and recording below.
            If Round(angl1, 1) >= Round(362 * ModuleStructures.radians, 1) Then
                ycon = Round(rayon1)
                boucletr = 1
            End If
            ' cptr is never reset in this sub, so 20000 is a total budget shared by all four
            ' loops; exceeding it returns without recording anything further.
            If cptr > 20000 Then Exit Sub
        End While
        If boucletr = 0 Then
            ' Undoes the last advance, so the fine pass starts at the coarse match and moves
            ' forward in sens steps until the distance matches radius 2 to two decimals.
            angl1 = angl1 - tk32
            While Round(ycon, 2) <> Round(rayon1, 2)
                cptr = cptr + 1
                cx = rayon * Cos(angl1) + fichierfonction(3, 1)
                cy = rayon * Sin(angl1) + fichierfonction(4, 1)
                'distance entre les points et le centre du cercle 2
                ycon = (cx - fichierfonction(3, 2)) * (cx - fichierfonction(3, 2))
                ycon = ycon + (fichierfonction(4, 2) - cy) * (fichierfonction(4, 2) - cy)
                ycon = Sqrt(ycon)
                'incrémentation 1 sens trigonometrique
                angl1 = angl1 + sens
                If Round(angl1, 1) >= Round(362 * ModuleStructures.radians, 1) Then
                    ycon = Round(rayon1)
                    boucletr = 1
                End If
                If cptr > 20000 Then Exit Sub
            End While
        End If
        'FIN AJUSTEMENT--------------------------------------------------------------------------
        If fichierfonction(1, 1) = 3 Then
            ' Arc window test for entity 1, measured from centre 1 with the same 360-minus
            ' mirroring as in ajustercercleligne; a non-arc passes with cont = 2.
            A = Round(fichierfonction(6, 1), 2)
            B = Round(fichierfonction(7, 1), 2)
            B = A + B
            If B > 360 Then B = B - 360
            B = 360 - B
            A = 360 - A
            Dim angl3 As Double
            angl3 = agl2L(cx - fichierfonction(3, 1), cy - fichierfonction(4, 1))
            angl3 = angl3 * ModuleStructures.degrées
            angl3 = Round(angl3, 2)
            If angl3 <= A And angl3 >= B And A >= B Then cont = 2
            If A <= B Then
                If angl3 <= A Or angl3 >= B Then cont = 2
            End If
        Else
            cont = 2
        End If
        ' The same window test for entity 2, measured from centre 2, into cont2.
        If fichierfonction(1, 2) = 3 Then
            A = Round(fichierfonction(6, 2), 2)
            B = Round(fichierfonction(7, 2), 2)
            B = A + B
            If B > 360 Then B = B - 360
            B = 360 - B
            A = 360 - A
            Dim angl3 As Double
            angl3 = agl2L(cx - fichierfonction(3, 2), cy - fichierfonction(4, 2))
            angl3 = angl3 * ModuleStructures.degrées
            angl3 = Round(angl3, 2)
            If angl3 <= A And angl3 >= B And A >= B Then cont2 = 2
            If A <= B Then
                If angl3 <= A Or angl3 >= B Then cont2 = 2
            End If
        Else
            cont2 = 2
        End If
        'FIN de verif
        If boucletr = 0 And Round(ycon, 2) = Round(rayon1, 2) And cont = 2 And cont2 = 2 Then
            enregistre_intersections(cx, cy, fichierfonction(10, 1), fichierfonction(10, 2))
        End If
        'FINCALCUL
        'DEBUT DECREMANTATION*****************************************************************
        ycon = 0
        cpr = 0
        cont = 0
        cont2 = 0
        While Round(ycon) <> Round(rayon1)
            cptr = cptr + 1
            cx = rayon * Cos(cpr) + fichierfonction(3, 1)
            cy = rayon * Sin(cpr) + fichierfonction(4, 1)
            'distance entre les points et le centre du cercle 2
            ycon = (cx - fichierfonction(3, 2)) * (cx - fichierfonction(3, 2))
            ycon = ycon + (fichierfonction(4, 2) - cy) * (fichierfonction(4, 2) - cy)
            ycon = Sqrt(ycon)
            ' The angle decreases by tk32 per step, again after the point is measured.
            cpr = cpr - tk32
            If Round(cpr, 1) >= Round(362 * ModuleStructures.radians, 1) Then
                ycon = Round(rayon1)
                boucletr = 1
            End If
            If cptr > 20000 Then Exit Sub
        End While
        If boucletr = 0 Then
            ' Undoes the last decrease, then refines by decreasing in sens steps.
            cpr = cpr + tk32
            While Round(ycon, 2) <> Round(rayon1, 2)
                cptr = cptr + 1
                cx = rayon * Cos(cpr) + fichierfonction(3, 1)
                cy = rayon * Sin(cpr) + fichierfonction(4, 1)
                'distance entre les points et le centre du cercle 2
                ycon = (cx - fichierfonction(3, 2)) * (cx - fichierfonction(3, 2))
                ycon = ycon + (fichierfonction(4, 2) - cy) * (fichierfonction(4, 2) - cy)
                ycon = Sqrt(ycon)
                cpr = cpr - sens
                If Round(cpr, 1) >= Round(362 * ModuleStructures.radians, 1) Then
                    ycon = Round(rayon1)
                    boucletr = 1
                End If
                If cptr > 20000 Then Exit Sub
            End While
        End If
        ' FIN DECREMENTATION
        If fichierfonction(1, 1) = 3 Then
            A = Round(fichierfonction(6, 1), 2)
            B = Round(fichierfonction(7, 1), 2)
            B = A + B
            If B > 360 Then B = B - 360
            B = 360 - B
            A = 360 - A
            Dim angl3 As Double
            angl3 = agl2L(cx - fichierfonction(3, 1), cy - fichierfonction(4, 1))
            angl3 = angl3 * ModuleStructures.degrées
            angl3 = Round(angl3, 2)
            If angl3 <= A And angl3 >= B And A >= B Then cont = 2
            If A <= B Then
                If angl3 <= A Or angl3 >= B Then cont = 2
            End If
        Else
            cont = 2
        End If
        If fichierfonction(1, 2) = 3 Then
            A = Round(fichierfonction(6, 2), 2)
            B = Round(fichierfonction(7, 2), 2)
            B = A + B
            If B > 360 Then B = B - 360
            B = 360 - B
            A = 360 - A
            Dim angl3 As Double
            angl3 = agl2L(cx - fichierfonction(3, 2), cy - fichierfonction(4, 2))
            angl3 = angl3 * ModuleStructures.degrées
            angl3 = Round(angl3, 2)
            If angl3 <= A And angl3 >= B And A >= B Then cont2 = 2
            If A <= B Then
                If angl3 <= A Or angl3 >= B Then cont2 = 2
            End If
        Else
            cont2 = 2
        End If
        'FIN de verif
        If boucletr = 0 And Round(ycon, 2) = Round(rayon1, 2) And cont = 2 And cont2 = 2 Then
            enregistre_intersections(cx, cy, fichierfonction(10, 1), fichierfonction(10, 2))
        End If
        'FINCALCUL
    End Sub
    ''' <summary>
    ''' Deletes drawing entity e in place: its type becomes 255, fields 2 to 9 are zeroed, and every
    ''' intersection record that names e is marked as well. The slot is not set to type 0 because
    ''' the scans over tableaudessin stop at the first 0, which would hide every entity after it.
    ''' </summary>
    Sub supprent(ByVal e As Short)
        tableaudessin(1, e) = 255
        tableaudessin(2, e) = 0
        tableaudessin(3, e) = 0
        tableaudessin(4, e) = 0
        tableaudessin(5, e) = 0
        tableaudessin(6, e) = 0
        tableaudessin(7, e) = 0
        tableaudessin(8, e) = 0
        tableaudessin(9, e) = 0
        supprimerintersect(e)
    End Sub
    ''' <summary>
    ''' Hit-tests the point (sx, sy) and returns the index of the first entity under it, or -1; with
    ''' no declared return type, the result is an Object. Three separate scans give priority to
    ''' segments and polylines, then arcs, then circles, so a segment wins where it crosses a
    ''' circle. Each scan starts at slot 0 and stops at the first slot whose type is 0.
    ''' </summary>
    Function Survole_Entitee(ByVal sx As Single, ByRef sy As Single)
        Dim cpteur2 As Short
        Dim xx2 As Single
        Dim coeff As Double              'calcul du coeff directeur
        Dim pppp As Short
        Dim xd, yd, xa, ya As Single
        Dim tolerance As Short
        ' Tolérance de la souris en pixels
        If zoom > 15 Then
            tolerance = 0
        Else
            tolerance = 0
        End If

        cpteur2 = 0
        'premier critere d'entrer dans le calcul
        While tableaudessin(1, cpteur2) <> 0
            xd = tableaudessin(3, cpteur2)
            yd = tableaudessin(4, cpteur2)
            xa = tableaudessin(5, cpteur2)
            ya = tableaudessin(6, cpteur2)
            '*******************************DEBUT DROITE**************************************
            Select Case tableaudessin(1, cpteur2)
                Case 1                                ' droite
                    pppp = 1
                    'justesse pour la droite
                    coeff = (yd - ya) / (xa - xd)
                    If Int((sx - tableaudessin(3, cpteur2)) * coeff) < (tableaudessin(4, cpteur2) - sy) + pppp And Int((sx - tableaudessin(3, cpteur2)) * coeff) > (tableaudessin(4, cpteur2) - sy) - pppp And sx < tableaudessin(5, cpteur2) And sx > tableaudessin(3, cpteur2) Then
                        Return cpteur2
                    ElseIf Int((sx - tableaudessin(3, cpteur2)) * coeff) < (tableaudessin(4, cpteur2) - sy) + pppp And Int((sx - tableaudessin(3, cpteur2)) * coeff) > (tableaudessin(4, cpteur2) - sy) - pppp And sx > tableaudessin(5, cpteur2) And sx < tableaudessin(3, cpteur2) Then
                        Return cpteur2
                    ElseIf Round(sx) = Round(tableaudessin(3, cpteur2)) And Round(sx) = Round(tableaudessin(5, cpteur2)) Then 'CORRECTION verticale
                        If tableaudessin(4, cpteur2) > tableaudessin(6, cpteur2) Then
                            If sy < tableaudessin(4, cpteur2) And sy > tableaudessin(6, cpteur2) Then
                                Return cpteur2
                            End If
                        Else
                            If sy > tableaudessin(4, cpteur2) And sy < tableaudessin(6, cpteur2) Then
                                Return cpteur2
                            End If
                        End If
                    End If
                    '*******************************FIN DROITE**************************************
                Case 5 'polyligne
                    ' Polylines are tested by Selection.selection_Polyligne with this form, the
                    ' point and the slot index.
                    If Selection.selection_Polyligne(Me, sx, sy, cpteur2) Then
                        Return cpteur2
                    End If
            End Select
            cpteur2 = cpteur2 + 1
        End While
        'boucle arc
        cpteur2 = 0
        'premier critere d'entrer dans le calcul
        While tableaudessin(1, cpteur2) <> 0
            '*******************************DEBUT ARC**************************************
            If tableaudessin(1, cpteur2) = 3 Then '3
                Dim arc As CEntity
                ' Arcs are converted with Selection.ConvertToEntity and tested with MouseOnArc,
                ' passing 2 as the second argument.
                arc = Selection.ConvertToEntity(Me, cpteur2)
                If arc.MouseOnArc(New PointF(sx, sy), 2) Then
                    Return cpteur2
                End If
            End If
            '*******************************FIN ARC**************************************
            cpteur2 = cpteur2 + 1
        End While
        ' boucle cercle
        cpteur2 = 0
        'premier critere d'entrer dans le calcul
        While tableaudessin(1, cpteur2) <> 0
            xd = tableaudessin(3, cpteur2)
            yd = tableaudessin(4, cpteur2)
            xa = tableaudessin(5, cpteur2)
            ya = tableaudessin(6, cpteur2)
            '*******************************DEBUT CERCLE**************************************
            Select Case tableaudessin(1, cpteur2)
                Case 2 'cercle
                    ' Circle test: the distance from (sx, sy) to the centre and the radius, both
                    ' rounded to whole units, must be equal. Example: centre (100,100), radius 50
                    ' and mouse (149.6,100) give 49.6, which rounds to 50, a hit. Math.Round
                    ' rounds halves to even, so 48.5 gives 48.
                    xx2 = (sx - tableaudessin(3, cpteur2)) * (sx - tableaudessin(3, cpteur2))
                    xx2 = xx2 + (tableaudessin(4, cpteur2) - sy) * (tableaudessin(4, cpteur2) - sy)
                    xx2 = Sqrt(xx2)
                    xx2 = Round(xx2, tolerance)
                    If xx2 = Round(tableaudessin(5, cpteur2), tolerance) Then '2
                        Return cpteur2
                    End If
            End Select
            cpteur2 = cpteur2 + 1
        End While
        ' -1 means no entity lies under the point.
        Return -1
    End Function
    ''' <summary>
    ''' Marks each intersection record whose column 4 or 5 refers to the deleted entity by setting
    ''' column 3 to 255. The list ends at the first record with 0 in column 3, so 255 keeps later
    ''' records reachable.
    ''' </summary>
    Sub supprimerintersect(ByRef fichiersup As Short)
        Dim cpteur5 As Short
        While fichierintersec(3, cpteur5) <> 0
            If fichierintersec(4, cpteur5) = fichiersup Or fichierintersec(5, cpteur5) = fichiersup Then
                fichierintersec(3, cpteur5) = 255
            End If
            cpteur5 = cpteur5 + 1
        End While
    End Sub
    ''' <summary>
    ''' Returns the index, 0 to 4, of the first of five fichiertangent circles whose centre lies at
    ''' the circle's rounded radius from the mouse point, or -1. The picture is refreshed only when
    ''' nothing is hit, because a hit leaves through Exit Function first.
    ''' </summary>
    Function survole_tangent(ByVal sx As Single, ByRef sy As Single)
        On Error Resume Next
        Dim cpteur3 As Short
        Dim y As Single
        While cpteur3 <> 5
            y = (sx - fichiertangent(3, cpteur3)) * (sx - fichiertangent(3, cpteur3))
            y = y + (fichiertangent(4, cpteur3) - sy) * (fichiertangent(4, cpteur3) - sy)
            y = Sqrt(y)
            y = Round(y)
            If y = Round(fichiertangent(5, cpteur3)) Then
                survole_tangent = cpteur3
                Exit Function
            End If
            cpteur3 = cpteur3 + 1
        End While
        survole_tangent = -1
        Dessin_image.Refresh()
    End Function

End Class
