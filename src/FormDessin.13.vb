' Trims a drawn arc at a clicked point, and separately tests whether a point lies on a line
' segment. For the arc, ajustagearccercle reads the arc's record from tableaudessin and collects
' the intersection points recorded against it in fichierintersec. It sorts and de-duplicates their
' angles, splits the arc into consecutive pieces between them, finds the piece under the click,
' and rebuilds the arc from the remaining pieces through XYCORDO and enregistre_type. The original
' entity is removed with supprent before the pieces are written, and the picture is refreshed
' afterward. controleligneajust is independent of that path and answers 1 or 0 for a point against
' a CadLine.
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' cc is the arc's column in tableaudessin and (sx, sy) is the clicked point; rows 3 to 5 of
    ''' that column are used as centre x, centre y and radius, and rows 6 and 7 as the angles
    ''' reworked below.
    ''' </summary>
    Public Sub ajustagearccercle(ByRef cc As Short, ByRef sx As Single, ByRef sy As Single)
        ' Any runtime error moves on to the next statement instead of stopping, so the routine
        ' always runs to its end or to an Exit Sub.
        On Error Resume Next

        Dim tabcalcul(,) As Single
        Dim tabfinal(,) As Single
        Dim tabvariable2(,) As Single
        Dim n As Short
        Dim cn As Short
        Dim val1 As Single
        Dim tabvaleur() As Object
        Dim valm As Single
        Dim angmin As Single
        Dim valx As Single
        Dim nba As Short
        Dim nbc As Short
        Dim nbrepointvalide As Short
        Dim pointmin As Short
        Dim pointvalide As Single
        Dim var1 As String
        Dim re As Short
        Dim longue As Single
        Dim tabvariable3(,) As Single
        Dim offset As Single
        Dim diff As Single
        Dim st As Single


        ' Column 4 of tabcalcul is a state flag: 0 ends the list, 1 marks a cut not yet sorted,
        ' and 2 marks one already moved to tabfinal; columns 1 to 3 hold x, y and the angle.
        ReDim tabcalcul(200, 4)

        ReDim tabvaleur(11)
        tabvaleur(1) = tableaudessin(1, cc)
        tabvaleur(2) = tableaudessin(2, cc)
        tabvaleur(3) = tableaudessin(3, cc)
        tabvaleur(4) = tableaudessin(4, cc)
        tabvaleur(5) = tableaudessin(5, cc)
        tabvaleur(6) = tableaudessin(6, cc)
        tabvaleur(7) = tableaudessin(7, cc)

        ' regularise les angle de l'arc a plus de 360 deg.
        angmin = tabvaleur(6) * radians + tabvaleur(7) * radians
        ' Example: start 300 and sweep 100 give 400, which wraps to 40 degrees, all kept in radian
        ' units because the table angles are multiplied by radians.
        If angmin > 360 * radians Then angmin = angmin - 360 * radians

        ' on retourne le sens trigonometrique des angles
        tabvaleur(7) = tabvaleur(6) * radians
        tabvaleur(6) = angmin
        tabvaleur(7) = 360 * radians - tabvaleur(7)
        tabvaleur(6) = 360 * radians - tabvaleur(6)

        If tabvaleur(7) > 360 * radians Then tabvaleur(7) = tabvaleur(7) - 360 * radians
        If tabvaleur(6) > 360 * radians Then tabvaleur(6) = tabvaleur(6) - 360 * radians

        ' n starts at 0; a zero in row 3 of fichierintersec ends the list, and only rows whose
        ' entity columns 4 or 5 name cc are considered.
        Do While fichierintersec(3, n) <> 0
            If fichierintersec(4, n) = cc Or fichierintersec(5, n) = cc Then
                ' Points whose distancerayon value, rounded to two places, equals either end angle
                ' are the arc's own ends and are not treated as cuts.
                If Math.Round(distancerayon(fichierintersec(1, n), fichierintersec(2, n), tabvaleur(3), tabvaleur(4), 0), 2) <> Math.Round(tabvaleur(6), 2) And Math.Round(distancerayon(fichierintersec(1, n), fichierintersec(2, n), tabvaleur(3), tabvaleur(4), 0), 2) <> Math.Round(tabvaleur(7), 2) Then
                    tabcalcul(cn, 1) = fichierintersec(1, n)
                    tabcalcul(cn, 2) = fichierintersec(2, n)
                    tabcalcul(cn, 3) = distancerayon(fichierintersec(1, n), fichierintersec(2, n), tabvaleur(3), tabvaleur(4), 0)
                    ' On an arc that crosses 0, a cut below its start is counted one turn further.
                    If tabvaleur(6) > tabvaleur(7) And tabcalcul(cn, 3) < tabvaleur(6) Then tabcalcul(cn, 3) = tabcalcul(cn, 3) + 360 * radians
                    tabcalcul(cn, 4) = 1
                    cn = cn + 1
                    nba = nba + 1
                    nbrepointvalide = nbrepointvalide + 1
                End If
            End If
            n = n + 1
        Loop

        ' With no interior cut, the whole arc is erased rather than split.
        If nbrepointvalide = 0 Then

            supprent(cc)
            Dessin_image.Refresh()

            Exit Sub

        End If

        ReDim tabfinal(200, 4)
        cn = 0
        valm = tabcalcul(0, 3)

        ' valm becomes the largest cut angle, and it is kept in valx as the reset value for each
        ' selection pass.
        Do While tabcalcul(cn, 4) <> 0
            If tabcalcul(cn, 3) > valm Then valm = tabcalcul(cn, 3)
            cn = cn + 1
        Loop
        valx = valm

        cn = 0

        ' This is a selection sort: each pass walks to the terminating row keeping the smallest
        ' unused angle (ties go to the later row), copies it to tabfinal, marks it 2 and restarts
        ' at row 0; cuts at 150, 90 and 120 come out as 90, 120, 150.
        Do While nbc < nba
            If tabcalcul(cn, 3) <= valm And tabcalcul(cn, 4) = 1 Then
                pointmin = cn
                valm = tabcalcul(cn, 3)
            End If
            If tabcalcul(cn, 4) = 0 Then
                pointvalide = 1
                tabfinal(nbc, 3) = tabcalcul(pointmin, 3)
                tabfinal(nbc, 4) = 1
                tabcalcul(pointmin, 4) = 2
                nbc = nbc + 1
                valm = valx
            End If
            If tabcalcul(cn, 4) = 1 Or tabcalcul(cn, 4) = 2 Then cn = cn + 1
            If pointvalide = 1 Then
                cn = 0
                pointvalide = 0
            End If
        Loop

        ReDim tabvariable3(200, 4)

        If tabfinal(0, 4) <> 0 Then
            longue = tabfinal(0, 3)
            tabvariable3(0, 3) = tabfinal(0, 3)
            tabvariable3(0, 4) = 1
            pointvalide = 1
            valx = 1
            nbrepointvalide = 1
        Else
            nbrepointvalide = 0
        End If

        ' Copies the sorted angles into tabvariable3, dropping any that equal the previous one to
        ' two decimals or equal an arc end, so duplicate intersections from several entities give
        ' a single cut.
        Do While tabfinal(CInt(valx), 4) <> 0
            If Math.Round(tabfinal(CInt(valx), 3), 2) = Math.Round(longue, 2) Then
                tabfinal(CInt(valx), 4) = 2
            Else
                If Math.Round(tabfinal(CInt(valx), 3), 2) <> Math.Round(tabvaleur(6), 2) And Math.Round(tabfinal(CInt(valx), 3), 2) <> Math.Round(tabvaleur(7), 2) Then
                    tabvariable3(CInt(pointvalide), 3) = tabfinal(CInt(valx), 3)
                    tabvariable3(CInt(pointvalide), 4) = 1
                    pointvalide = pointvalide + 1
                    nbrepointvalide = nbrepointvalide + 1
                Else
                    tabfinal(CInt(valx), 4) = 2
                End If
            End If
            longue = tabfinal(CInt(valx), 3)
            valx = valx + 1
        Loop

        If nbrepointvalide = 0 Then

            supprent(cc)
            Dessin_image.Refresh()

        End If

        ' Each row of tabvariable2 is one piece: columns 1 to 3 hold centre and radius, 4 the
        ' start angle, 5 the end angle, and 6 is set to 1 as the in-use flag; row 0 runs from the
        ' arc start to the first cut, middle rows run cut to cut, and the final row runs from the
        ' last cut to the arc end.
        ReDim tabvariable2(200, 6)
        tabvariable2(0, 1) = tabvaleur(3)
        tabvariable2(0, 2) = tabvaleur(4)
        tabvariable2(0, 3) = tabvaleur(5)
        tabvariable2(0, 5) = tabvariable3(0, 3)
        tabvariable2(0, 4) = tabvaleur(6)
        tabvariable2(0, 6) = 1

        val1 = tabvariable3(0, 3)
        cn = 1
        If nbrepointvalide > 1 Then
            Do While tabvariable3(cn, 4) <> 0
                var1 = CStr(cn)
                var1 = "arc" & var1
                tabvariable2(cn, 1) = tabvaleur(3)
                tabvariable2(cn, 2) = tabvaleur(4)
                tabvariable2(cn, 3) = tabvaleur(5)
                tabvariable2(cn, 5) = tabvariable3(cn, 3)
                tabvariable2(cn, 4) = val1
                tabvariable2(cn, 6) = 1
                val1 = tabvariable3(cn, 3)
                cn = cn + 1
            Loop
        End If
        tabvariable2(cn, 1) = tabvaleur(3)
        tabvariable2(cn, 2) = tabvaleur(4)
        tabvariable2(cn, 3) = tabvaleur(5)
        tabvariable2(cn, 5) = tabvaleur(7)
        tabvariable2(cn, 4) = val1
        tabvariable2(cn, 6) = 1
        ' For an arc crossing 0, the cuts were shifted one turn up, so angles above a full turn
        ' are brought back; such a piece then has its start greater than its end.
        If tabvaleur(6) > tabvaleur(7) Then
            For n = 0 To cn
                If tabvariable2(n, 4) > 360 * radians Then tabvariable2(n, 4) = tabvariable2(n, 4) - 360 * radians
                If tabvariable2(n, 5) > 360 * radians Then tabvariable2(n, 5) = tabvariable2(n, 5) - 360 * radians
            Next
        End If

        cn = 0
        re = -1
        cn = 0
        Do While tabvariable2(CInt(cn), 6) <> 0
            ' The click belongs to a piece only if its distance from the centre, rounded to a
            ' whole unit, equals the rounded radius.
            longue = (sx - tabvaleur(3)) * (sx - tabvaleur(3))
            longue = longue + (tabvaleur(4) - sy) * (tabvaleur(4) - sy)
            longue = Math.Sqrt(longue)
            longue = Math.Round(longue)
            If longue = Math.Round(tabvaleur(5)) Then
                offset = Math.Round(tabvariable2(CInt(cn), 4), 2)
                diff = Math.Round(tabvariable2(CInt(cn), 5), 2)
                st = agl2L(sx - tabvaleur(3), sy - tabvaleur(4))
                st = Math.Round(st, 2)
                ' A normal piece needs offset <= st <= diff; a piece crossing 0 (offset >= diff)
                ' accepts angles from offset upward or from 0 to diff. If several pieces match,
                ' the last one wins.
                If st >= offset And st <= diff And offset <= diff Then re = cn
                If offset >= diff Then
                    If st >= offset Or st <= diff Then re = cn
                End If
            End If
            cn = cn + 1
        Loop

        ' A click that falls on no piece leaves the arc untouched.
        If re = -1 Then Exit Sub

        supprent(cc)

        cn = 0
        Do While tabvariable2(CInt(cn), 6) <> 0
            ' Every piece except the clicked one is written back as a new arc, which removes the
            ' clicked span.
            If cn <> re Then
                XYCORDO(0, 1) = tabvariable2(CInt(cn), 1)
                XYCORDO(0, 2) = tabvariable2(CInt(cn), 2)
                XYCORDO(1, 1) = tabvariable2(CInt(cn), 3)
                XYCORDO(1, 2) = tabvariable2(CInt(cn), 5)
                ' The end angle is converted back to degrees and negated, so once wrapped,
                ' XYCORDO(1,2) becomes 360 minus the end, which is the stored start.
                XYCORDO(1, 2) = XYCORDO(1, 2) * degrées * -1
                ' The sweep is end minus start in degrees and is computed before XYCORDO(1,2) is
                ' wrapped; the piece 90 to 150 yields start 210 and sweep 60, the inverse of the
                ' earlier flip.
                XYCORDO(2, 1) = (tabvariable2(CInt(cn), 4) * degrées + XYCORDO(1, 2)) * -1
                If XYCORDO(2, 1) < 0 Then XYCORDO(2, 1) = 360 + XYCORDO(2, 1)
                If XYCORDO(1, 2) < 0 Then XYCORDO(1, 2) = 360 + XYCORDO(1, 2)
                enregistre_type(3, 0, 0)
            End If
            cn = cn + 1
        Loop

        Dessin_image.Refresh()

    End Sub

    ''' <summary>
    ''' Returns 1 when p1 lies strictly between the segment ends in X and within 1 unit of the line
    ''' vertically, or, for a line that is vertical after rounding, strictly between its Y ends;
    ''' otherwise returns 0.
    ''' </summary>
    Private Function controleligneajust(ByVal D1 As CadLine, ByVal p1 As CadPoint) As Byte
        Dim offsetvariation As Single = 1
        Dim pente As Single
        ' The slope is taken with Y negated, matching a Y axis that grows downward; for D1 from
        ' (0,10) to (10,0) it is 1.
        pente = (D1.p1.Y - D1.p2.Y) / (D1.p2.X - D1.p1.X)
        ' With that slope, point (4,6) gives Int(4) = 4 against 10 - 6 = 4, which is inside the
        ' open band from 3 to 5, and X = 4 lies between 0 and 10, so the result is 1. This branch
        ' covers p1.X < p2.X, and the next one covers reversed ends.
        If Int((p1.X - D1.p1.X) * pente) < D1.p1.Y - p1.Y + offsetvariation And Int((p1.X - D1.p1.X) * pente) > D1.p1.Y - p1.Y - offsetvariation And p1.X < D1.p2.X And p1.X > D1.p1.X Then
            Return 1
        End If
        If Int((p1.X - D1.p1.X) * pente) < D1.p1.Y - p1.Y + offsetvariation And Int((p1.X - D1.p1.X) * pente) > D1.p1.Y - p1.Y - offsetvariation And p1.X > D1.p2.X And p1.X < D1.p1.X Then
            Return 1
        End If
        ' A vertical segment is caught here by rounded X values alone, whichever order its Y ends
        ' are in; the endpoints themselves do not count.
        If Math.Round(p1.X) = Math.Round(D1.p1.X) And Math.Round(p1.X) = Math.Round(D1.p2.X) Then
            If D1.p1.Y > D1.p2.Y Then
                If p1.Y < D1.p1.Y And p1.Y > D1.p2.Y Then
                    Return 1
                End If
            Else
                If p1.Y > D1.p1.Y And p1.Y < D1.p2.Y Then
                    Return 1
                End If
            End If
        End If
        Return 0
    End Function


End Class
