' Collects the entities reachable from a point p and, when exactly two lines and two arcs (types 1
' and 3) are found, returns a CLumiere holding the first arc's row, radius and centre plus the
' second arc's centre, otherwise Nothing. TrouveLumiere casts rays every 5 degrees with
' lance_rayon, which steps outward and asks Survole_Entite_Rapide which row of fd.tableaudessin
' lies under each sample point. From each hit, trouve_correspondance_entitee_Rapide follows up to
' three connected neighbours, asking Fao_Trouve_Entitee_Rapide for another entity touching an end
' point. A semicolon list of visited rows keeps each entity counted once, and lance_rayon also
' updates the shared LgRayon and AngleRayon values.
Imports System.Math
Module RenvoiLumiere
    ''' <summary>
    ''' Angles 0, 5, ..., 355 give at most 72 rays, and the scan stops early once the counts are
    ''' exactly two lines and two arcs. Counts are only checked after a whole ray and never
    ''' decrease, so three lines found before the second arc make the result Nothing.
    ''' </summary>
    Public Function TrouveLumiere(ByVal p As PointF, ByVal fd As FormDessin) As CLumiere

        Dim Is_Ok As CLumiere = New CLumiere()
        Dim histo As String


        ' histo holds visited row indices, each followed by a semicolon, as in "3;7;".
        histo = ""
        Dim angle As Integer
        Dim ir As Integer
        Dim tmp As Integer
        Dim nb As Integer
        Dim nbcercle As Integer
        ' (-1, -1) means no arc has been recorded yet.
        Dim pintersect As PointF = New PointF(-1, -1)
        Dim pint2 As PointF = New PointF(-1, -1)


        While angle < 360
            ir = lance_rayon(p, angle, fd)
            If ir <> -1 Then ' Accrostches a un point
                ' Prefixing histo with ";" and searching for ";7;" matches whole entries only:
                ' ";17;7;" contains it, ";17;" does not. Rows already seen are ignored.
                If (";" & histo).IndexOf(";" & ir.ToString & ";") <> -1 Then
                Else
                    histo &= ir.ToString & ";"
                    If fd.tableaudessin(1, ir) = 1 Then ' Intersection de 2 lignes
                        nb += 1
                    End If

                    If fd.tableaudessin(1, ir) = 3 Then
                        ' Determine la taille de l'arc
                        nbcercle += 1
                        ' The first arc supplies ID, centre and radius, and every later arc
                        ' overwrites pint2, so with exactly two arcs pint2 is the second arc's
                        ' centre.
                        If pintersect.X = -1 And pintersect.Y = -1 Then
                            Is_Ok.ID = ir
                            pintersect.X = fd.tableaudessin(3, ir)
                            pintersect.Y = fd.tableaudessin(4, ir)
                            Is_Ok.RAYON = fd.tableaudessin(5, ir)


                        Else
                            pint2.X = fd.tableaudessin(3, ir)
                            pint2.Y = fd.tableaudessin(4, ir)
                        End If

                    End If


                    ' The walk goes outward from the hit: each hop asks for a neighbour that
                    ' touches an end point of the previous entity and is not yet in histo, up to
                    ' three hops.
                    tmp = trouve_correspondance_entitee_Rapide(ir, fd, histo)
                    If tmp <> -1 Then ' Accrostches a un point
                        ' An already seen neighbour is not counted again, but the walk still
                        ' continues from it.
                        If (";" & histo).IndexOf(";" & tmp.ToString & ";") <> -1 Then
                        Else
                            histo &= tmp.ToString & ";"

                            If fd.tableaudessin(1, tmp) = 1 Then ' Intersection de 2 lignes
                                nb += 1
                            End If

                            If fd.tableaudessin(1, tmp) = 3 Then
                                ' Determine la taille de l'arc
                                nbcercle += 1

                                If pintersect.X = -1 And pintersect.Y = -1 Then
                                    Is_Ok.ID = tmp
                                    pintersect.X = fd.tableaudessin(3, tmp)
                                    pintersect.Y = fd.tableaudessin(4, tmp)
                                    Is_Ok.RAYON = fd.tableaudessin(5, tmp)
                                Else
                                    pint2.X = fd.tableaudessin(3, tmp)
                                    pint2.Y = fd.tableaudessin(4, tmp)
                                End If
                            End If

                        End If



                        ' On prends une autre sur la lignes

                        tmp = trouve_correspondance_entitee_Rapide(tmp, fd, histo)
                        ' From this hop on, a neighbour that is missing or already seen ends the
                        ' walk for this ray.
                        If tmp <> -1 AndAlso (";" & histo).IndexOf(";" & tmp.ToString & ";") = -1 Then
                            histo &= tmp.ToString & ";"


                            If fd.tableaudessin(1, tmp) = 1 Then ' Intersection de 2 lignes
                                nb += 1
                            End If

                            If fd.tableaudessin(1, tmp) = 3 Then
                                ' Determine la taille de l'arc
                                nbcercle += 1

                                If pintersect.X = -1 And pintersect.Y = -1 Then
                                    Is_Ok.ID = tmp
                                    pintersect.X = fd.tableaudessin(3, tmp)
                                    pintersect.Y = fd.tableaudessin(4, tmp)
                                    Is_Ok.RAYON = fd.tableaudessin(5, tmp)
                                Else
                                    pint2.X = fd.tableaudessin(3, tmp)
                                    pint2.Y = fd.tableaudessin(4, tmp)
                                End If
                            End If

                            ' This third hop is the last one; its result is counted but not
                            ' followed further.
                            tmp = trouve_correspondance_entitee_Rapide(tmp, fd, histo)
                            If tmp <> -1 AndAlso (";" & histo).IndexOf(";" & tmp.ToString & ";") = -1 Then
                                histo &= tmp.ToString & ";"


                                If fd.tableaudessin(1, tmp) = 1 Then ' Intersection de 2 lignes
                                    nb += 1
                                End If

                                If fd.tableaudessin(1, tmp) = 3 Then
                                    ' Determine la taille de l'arc
                                    nbcercle += 1

                                    If pintersect.X = -1 And pintersect.Y = -1 Then
                                        Is_Ok.ID = tmp
                                        pintersect.X = fd.tableaudessin(3, tmp)
                                        pintersect.Y = fd.tableaudessin(4, tmp)
                                        Is_Ok.RAYON = fd.tableaudessin(5, tmp)
                                    Else
                                        pint2.X = fd.tableaudessin(3, tmp)
                                        pint2.Y = fd.tableaudessin(4, tmp)
                                    End If
                                End If
                            End If

                        End If
                    End If

                End If
            End If

            ' The exit test runs only once the whole walk for this ray has been counted.
            If nb = 2 And nbcercle = 2 Then
                Exit While
            End If
            angle += 5
        End While

        ' X1/Y1 and X2/Y2 are only filled when both counts match, and any other outcome discards
        ' Is_Ok.
        If nb = 2 And nbcercle = 2 Then
            Is_Ok.X1 = pintersect.X
            Is_Ok.Y1 = pintersect.Y
            Is_Ok.X2 = pint2.X
            Is_Ok.Y2 = pint2.Y
        Else
            Is_Ok = Nothing
        End If



        Return Is_Ok


    End Function


    ''' <summary>
    ''' Samples the ray at distances 2, 2.05, ... up to 16.95 (300 steps of 0.05) and returns the
    ''' first row Survole_Entite_Rapide reports, or -1 when nothing is hit in that range.
    ''' </summary>
    Private Function lance_rayon(ByVal p As PointF, ByVal angle As Single, ByVal fd As FormDessin) As Integer
        Dim distance As Double = 2
        Dim i As Integer
        Dim pc As PointF
        Dim ir As Integer

        ir = -1

        ' The degrees are scaled by radians for Cos and Sin, so 90 becomes about 1.571.
        angle = angle * radians

        While i < 300
            pc.X = p.X + distance * Cos(CDbl(angle))
            pc.Y = p.Y + distance * Sin(CDbl(angle))
            ' This function only ever raises LgRayon, so it holds the largest distance sampled so
            ' far, with the matching angle in radians.
            If distance > LgRayon Then
                LgRayon = distance
                AngleRayon = angle
            End If
            ir = -1
            ir = Survole_Entite_Rapide(pc.X, pc.Y, fd)
            If ir <> -1 Then
                Return ir
            End If

            distance += 0.05
            i += 1
        End While

        Return -1

    End Function

    ''' <summary>
    ''' Reports the first row under (sx, sy), testing every line row before any arc row, so a line
    ''' wins over an arc at the same spot. Returns -1 when nothing matches, and the index comes back
    ''' as Object for the caller to convert.
    ''' </summary>
    Private Function Survole_Entite_Rapide(ByVal sx As Single, ByRef sy As Single, ByVal fd As FormDessin) As Object ' Double
        Dim ir As Short
        Dim pp1 As Double
        Dim pente As Double
        Dim tol As Short

        Dim p1X As Single
        Dim p1Y As Single
        Dim p2X As Single
        Dim p2Y As Single
        Dim Pas As Short

        If fd.zoom > 15 Then
            Pas = 0
        Else
            Pas = 0
        End If


        ' Passe 1 ; Ligne de construction *****************************************


        While fd.tableaudessin(1, ir) <> 0
            p1X = fd.tableaudessin(3, ir)
            p1Y = fd.tableaudessin(4, ir)
            p2X = fd.tableaudessin(5, ir)
            p2Y = fd.tableaudessin(6, ir)
            Select Case fd.tableaudessin(1, ir)
                Case 1

                    tol = 4

                    ' The slope is taken as p1Y - p2Y over p2X - p1X, matching the test below that
                    ' compares against y1 - sy. For a vertical line the division gives infinity or
                    ' NaN, both tests fail, and the third branch handles it.
                    pente = (p1Y - p2Y) / (p2X - p1X)

                    ' Line (0,0)-(10,10): pente = -1, and at (5,5) Int((5-0)*-1) = -5 while y1 -
                    ' sy = -5, inside -9..-1 with tol 4, and 0 < 5 < 10, so the row is hit. The x
                    ' range is open, so an end point's own x never passes, and the second branch
                    ' covers lines drawn right to left.
                    If Int((sx - fd.tableaudessin(3, ir)) * pente) < fd.tableaudessin(4, ir) - sy + tol And Int((sx - fd.tableaudessin(3, ir)) * pente) > fd.tableaudessin(4, ir) - sy - tol And sx < fd.tableaudessin(5, ir) And sx > fd.tableaudessin(3, ir) Then
                        Survole_Entite_Rapide = ir
                        Exit Function
                    ElseIf Int((sx - fd.tableaudessin(3, ir)) * pente) < fd.tableaudessin(4, ir) - sy + tol And Int((sx - fd.tableaudessin(3, ir)) * pente) > fd.tableaudessin(4, ir) - sy - tol And sx > fd.tableaudessin(5, ir) And sx < fd.tableaudessin(3, ir) Then
                        Survole_Entite_Rapide = ir
                        Exit Function

                    ElseIf Math.Round(sx) = Math.Round(fd.tableaudessin(3, ir)) And Math.Round(sx) = Math.Round(fd.tableaudessin(5, ir)) Then


                        ' For a vertical line, sx must round to both end xs, and sy must lie
                        ' strictly between the two end ys, whichever is larger.
                        If fd.tableaudessin(4, ir) > fd.tableaudessin(6, ir) Then

                            If sy < fd.tableaudessin(4, ir) And sy > fd.tableaudessin(6, ir) Then
                                Survole_Entite_Rapide = ir
                                Exit Function
                            End If
                        Else
                            If sy > fd.tableaudessin(4, ir) And sy < fd.tableaudessin(6, ir) Then
                                Survole_Entite_Rapide = ir
                                Exit Function
                            End If

                        End If


                    End If

            End Select
            ir += 1

        End While


        ' Passe 2 ; Arcs de cercles *****************************************

        ir = 0
        While fd.tableaudessin(1, ir) <> 0
            p1X = fd.tableaudessin(3, ir)
            p1Y = fd.tableaudessin(4, ir)
            p2X = fd.tableaudessin(5, ir)
            p2Y = fd.tableaudessin(6, ir)
            Select Case fd.tableaudessin(1, ir)
                Case 3
                    ' Any point strictly inside the whole circle counts, since the start and sweep
                    ' rows are not checked: centre (0,0), radius 10 and point (3,4) give distance
                    ' 5, a hit.
                    pp1 = (sx - fd.tableaudessin(3, ir)) * (sx - fd.tableaudessin(3, ir))
                    pp1 += (fd.tableaudessin(4, ir) - sy) * (fd.tableaudessin(4, ir) - sy)
                    pp1 = Sqrt(pp1)
                    pp1 = Math.Round(pp1, 2)
                    If pp1 < Math.Round(fd.tableaudessin(5, ir), 2) Then
                        Survole_Entite_Rapide = ir
                        Exit Function
                    End If
            End Select
            ir += 1

        End While
        Survole_Entite_Rapide = -1

    End Function

    ''' <summary>
    ''' Finds an entity joined to an end point of row ta that is neither ta nor already in histo. A
    ''' line tries its start (rows 3-4), then its end (rows 5-6), and an arc computes its two end
    ''' points from centre, radius, start angle and sweep. Only the first match
    ''' Fao_Trouve_Entitee_Rapide gives at each point is considered, and other types return -1.
    ''' </summary>
    Private Function trouve_correspondance_entitee_Rapide(ByVal ta As String, ByVal fd As FormDessin, ByVal histo As String) As Integer
        Dim no As Boolean = True
        Dim bi(20) As Single
        Dim correspondance As Integer
        Dim Paquet, x1, x2 As Single
        Dim p1, p2 As CadPoint
        Dim px, py As Single

        correspondance = -1

        Select Case fd.tableaudessin(1, ta)
            Case 1
                ' Ligne
                correspondance = Fao_Trouve_Entitee_Rapide(fd.tableaudessin(3, ta), fd.tableaudessin(4, ta), CShort(ta), fd)
                If correspondance <> -1 And (";" & histo).IndexOf(";" & correspondance.ToString & ";") = -1 Then
                    Return correspondance
                End If
                correspondance = Fao_Trouve_Entitee_Rapide(fd.tableaudessin(5, ta), fd.tableaudessin(6, ta), CShort(ta), fd)
                If correspondance <> -1 And (";" & histo).IndexOf(";" & correspondance.ToString & ";") = -1 Then
                    Return correspondance
                End If

            Case 3

                ' Arcs de Cercle
                x1 = fd.tableaudessin(6, ta)
                x2 = fd.tableaudessin(7, ta)
                Dim rotmtd As Short
                If fd.tableaudessin(7, ta) > 0 Then
                    rotmtd = 1
                Else
                    rotmtd = 2
                End If

                ' Row 6 is the start angle and row 7 the sweep, both in degrees, and their sum in
                ' radians is the end angle, wrapped once past a full turn: start 300 and sweep 90
                ' give 390 degrees, wrapped to 30.
                Paquet = CSng((x1 * radians) + CDbl((x2 * radians)))
                If Paquet > (360 * radians) Then Paquet = CSng(((Paquet - (360 * radians))))

                x2 = CSng(x1 * radians)
                x1 = Paquet

                ' Both angles are mirrored as 2π minus the angle. Example: centre (0,0), radius
                ' 10, start 0, sweep 90 give a start point of (10, 0) and an end angle of 3π/2, so
                ' the end point is (0, -10).
                x2 = (360 * radians) - x2
                x1 = (360 * radians) - x1

                py = CSng(Sin(x2) * (fd.tableaudessin(5, ta)) + fd.tableaudessin(4, ta))
                px = CSng(Cos(x2) * (fd.tableaudessin(5, ta)) + fd.tableaudessin(3, ta))

                p1.X = px
                p1.Y = py

                correspondance = Fao_Trouve_Entitee_Rapide(p1.X, p1.Y, CShort(ta), fd)
                If correspondance <> -1 And (";" & histo).IndexOf(";" & correspondance.ToString & ";") = -1 Then
                    Return correspondance

                End If


                py = CSng(Sin(x1) * (fd.tableaudessin(5, ta)) + fd.tableaudessin(4, ta))
                px = CSng(Cos(x1) * (fd.tableaudessin(5, ta)) + fd.tableaudessin(3, ta))

                p2.X = px
                p2.Y = py

                correspondance = Fao_Trouve_Entitee_Rapide(p2.X, p2.Y, CShort(ta), fd)
                If correspondance <> -1 And (";" & histo).IndexOf(";" & correspondance.ToString & ";") = -1 Then
                    Return correspondance
                End If

        End Select

        Return -1
    End Function

    ''' <summary>
    ''' Scans the rows in order and returns the first one other than extent with an end point at
    ''' (sx, sy), or -1 when none matches. Var is 0, so positions and angles are compared after
    ''' rounding to whole units. On Error Resume Next skips a failing statement instead of stopping
    ''' the search.
    ''' </summary>
    Private Function Fao_Trouve_Entitee_Rapide(ByVal sx As Single, ByVal sy As Single, ByVal extent As Short, ByVal fd As FormDessin) As Integer
        Dim ir As Short
        Dim p0Left, y0Left As Single
        Dim p0Right, y0Right As Single

        Dim Var As Short
        Dim dst As Single
        Dim correspon As Single
        Dim test As Integer
        test = 0
        Var = 0
        On Error Resume Next
        correspon = -1

        While fd.tableaudessin(1, ir) <> 0

            Select Case fd.tableaudessin(1, ir)

                Case 3

                    dst = (sx - fd.tableaudessin(3, ir)) * (sx - fd.tableaudessin(3, ir))
                    dst += (fd.tableaudessin(4, ir) - sy) * (fd.tableaudessin(4, ir) - sy)
                    dst = Sqrt(dst)
                    dst = Math.Round(dst, 1)
                    ' A point is on the circle when its distance to the centre equals the radius
                    ' to one decimal, or when both round to the same whole number: radius 10 and
                    ' distance 9.6 both give 10.
                    If dst = Math.Round(fd.tableaudessin(5, ir), 1) Or Math.Round(dst) = Math.Round(fd.tableaudessin(5, ir)) Then
                        p0Left = agl2L(sx - fd.tableaudessin(3, ir), sy - fd.tableaudessin(4, ir))

                        ' The angle from agl2L is mirrored as 2π minus itself, the same mirroring
                        ' trouve_correspondance_entitee_Rapide applies when it builds arc end
                        ' points.
                        p0Left = (360 * radians) - p0Left


                        p0Right = (fd.tableaudessin(6, ir)) * radians

                        y0Left = (p0Left)
                        ' An angle that rounds to 6.28 is a full turn and is set to 0, so it can
                        ' match a start angle of 0.
                        If Math.Round(y0Left, 2) = 6.28 Then
                            y0Left = 0
                        End If
                        p0Left = (p0Right)
                        If Math.Round(y0Left, 2) = 6.28 Then
                            p0Left = 0
                        End If


                        ' A negative stored angle is brought into 0..2π by adding 2π.
                        If p0Left < 0 Then
                            p0Left = (360 * radians) + p0Left
                        End If

                        ' With Var = 0 the two radian values only need to round to the same
                        ' integer: 0.6 and 1.4 both give 1, while 1.4 and 1.6 do not. Ties round
                        ' to even, so 0.5 gives 0.
                        If Math.Round(y0Left, Var) = Math.Round(p0Left, Var) Then

                            If ir <> extent Then
                                correspon = ir
                                Fao_Trouve_Entitee_Rapide = ir
                                Exit Function
                            End If
                        End If

                        ' If the start angle does not match, the end angle (start plus sweep,
                        ' wrapped once past 2π) is compared the same way.
                        p0Right = (fd.tableaudessin(6, ir) * radians + (fd.tableaudessin(7, ir) * radians))
                        If p0Right > (360 * radians) Then
                            p0Right = CSng((p0Right - (360 * radians)))
                        End If

                        p0Left = (p0Right)
                        If Math.Round(y0Left, 2) = 6.28 Then

                            p0Left = 0
                        End If
                        If p0Left < 0 Then

                            p0Left = (360 * radians) + p0Left
                        End If

                        If Math.Round(y0Left, Var) = Math.Round(p0Left, Var) Then
                            p0Right = (360 * radians) - p0Right
                            If ir <> extent Then
                                correspon = ir
                                Fao_Trouve_Entitee_Rapide = ir
                                Exit Function
                            End If
                        End If



                    End If

                Case 1

                    ' A line matches when its start or end point equals (sx, sy) after rounding to
                    ' whole units: 3.4 and 2.6 both become 3.
                    If Math.Round(sx, Var) = Math.Round(fd.tableaudessin(3, ir), Var) And Math.Round(sy, Var) = Math.Round(fd.tableaudessin(4, ir), Var) Then

                        ' The row whose end point is being matched arrives as extent and is
                        ' skipped, so it never finds itself.
                        If ir <> extent Then
                            correspon = ir
                            Fao_Trouve_Entitee_Rapide = ir
                            Exit Function
                        End If
                    End If
                    If Math.Round(sx, Var) = Math.Round(fd.tableaudessin(5, ir), Var) And Math.Round(sy, Var) = Math.Round(fd.tableaudessin(6, ir), Var) Then

                        If ir <> extent Then
                            correspon = ir
                            Fao_Trouve_Entitee_Rapide = ir
                            Exit Function
                        End If
                    End If
            End Select
            ir += 1

        End While

        Fao_Trouve_Entitee_Rapide = -1

    End Function
End Module
