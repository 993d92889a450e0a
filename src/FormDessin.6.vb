' Draws live previews for three construction tools while the user clicks and moves the mouse, and
' looks up drawing entities by point. DESSINEnouveauxOutils reads the tool number from outil, the
' clicks so far from clickoutil, the clicked points from XYCORDO and the cursor from pmove, then
' hands zoomed coordinates and the origine offset to dessine. faotrouveentitée2 scans
' tableaudessin for a line or arc passing through a point, among entries whose layer has 1 in
' fichiercalque row 2. renvoiepoint takes the index it returns and gives the opposite end of that
' entity, so the search must run first; a result of -1 makes renvoiepoint leave its output
' untouched.
Partial Public Class FormDessin

    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Coordinates stay unzoomed in XYCORDO and pmove and are multiplied by zoom only inside the
    ''' dessine calls, so all geometry below works in drawing units. Each tool branches again on
    ''' clickoutil, so a click count not listed draws nothing for that tool.
    ''' </summary>
    Public Sub DESSINEnouveauxOutils(ByVal e As System.Windows.Forms.PaintEventArgs)
        '-----------------
        'BISSECTRICE
        '-----------------
        If outil = 53 Then
            ' For tool 53, the first click only marks that point; after the second click the
            ' circle through both clicks and the cursor is built step by step.
            Select Case clickoutil
                Case 1
                    ' Point markers always use this call shape: size 2 in the third slot, kind 2
                    ' and style 13.
                    dessine(e, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)
                Case 2
                    dessine(e, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)
                    dessine(e, XYCORDO(1, 1) * zoom, XYCORDO(1, 2) * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)
                    dessine(e, pmove.X * zoom, pmove.Y * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)
                    ' pref2 and pref3 are the midpoints of the sides running from each click to
                    ' the cursor; the perpendicular bisectors through them meet at the centre of
                    ' the circle through all three points.
                    Dim pref1, pref2, pref3 As PointF
                    pref1.X = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
                    pref1.Y = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2
                    pref2.X = (XYCORDO(0, 1) + pmove.X) / 2
                    pref2.Y = (XYCORDO(0, 2) + pmove.Y) / 2
                    pref3.X = (XYCORDO(1, 1) + pmove.X) / 2
                    pref3.Y = (XYCORDO(1, 2) + pmove.Y) / 2
                    dessine(e, pref2.X * zoom, pref2.Y * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)
                    dessine(e, pref3.X * zoom, pref3.Y * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)
                    ' droite1 par point1 et point2
                    dessine(e, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, pmove.X * zoom, pmove.Y * zoom, 0, 0, 1, 15, origine.Left, origine.Top, "", 0)
                    dessine(e, XYCORDO(1, 1) * zoom, XYCORDO(1, 2) * zoom, pmove.X * zoom, pmove.Y * zoom, 0, 0, 1, 15, origine.Left, origine.Top, "", 0)
                    dessine(e, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, XYCORDO(1, 1) * zoom, XYCORDO(1, 2) * zoom, 0, 0, 1, 15, origine.Left, origine.Top, "", 0)
                    Dim x3, y3, r, angle As Single
                    Dim droi1, droi2 As CadLine
                    Dim pref4 As CadPoint
                    ' perpendiculaire 1
                    r = 200
                    ' The direction of the side from the first click to pref2 is converted by
                    ' degrées, turned by 90 and converted back by radians, so the ray leaves pref2
                    ' at right angles to that side, 200 units long.
                    angle = distancerayon(XYCORDO(0, 1), XYCORDO(0, 2), pref2.X, pref2.Y, 0)
                    angle = angle * degrées + 90 : angle = angle * radians
                    x3 = pref2.X + r * Math.Cos(angle)
                    y3 = pref2.Y + r * Math.Sin(angle)
                    dessine(e, pref2.X * zoom, pref2.Y * zoom, x3 * zoom, y3 * zoom, 0, 0, 1, 15, origine.Left, origine.Top, "", 0)
                    ' droi1 keeps the +200 ray; the -200 ray drawn next is only displayed, as it
                    ' lies on the same line.
                    droi1.p1.X = pref2.X : droi1.p1.Y = pref2.Y
                    droi1.p2.X = x3 : droi1.p2.Y = y3
                    ' Negating r draws the other half of the same bisector from the same angle.
                    r = -200
                    angle = distancerayon(XYCORDO(0, 1), XYCORDO(0, 2), pref2.X, pref2.Y, 0)
                    angle = angle * degrées + 90 : angle = angle * radians
                    x3 = pref2.X + r * Math.Cos(angle)
                    y3 = pref2.Y + r * Math.Sin(angle)
                    dessine(e, pref2.X * zoom, pref2.Y * zoom, x3 * zoom, y3 * zoom, 0, 0, 1, 15, origine.Left, origine.Top, "", 0)
                    r = 200
                    angle = distancerayon(XYCORDO(1, 1), XYCORDO(1, 2), pref3.X, pref3.Y, 0)
                    angle = angle * degrées + 90 : angle = angle * radians
                    x3 = pref3.X + r * Math.Cos(angle)
                    y3 = pref3.Y + r * Math.Sin(angle)
                    dessine(e, pref3.X * zoom, pref3.Y * zoom, x3 * zoom, y3 * zoom, 0, 0, 1, 15, origine.Left, origine.Top, "", 0)
                    r = -200
                    angle = distancerayon(XYCORDO(1, 1), XYCORDO(1, 2), pref3.X, pref3.Y, 0)
                    angle = angle * degrées + 90 : angle = angle * radians
                    x3 = pref3.X + r * Math.Cos(angle)
                    y3 = pref3.Y + r * Math.Sin(angle)
                    dessine(e, pref3.X * zoom, pref3.Y * zoom, x3 * zoom, y3 * zoom, 0, 0, 1, 15, origine.Left, origine.Top, "", 0)
                    ' droi2 takes the -200 ray of the second bisector; any two distinct points on
                    ' it define the same line for the intersection.
                    droi2.p1.X = pref3.X : droi2.p1.Y = pref3.Y
                    droi2.p2.X = x3 : droi2.p2.Y = y3
                    ' Both bisectors go in as point pairs, and pref4 afterwards holds their
                    ' crossing, which the next lines use as the circle centre.
                    intersectionrenvoie(droi1.p1.X, droi1.p1.Y, droi1.p2.X, droi1.p2.Y, droi2.p1.X, droi2.p1.Y, droi2.p2.X, droi2.p2.Y, pref4)
                    ' The radius is measured to the second click; a bisector crossing is equally
                    ' far from all three points. Example: clicks (0,0) and (4,0) with cursor (0,4)
                    ' give pref2 (0,2), pref3 (2,2), centre (2,2) and radius about 2.83.
                    r = distancepyta(pref4.X, pref4.Y, XYCORDO(1, 1), XYCORDO(1, 2))
                    dessine(e, pref4.X * zoom, pref4.Y * zoom, r * zoom, 0, 0, 0, 2, 3, origine.Left, origine.Top, "", 0)
            End Select
        End If
        '--------------
        'CERCLE3POINTS
        '--------------
        If outil = 54 Then
            ' For tool 54, after the second click the arc between both clicks is sized by the
            ' cursor's distance from their midpoint.
            Select Case clickoutil
                Case 1
                    dessine(e, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)
                Case 2
                    dessine(e, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)
                    dessine(e, XYCORDO(1, 1) * zoom, XYCORDO(1, 2) * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)

                    Dim code, code2, codetang, codesorti As String
                    Dim codentré As Single
                    Dim ang3, ang4, ang, rayon4090, difangle As Single
                    Dim pt, pt2, pl, pl1, pl3, pref1 As CadPoint
                    Dim rayon2, rayon As Single
                    pref1.X = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
                    pref1.Y = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2
                    formok = Me
                    ' The radius is snapped down to a multiple of 0.5 by dividing by 0.5, applying
                    ' Fix and multiplying back: 3.74 gives 7.48, then 7, then 3.5.
                    rayon2 = distancepyta(pref1.X, pref1.Y, pmove.X, pmove.Y)
                    rayon2 = rayon2 / 0.5
                    rayon2 = Fix(rayon2)
                    rayon2 = rayon2 * 0.5
                    ' The same 0.5 snapping is applied here, but Fix truncates toward zero, so
                    ' -1.3 becomes -1.0 rather than -1.5.
                    ang = rayontroispoints(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pmove.X, pmove.Y) / 0.5
                    ang = Fix(ang)
                    ang = ang * 0.5
                    ' The three avec2pet1rayon helpers get the same clicks, cursor, snapped radius
                    ' and ang: the first returns a third point pl1, the second replaces rayon2,
                    ' and the third returns the code classified below. Because rayon2 is
                    ' overwritten before the third call, the code is computed from the replaced
                    ' radius.
                    pl1 = renvoiepointavec2pet1rayon(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pmove.X, pmove.Y, rayon2, ang)
                    pref1.X = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
                    pref1.Y = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2
                    rayon2 = renvoierayonavec2pet1rayon(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pmove.X, pmove.Y, rayon2, ang)
                    code = renvoiecodeavec2pet1rayon(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pmove.X, pmove.Y, rayon2, ang)
                    ' The label at the cursor shows the replaced radius and twice that value,
                    ' joined by sl.
                    dessine(e, pmove.X * zoom, pmove.Y * zoom, 0, 0, 0, 0, 4, 13, origine.Left, origine.Top, "Rayon " & rayon2 & sl & "Diamètre " & rayon2 * 2, 0)
                    ' pl is the centre through both clicks and pl1, so the arc drawn at the end
                    ' runs through the clicks.
                    pl = centretroispoints(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pl1.X, pl1.Y)
                    ' ang3 and ang4 are the directions of each click seen from pl, negated and
                    ' scaled by degrées; difangle and the two 360-offset values are the three
                    ' candidate sweeps between them.
                    ang3 = distancerayon(XYCORDO(0, 1), XYCORDO(0, 2), pl.X, pl.Y, 0) : ang3 = ang3 * -1 * degrées
                    ang4 = distancerayon(XYCORDO(1, 1), XYCORDO(1, 2), pl.X, pl.Y, 0) : ang4 = ang4 * -1 * degrées
                    difangle = ang3 - ang4
                    rayon4090 = ang4 - ang3 + 360
                    rayon = ang4 - ang3 - 360
                    ' rayon4090 exceeds 360 exactly when ang4 > ang3, appending A; rayon falls
                    ' below -360 exactly when ang4 < ang3, appending E; equal angles append
                    ' neither. Example: ang3 30 and ang4 100 give difangle -70, rayon4090 430 (so
                    ' A) and rayon -290.
                    If rayon4090 > 360 Then code = code + "A"
                    If rayon < -360 Then code = code + "E"
                    codetang = ""
                    ' The position of the second click relative to the first sets codetang to Z, X
                    ' or Y; the fourth case, larger x with smaller y, appends C to code instead.
                    ' Equal coordinates match none of these four tests.
                    If XYCORDO(0, 1) > XYCORDO(1, 1) And XYCORDO(0, 2) > XYCORDO(1, 2) Then
                        codetang = "Z"
                    End If
                    If XYCORDO(0, 1) > XYCORDO(1, 1) And XYCORDO(0, 2) < XYCORDO(1, 2) Then
                        codetang = "X"
                    End If
                    If XYCORDO(0, 1) < XYCORDO(1, 1) And XYCORDO(0, 2) < XYCORDO(1, 2) Then
                        codetang = "Y"
                    End If
                    If XYCORDO(0, 1) < XYCORDO(1, 1) And XYCORDO(0, 2) > XYCORDO(1, 2) Then
                        code = code + "C"
                    End If
                    ' V marks equal x and H equal y; both are appended when the clicks coincide.
                    If XYCORDO(0, 1) = XYCORDO(1, 1) Then
                        code = code + "V"
                    End If
                    If XYCORDO(0, 2) = XYCORDO(1, 2) Then
                        code = code + "H"
                    End If
                    ' Each combined code picks one candidate sweep: difangle negated, difangle,
                    ' rayon or rayon4090. codetang matters only for 1468A and 1468E. A code not
                    ' listed leaves codentré at 0, the value a Single local starts with.
                    Select Case code
                        Case "1358EC", "2357EC"
                            codentré = rayon4090
                        Case "1358AC"
                            codentré = difangle * -1
                        Case "1358A", "2357A"
                            codentré = rayon
                        Case "1358E"
                            codentré = difangle * -1
                        Case "1458EC"
                            codentré = difangle * -1
                        Case "1458AC"
                            codentré = rayon
                        Case "2457EC"
                            codentré = difangle * -1
                            '-------------------------------------------------------
                            '-------------------------------------------------------
                        Case "1368E"
                            codentré = rayon4090
                        Case "1368A"
                            codentré = difangle * -1
                        Case "2367A"
                            codentré = difangle * -1
                            '-------------------------------------------------------
                        Case "1458A"
                            codentré = rayon
                        Case "2457E", "1458E"
                            codentré = difangle * -1
                        Case "1468A"
                            If codetang = "Y" Then
                                codentré = rayon
                            Else
                                codentré = difangle * -1
                            End If
                        Case "2467A"
                            codentré = rayon
                            '-------------------------------------------------------
                        Case "2467E"
                            codentré = difangle
                        Case "1468E"
                            If codetang = "Y" Then
                                codentré = difangle * -1
                            Else
                                codentré = rayon4090
                            End If
                        Case "1458EH"
                            codentré = difangle * -1
                        Case "1458AH"
                            codentré = rayon
                        Case "1358AH"
                            codentré = difangle * -1
                        Case "1358EH"
                            codentré = rayon4090
                        Case "1468EV"
                            codentré = rayon4090
                        Case "1458EV"
                            codentré = difangle * -1
                            '------------------------------------------------------------------------------------------------------------------
                    End Select
                    ' The arc is drawn with kind 3 at centre pl, the replaced radius, ang3 as
                    ' start and codentré in the slot after it.
                    dessine(e, pl.X * zoom, pl.Y * zoom, rayon2 * zoom, ang3, codentré, 0, 3, 13, origine.Left, origine.Top, "", 0)

            End Select
        End If
        '--------------------
        'COTE parallele 
        '--------------------
        If outil = 55 Then
            ' For tool 55, before the second click, the first click and cursor are marked and the
            ' kind-2 call with a computed size and style 3, as at the end of tool 53, is centred
            ' on their midpoint with half their distance. Example: (0,0) and (6,8) give centre
            ' (3,4) and size 5.
            Select Case clickoutil
                Case 1
                    dessine(e, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)
                    dessine(e, pmove.X * zoom, pmove.Y * zoom, 2, 0, 0, 0, 2, 13, origine.Left, origine.Top, "", 0)
                    Dim distan, pref1 As CadPoint
                    Dim d As Single
                    pref1.X = (XYCORDO(0, 1) + pmove.X) / 2
                    pref1.Y = (XYCORDO(0, 2) + pmove.Y) / 2
                    d = distancepyta(pref1.X, pref1.Y, XYCORDO(0, 1), XYCORDO(0, 2))
                    dessine(e, pref1.X * zoom, pref1.Y * zoom, d * zoom, 0, 0, 0, 2, 3, origine.Left, origine.Top, "", 0)
            End Select
        End If
    End Sub
    'chercher entité=========================================================
    Private Sub faotrouveentitée2(ByVal sx As Single, ByVal sy As Single, ByVal extent As Short, ByRef ent As Short)
        ' Returns in ent the index of the first qualifying entry, other than extent, that passes
        ' through (sx, sy), or -1. Scanning starts at 1 and stops at the first entry whose row 1
        ' is 0, so a zero type ends the table. Only types 3 and 1 are tested.
        Dim a As Short
        Dim angle, distance, dis As Single
        Dim code, argu, dx, dy As Single
        ' tan is the decimal count for the angle and line-endpoint roundings below, so these match
        ' within one decimal.
        Dim tan As Short = 1
        ' Any runtime error in the loop, such as an index beyond the arrays, is skipped and
        ' execution carries on with the next statement.
        On Error Resume Next
        ' Set first so that finding nothing leaves -1, which renvoiepoint treats as no entity.
        ent = -1
        '------------------------------------------------------
        a = 1
        Do While tableaudessin(1, a) <> 0
            Select Case fichiercalque(2, tableaudessin(2, a))
                Case 1
                    Select Case tableaudessin(1, a)
                        ' As read here, type 3 holds the centre in rows 3 and 4, the radius in row
                        ' 5, the start angle in row 6 and the sweep in row 7, both angles in the
                        ' unit radians converts.
                        Case 3
                            ' The click must lie on the circle: its distance from the centre and
                            ' the radius are both rounded to whole units. Math.Round sends halves
                            ' to even, so 10.5 gives 10 and 11.5 gives 12.
                            dx = (sx - tableaudessin(3, a)) ^ 2
                            dy = (tableaudessin(4, a) - sy) ^ 2
                            dis = dx + dy
                            dis = Math.Sqrt(dis)
                            dis = Math.Round(dis)
                            '--------------------------------------------
                            If dis = Math.Round(tableaudessin(5, a)) Then
                                ' The click direction from agl2L is mirrored as 360*radians minus
                                ' it, the same mirroring renvoiepoint applies to stored angles, so
                                ' a point produced there maps back to its stored angle here.
                                angle = agl2L(sx - tableaudessin(3, a), sy - tableaudessin(4, a))
                                angle = 360 * radians - angle
                                argu = tableaudessin(6, a) * radians 'SI SENS NON CONFORME au calcul de l'angle avec une ligne
                                distance = angle
                                ' A direction rounding to 6.28, a full turn, counts as 0 so it can
                                ' match a start angle of 0.
                                If Math.Round(distance, 2) = 6.28 Then distance = 0
                                code = argu
                                If Math.Round(distance, 2) = 6.28 Then code = 0
                                ' Negative start angles are moved into the range 0 to a full turn
                                ' before comparing.
                                If code < 0 Then code = 360 * radians + code
                                ' First test: the click lies at the arc's start; a match other
                                ' than extent returns at once.
                                If Math.Round(distance, tan) = Math.Round(code, tan) Then
                                    If a <> extent Then
                                        ent = a : Exit Sub
                                    End If
                                End If
                                ' Second test: the arc's end, start plus sweep, wrapped once if it
                                ' passes a full turn.
                                argu = tableaudessin(6, a) * radians + tableaudessin(7, a) * radians 'SI SENS CONFORME au calcul de l'angle avec une ligne
                                If argu > 360 * radians Then argu = argu - 360 * radians
                                code = argu
                                If Math.Round(code, 2) = 6.28 Then code = 0
                                If code < 0 Then code = 360 * radians + code
                                If Math.Round(distance, tan) = Math.Round(code, tan) Then
                                    argu = 360 * radians - argu
                                    If a <> extent Then
                                        ent = a : Exit Sub
                                    End If
                                End If
                            End If
                        ' Type 1 holds its endpoints in rows 3 and 4 and in rows 5 and 6; only a
                        ' click on an endpoint matches. Example: a click at (3.0, 5.01) matches an
                        ' endpoint at (3.04, 5.0), both rounding to (3.0, 5.0).
                        Case 1
                            If Math.Round(sx, tan) = Math.Round(tableaudessin(3, a), tan) And Math.Round(sy, tan) = Math.Round(tableaudessin(4, a), tan) Then
                                If a <> extent Then
                                    ent = a : Exit Sub
                                End If
                            End If
                            If Math.Round(sx, tan) = Math.Round(tableaudessin(5, a), tan) And Math.Round(sy, tan) = Math.Round(tableaudessin(6, a), tan) Then
                                If a <> extent Then
                                    ent = a : Exit Sub
                                End If
                            End If
                    End Select
            End Select
            a = a + 1
        Loop
    End Sub
    ''' <summary>
    ''' Writes into poi the endpoint of entity ent that differs from the clicked point; with ent -1
    ''' it returns at once and poi is left as passed.
    ''' </summary>
    Private Sub renvoiepoint(ByVal sx As Single, ByVal sy As Single, ByVal ent As Short, ByRef poi As CadPoint)
        If ent = -1 Then Exit Sub
        Dim angle, distance As Single
        Dim pt As CadPoint
        Dim dx, dy, ang2, ang, l1, l2 As Single : Dim i As Short
        Select Case tableaudessin(1, ent)
            Case 3
                ' ang2 becomes the end angle, start plus sweep wrapped once, and ang the start
                ' angle, both in radians, then both are mirrored as 360*radians minus the angle,
                ' matching the convention faotrouveentitée2 reverses.
                ang2 = tableaudessin(6, ent) : ang = tableaudessin(7, ent)
                l1 = ang2 * radians + ang * radians
                If l1 > 360 * radians Then l1 = l1 - 360 * radians
                ang = ang2 * radians : ang2 = l1
                '--------------------------------------------------------------------
                ang = 360 * radians - ang
                ang2 = 360 * radians - ang2
                '-----------------------------------------------------------
                dy = Math.Sin(ang2) * tableaudessin(5, ent) + tableaudessin(4, ent)
                dx = Math.Cos(ang2) * tableaudessin(5, ent) + tableaudessin(3, ent)
                If Math.Round(dy, 1) <> Math.Round(sy, 1) Or Math.Round(dx, 1) <> Math.Round(sx, 1) Then poi.X = dx : poi.Y = dy
                angle = pt.X - XYCORDO(0, 1)
                distance = pt.Y - XYCORDO(0, 2)
                XYCORDO(2, 1) = agl2L(angle, distance)
                ' The start point is tested after the end, so when both differ from the click the
                ' start wins: a click at the start leaves the end in poi, and a click at the end
                ' gives the start.
                dy = Math.Sin(ang) * tableaudessin(5, ent) + tableaudessin(4, ent)
                dx = Math.Cos(ang) * tableaudessin(5, ent) + tableaudessin(3, ent)
                If Math.Round(dy, 1) <> Math.Round(sy, 1) Or Math.Round(dx, 1) <> Math.Round(sx, 1) Then poi.X = dx : poi.Y = dy
            Case 1
                ' The same one-decimal rule applies to lines: the first endpoint is written if it
                ' is not the click, then the second overwrites it if it is not the click. A click
                ' on the first gives the second, a click on the second gives the first, a click on
                ' neither gives the second.
                If Math.Round(tableaudessin(3, ent), 1) <> Math.Round(sx, 1) Or Math.Round(tableaudessin(4, ent), 1) <> Math.Round(sy, 1) Then poi.X = tableaudessin(3, ent) : poi.Y = tableaudessin(4, ent)
                If Math.Round(tableaudessin(5, ent), 1) <> Math.Round(sx, 1) Or Math.Round(tableaudessin(6, ent), 1) <> Math.Round(sy, 1) Then poi.X = tableaudessin(5, ent) : poi.Y = tableaudessin(6, ent)
        End Select
    End Sub
End Class
