' Builds flat layout drawings and edits pairs of existing lines, all through the shared XYCORDO
' buffer. Each routine fills XYCORDO rows and then calls enregistre_type with a type code: 1 after
' filling rows 0 and 1, 3 after setting a centre and angles, and 6 after filling only row 0. The
' two layout routines draw an unfolded box, or a triangle from its three side lengths with
' optionally curved sides, and close with end_outil. The fillet and chamfer routines expect two
' line indices in XYCORDO row 0 and a size in XYCORDO(1,1). They find the endpoint the lines share
' in tableaudessin, trim both lines there, record the joining arc or segment, then rebuild
' intersections and midpoints before redrawing.
Option Explicit On 
Imports System
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.Math

Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws a box as a flat net: the base rectangle longur by largu at the origin, then four
    ''' hautu-wide panels. Each panel's type-6 entity at its centre is recorded before its four
    ''' edges. With longur 100, largu 50, hautu 20, the right panel spans x 120 to 140, the left x
    ''' -40 to -20, the upper y 70 to 90 and the lower y -40 to -20, each one hautu away from the
    ''' base.
    ''' </summary>
    Public Sub create_cube_mise_en_plan(ByVal longur As Single, ByVal largu As Single, ByVal hautu As Single)

        Dim centre As PointF
        Dim originey As Single
        Dim pasy As Single

        ' Centre of the base rectangle, recorded as a type-6 entity before its edges.
        centre.X = 0 + longur / 2
        centre.Y = 0 + largu / 2

        XYCORDO(0, 1) = centre.X
        XYCORDO(0, 2) = centre.Y
        enregistre_type(6, 0, 0)

        ' longeur de face 
        XYCORDO(0, 1) = 0
        XYCORDO(0, 2) = 0
        XYCORDO(1, 1) = longur
        XYCORDO(1, 2) = 0
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = 0
        XYCORDO(0, 2) = largu
        XYCORDO(1, 1) = longur
        XYCORDO(1, 2) = largu
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = longur
        XYCORDO(0, 2) = 0
        XYCORDO(1, 1) = longur
        XYCORDO(1, 2) = largu
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = 0
        XYCORDO(0, 2) = 0
        XYCORDO(1, 1) = 0
        XYCORDO(1, 2) = largu
        enregistre_type(1, 0, 0)

        ' Right panel starts at longur + hautu; (originey + originey + hautu) / 2 is originey +
        ' hautu / 2, the panel's mid-width.
        originey = longur + hautu
        centre.X = (originey + originey + hautu) / 2
        centre.Y = 0 + largu / 2
        XYCORDO(0, 1) = centre.X
        XYCORDO(0, 2) = centre.Y
        enregistre_type(6, 0, 0)

        ' hauteur!
        XYCORDO(0, 1) = originey
        XYCORDO(0, 2) = 0
        XYCORDO(1, 1) = originey + hautu
        XYCORDO(1, 2) = 0
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = originey
        XYCORDO(0, 2) = largu
        XYCORDO(1, 1) = originey + hautu
        XYCORDO(1, 2) = largu
        enregistre_type(1, 0, 0)

        ' arete!
        XYCORDO(0, 1) = originey
        XYCORDO(0, 2) = 0
        XYCORDO(1, 1) = originey
        XYCORDO(1, 2) = largu
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = originey + hautu
        XYCORDO(0, 2) = 0
        XYCORDO(1, 1) = originey + hautu
        XYCORDO(1, 2) = largu
        enregistre_type(1, 0, 0)

        ' Left panel: originey = -2 * hautu, so it runs from -2 * hautu to -hautu along X.
        originey = hautu * 2 * -1
        centre.X = (originey + originey + hautu) / 2
        centre.Y = 0 + largu / 2
        XYCORDO(0, 1) = centre.X
        XYCORDO(0, 2) = centre.Y
        enregistre_type(6, 0, 0)

        ' hauteur!
        XYCORDO(0, 1) = originey
        XYCORDO(0, 2) = 0
        XYCORDO(1, 1) = originey + hautu
        XYCORDO(1, 2) = 0
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = originey
        XYCORDO(0, 2) = largu
        XYCORDO(1, 1) = originey + hautu
        XYCORDO(1, 2) = largu
        enregistre_type(1, 0, 0)

        ' arete!
        XYCORDO(0, 1) = originey
        XYCORDO(0, 2) = 0
        XYCORDO(1, 1) = originey
        XYCORDO(1, 2) = largu
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = originey + hautu
        XYCORDO(0, 2) = 0
        XYCORDO(1, 1) = originey + hautu
        XYCORDO(1, 2) = largu
        enregistre_type(1, 0, 0)


        ' Upper panel: pasy = largu + hautu; its centre Y is pasy + hautu / 2, e.g. 80 for largu
        ' 50 and hautu 20.
        pasy = largu + hautu
        centre.X = longur / 2
        centre.Y = (pasy + pasy + hautu) / 2

        XYCORDO(0, 1) = centre.X
        XYCORDO(0, 2) = centre.Y
        enregistre_type(6, 0, 0)

        ' hauteur!
        XYCORDO(0, 1) = 0
        XYCORDO(0, 2) = pasy
        XYCORDO(1, 1) = longur
        XYCORDO(1, 2) = pasy
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = 0
        XYCORDO(0, 2) = pasy + hautu
        XYCORDO(1, 1) = longur
        XYCORDO(1, 2) = pasy + hautu
        enregistre_type(1, 0, 0)

        ' arete!
        XYCORDO(0, 1) = 0
        XYCORDO(0, 2) = pasy
        XYCORDO(1, 1) = 0
        XYCORDO(1, 2) = pasy + hautu
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = longur
        XYCORDO(0, 2) = pasy
        XYCORDO(1, 1) = longur
        XYCORDO(1, 2) = pasy + hautu
        enregistre_type(1, 0, 0)

        ' empiète du dessous de la plaque!
        pasy = hautu * 2 * -1
        centre.X = longur / 2
        centre.Y = (pasy + pasy + hautu) / 2
        XYCORDO(0, 1) = centre.X
        XYCORDO(0, 2) = centre.Y
        enregistre_type(6, 0, 0)

        ' hauteur!
        XYCORDO(0, 1) = 0
        XYCORDO(0, 2) = pasy
        XYCORDO(1, 1) = longur
        XYCORDO(1, 2) = pasy
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = 0
        XYCORDO(0, 2) = pasy + hautu
        XYCORDO(1, 1) = longur
        XYCORDO(1, 2) = pasy + hautu
        enregistre_type(1, 0, 0)

        ' arete!
        XYCORDO(0, 1) = 0
        XYCORDO(0, 2) = pasy
        XYCORDO(1, 1) = 0
        XYCORDO(1, 2) = pasy + hautu
        enregistre_type(1, 0, 0)

        XYCORDO(0, 1) = longur
        XYCORDO(0, 2) = pasy
        XYCORDO(1, 1) = longur
        XYCORDO(1, 2) = pasy + hautu
        enregistre_type(1, 0, 0)

        ' zoomEtendu runs after every entity is recorded, so the extent it fits covers the whole
        ' net.
        zoomEtendu()
        end_outil()

    End Sub
    ''' <summary>
    ''' Draws a triangle from its side lengths: L1 lies on the X axis from (0,0), L2 starts at the
    ''' origin, and the closing side from (L1,0) to the third vertex has length L3.
    ''' </summary>
    Sub create_toile_mise_en_plan(ByVal L1 As Single, ByVal L2 As Single, ByVal L3 As Single)

        Dim p0x, p0y, p1x, p1y As Single

        Dim p2x, p2y, cos, p As Single

        p0x = 0
        p0y = 0
        p1x = L1
        p1y = 0

        XYCORDO(0, 1) = p0x
        XYCORDO(0, 2) = p0y
        XYCORDO(1, 1) = p1x
        XYCORDO(1, 2) = p1y
        enregistre_type(1, 0, 0)

        ' Law of cosines for the angle at the origin: cos = (L1² + L2² - L3²) / (2 * L1 * L2). For
        ' sides 3, 4, 5 this gives 0 / 24 = 0, a right angle, so the third vertex is (0, 4).
        p = L1 * L1 + L2 * L2 - L3 * L3
        cos = 2 * L2 * L1
        cos = p / cos

        ' Math.Acos returns an angle between 0 and pi, so the third vertex never has a negative Y.
        ' Lengths that cannot close a triangle give a cosine outside -1..1, for which Acos returns
        ' NaN.
        p = Math.Acos(cos)

        p2x = Math.Cos(p) * L2
        p2y = Math.Sin(p) * L2

        XYCORDO(0, 1) = p0x
        XYCORDO(0, 2) = p0y
        XYCORDO(1, 1) = p2x
        XYCORDO(1, 2) = p2y
        enregistre_type(1, 0, 0)

        ' Closing side; its length equals L3 by the law of cosines.
        XYCORDO(0, 1) = p1x
        XYCORDO(0, 2) = p1y
        XYCORDO(1, 1) = p2x
        XYCORDO(1, 2) = p2y
        enregistre_type(1, 0, 0)

        zoomEtendu()
        end_outil()

    End Sub
    ''' <summary>
    ''' Same triangle, but each side becomes an arc whose bulge is courbure percent of that side's
    ''' length. genereArcPrecisParDeuxPoint is called with the chord ends already in XYCORDO rows 0
    ''' and 1 and a third point offset from the chord's midpoint.
    ''' </summary>
    Sub create_toile_mise_en_plan(ByVal L1 As Single, ByVal L2 As Single, ByVal L3 As Single, ByVal courbure As Single)

        Dim p0, p1, p2, p3, milieu As PointF

        Dim cos, angle, angle2, angle3 As Single
        Dim fleche1, fleche2, fleche3 As Single

        p0.X = 0
        p0.Y = 0
        p1.X = L1
        p1.Y = 0

        ' The chord must be in XYCORDO before genereArcPrecisParDeuxPoint reads it, which is why
        ' it is set ahead of the bulge.
        XYCORDO(0, 1) = p0.X
        XYCORDO(0, 2) = p0.Y
        XYCORDO(1, 1) = p1.X
        XYCORDO(1, 2) = p1.Y

        ' Bulge per side: L1 = 200 with courbure 5 gives fleche1 = 10. A negative courbure moves
        ' the offset point to the other side of the chord.
        fleche1 = L1 / 100 * courbure
        fleche2 = L2 / 100 * courbure
        fleche3 = L3 / 100 * courbure

        ' Base side: the offset point sits above the midpoint, on the same side as the third
        ' vertex for a positive courbure.
        p2.X = L1 / 2
        p2.Y = fleche1

        genereArcPrecisParDeuxPoint(p2.X, p2.Y)

        ' a la reche de l'orientation de p2!
        angle = L1 * L1 + L2 * L2 - L3 * L3
        ' cos!
        cos = 2 * L2 * L1
        ' Law of cosines, as in the three-argument overload, to place the third vertex p3.
        cos = angle / cos

        angle = Math.Acos(cos)

        p3.X = Math.Cos(angle) * L2
        p3.Y = Math.Sin(angle) * L2

        ' relation metrique!
        XYCORDO(0, 1) = p0.X
        XYCORDO(0, 2) = p0.Y
        XYCORDO(1, 1) = p3.X
        XYCORDO(1, 2) = p3.Y

        ' Midpoint of the chord from the origin to p3.
        milieu.X = (p0.X + p3.X) / 2
        milieu.Y = (p0.Y + p3.Y) / 2

        ' Turning the side's direction by a quarter turn clockwise points toward p1, so a positive
        ' fleche2 bulges inward, like the base side.
        angle2 = angle - 90 * radians
        p2.X = Math.Cos(angle2) * fleche2 + milieu.X
        p2.Y = Math.Sin(angle2) * fleche2 + milieu.Y

        genereArcPrecisParDeuxPoint(p2.X, p2.Y)

        XYCORDO(0, 1) = p1.X
        XYCORDO(0, 2) = p1.Y
        XYCORDO(1, 1) = p3.X
        XYCORDO(1, 2) = p3.Y

        ' relation metrique!
        milieu.X = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
        milieu.Y = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2

        ' a la reche de l'orientation de p2!
        ' relation metrique!
        angle3 = distancerayon(p3.X, p3.Y, p1.X, p1.Y, 0) + 90 * radians
        ' The offset direction comes from distancerayon on p3 and p1 plus a quarter turn.
        p2.X = Math.Cos(angle3) * fleche3 + milieu.X
        p2.Y = Math.Sin(angle3) * fleche3 + milieu.Y

        genereArcPrecisParDeuxPoint(p2.X, p2.Y)


        ' Type-6 entities at the three vertices are recorded after the arcs. This overload ends
        ' with end_outil without calling zoomEtendu.
        XYCORDO(0, 1) = p0.X
        XYCORDO(0, 2) = p0.Y
        enregistre_type(6, 0, 0)

        XYCORDO(0, 1) = p1.X
        XYCORDO(0, 2) = p1.Y
        enregistre_type(6, 0, 0)

        XYCORDO(0, 1) = p3.X
        XYCORDO(0, 2) = p3.Y
        enregistre_type(6, 0, 0)

        end_outil()

    End Sub
    ''' <summary>
    ''' Fillets two lines that share an endpoint. It replaces the corner with a tangent arc of
    ''' radius XYCORDO(1,1) and trims both lines to the tangent points.
    ''' </summary>
    Sub Rayon_automatique()
        Dim L, l1, l2 As Single
        Dim rayon As Single
        Dim ajx1, ajy1, centrex, centrey As Single
        Dim quel, p1, p2, fin As Short
        Dim rayon1, rayon2 As Single
        Dim droite1, droite2 As CadLine

        ' With On Error Resume Next, any runtime error moves on to the next statement instead of
        ' leaving the sub.
        On Error Resume Next

        clickoutil = 0

        DE_Selectionne()

        ' Line indices are copied out of XYCORDO row 0 now, because that row is later overwritten
        ' with the arc centre. The Single values are implicitly converted to Short.
        p1 = XYCORDO(0, 1)
        p2 = XYCORDO(0, 2)

        Dim p1A, p1B, p2A, p2B As CadPoint

        ' Endpoints (rows 3-6 of tableaudessin) are rounded to 2 decimals so a corner shared by
        ' both lines compares equal despite small float differences.
        p1A.X = Math.Round(tableaudessin(3, XYCORDO(0, 1)), 2)
        p1A.Y = Math.Round(tableaudessin(4, XYCORDO(0, 1)), 2)
        p1B.X = Math.Round(tableaudessin(5, XYCORDO(0, 1)), 2)
        p1B.Y = Math.Round(tableaudessin(6, XYCORDO(0, 1)), 2)

        p2A.X = Math.Round(tableaudessin(3, XYCORDO(0, 2)), 2)
        p2A.Y = Math.Round(tableaudessin(4, XYCORDO(0, 2)), 2)
        p2B.X = Math.Round(tableaudessin(5, XYCORDO(0, 2)), 2)
        p2B.Y = Math.Round(tableaudessin(6, XYCORDO(0, 2)), 2)

        If p1A.X = p2A.X And p1A.Y = p2A.Y And quel = 0 Then

            p1A.X = Math.Round(tableaudessin(3, XYCORDO(0, 1)), 2)
            p1A.Y = Math.Round(tableaudessin(4, XYCORDO(0, 1)), 2)
            p1B.X = Math.Round(tableaudessin(5, XYCORDO(0, 1)), 2)
            p1B.Y = Math.Round(tableaudessin(6, XYCORDO(0, 1)), 2)

            p2B.X = Math.Round(tableaudessin(3, XYCORDO(0, 2)), 2)
            p2B.Y = Math.Round(tableaudessin(4, XYCORDO(0, 2)), 2)
            p2A.X = Math.Round(tableaudessin(5, XYCORDO(0, 2)), 2)
            p2A.Y = Math.Round(tableaudessin(6, XYCORDO(0, 2)), 2)

            fin = 1

        End If

        droite1.p1.X = p1A.X
        droite1.p1.Y = p1A.Y
        droite1.p2.X = p1B.X
        droite1.p2.Y = p1B.Y

        droite2.p1.X = p2A.X
        droite2.p1.Y = p2A.Y
        droite2.p2.X = p2B.X
        droite2.p2.Y = p2B.Y

        Dim p, pied1, pied2 As CadPoint

        ' quel records which ends meet: 2 for A1=B2, 3 for B1=A2, 4 for B1=B2. In each case rayon1
        ' and rayon2 are computed from vectors pointing from the corner along each line and are
        ' used below as direction angles.
        If p1A.X = p2B.X And p1A.Y = p2B.Y And quel = 0 Then
            quel = 2

            p.X = p1A.X
            p.Y = p1A.Y

            ajx1 = p1B.X - p1A.X
            ajy1 = p1B.Y - p1A.Y
            rayon1 = agl2L(ajx1, ajy1)
            ajx1 = p2A.X - p2B.X
            ajy1 = p2A.Y - p2B.Y
            rayon2 = agl2L(ajx1, ajy1)

        End If
        If p1B.X = p2A.X And p1B.Y = p2A.Y And quel = 0 Then
            quel = 3
            p.X = p1B.X
            p.Y = p1B.Y
            ajx1 = p1A.X - p1B.X
            ajy1 = p1A.Y - p1B.Y
            rayon1 = agl2L(ajx1, ajy1)
            ajx1 = p2B.X - p2A.X
            ajy1 = p2B.Y - p2A.Y
            rayon2 = agl2L(ajx1, ajy1)
        End If
        If p1B.X = p2B.X And p1B.Y = p2B.Y And quel = 0 Then
            quel = 4
            p.X = p1B.X
            p.Y = p1B.Y
            ajx1 = p1A.X - p1B.X
            ajy1 = p1A.Y - p1B.Y

            rayon1 = agl2L(ajx1, ajy1)
            ajx1 = p2A.X - p2B.X
            ajy1 = p2A.Y - p2B.Y

            rayon2 = agl2L(ajx1, ajy1)
        End If

        ' Lines with no common endpoint at this rounding leave the drawing unchanged.
        If quel = 0 Then Exit Sub

        ' L is the bisector direction between the two lines. If their angular gap exceeds half a
        ' turn, the bisector is flipped and the gap replaced by its complement so that it opens
        ' toward the inside of the corner.
        l1 = rayon2 - rayon1
        L = rayon1 + l1 / 2
        If l1 > 180 * radians Then
            L = L + 180 * radians
            l1 = 360 * radians - l1
        End If
        If l1 < -(180 * radians) Then
            L = L - (180 * radians)
            l1 = 360 * radians + l1
        End If

        ' Distance from the corner to the fillet centre along the bisector is r / sin(gap / 2).
        ' For perpendicular lines and r = 10: 10 / 0.7071 ≈ 14.14. Its absolute value is taken so
        ' a negative angle does not reverse the direction.
        rayon = XYCORDO(1, 1) / Math.Sin(l1 / 2)

        If rayon < 0 Then rayon = rayon * -1

        XYCORDO(0, 1) = p.X
        XYCORDO(0, 2) = p.Y

        centrex = p.X + rayon * Math.Cos(L)
        centrey = p.Y + rayon * Math.Sin(L)

        XYCORDO(0, 1) = centrex
        XYCORDO(0, 2) = centrey

        Dim p14 As CadPoint

        p14.X = centrex
        p14.Y = centrey

        ' droiteperpenpoint gives the foot of the perpendicular from the centre to each line;
        ' these are the arc's tangent points and the new line ends.
        droiteperpenpoint(droite1, p14, pied1)
        droiteperpenpoint(droite2, p14, pied2)

        ajx1 = pied1.X - p14.X
        ajy1 = pied1.Y - p14.Y
        rayon1 = agl2L(ajx1, ajy1)

        ajx1 = pied2.X - p14.X
        ajy1 = pied2.Y - p14.Y
        rayon2 = agl2L(ajx1, ajy1)

        ' The two angles from the centre to the tangent points are put in increasing order. The
        ' pair is then arranged by whether their gap exceeds half a turn, so the arc spans the
        ' short way between the tangent points.
        l1 = rayon2 - rayon1

        If l1 < 0 Then
            L = rayon1
            rayon1 = rayon2
            rayon2 = L
        End If
        l1 = rayon2 - rayon1

        If l1 > 180 * radians Then
            XYCORDO(1, 2) = rayon2
            XYCORDO(2, 1) = rayon1
        Else
            XYCORDO(1, 2) = rayon1
            XYCORDO(2, 1) = rayon2
        End If

        ' Converted with degrées and negated: row (1,2) gets -l2, and row (2,1) gets l2 - l1. For
        ' l1 = 30° and l2 = 120° that gives -120, wrapped to 240, and 90.
        l1 = XYCORDO(1, 2)
        l2 = XYCORDO(2, 1)

        XYCORDO(1, 2) = l2
        XYCORDO(1, 2) = XYCORDO(1, 2) * degrées * -1
        XYCORDO(2, 1) = (l1 * degrées + XYCORDO(1, 2)) * -1

        ' A single +360 wraps values from -360 up to 0 into 0..360.
        If XYCORDO(2, 1) < 0 Then XYCORDO(2, 1) = 360 + XYCORDO(2, 1)
        If XYCORDO(1, 2) < 0 Then XYCORDO(1, 2) = 360 + XYCORDO(1, 2)

        ' Records the arc with centre in row 0, radius still in XYCORDO(1,1), and the two angles
        ' in rows (1,2) and (2,1).
        enregistre_type(3, 0, 0)

        Select Case quel
            Case 2
                If fin = 0 Then
                    tableaudessin(3, p1) = pied1.X
                    tableaudessin(4, p1) = pied1.Y

                    tableaudessin(5, p2) = pied2.X
                    tableaudessin(6, p2) = pied2.Y
                Else
                    tableaudessin(3, p1) = pied1.X
                    tableaudessin(4, p1) = pied1.Y

                    tableaudessin(3, p2) = pied2.X
                    tableaudessin(4, p2) = pied2.Y
                End If
            Case 3
                tableaudessin(5, p1) = pied1.X
                tableaudessin(6, p1) = pied1.Y

                tableaudessin(3, p2) = pied2.X
                tableaudessin(4, p2) = pied2.Y
            Case 4
                tableaudessin(5, p1) = pied1.X
                tableaudessin(6, p1) = pied1.Y

                tableaudessin(5, p2) = pied2.X
                tableaudessin(6, p2) = pied2.Y
        End Select

        ' Each trimmed line's stored intersections are removed and searched again, since its
        ' geometry changed.
        supprimerintersect(p1)
        recherche_intersections(p1)

        supprimerintersect(p2)
        recherche_intersections(p2)

        ' Stored midpoints must follow the new endpoints.
        REtroumilieu(p1)

        REtroumilieu(p2)

        DE_Selectionne()
        Dessin_image.Refresh()

    End Sub
    ''' <summary>
    ''' Stores a line's midpoint in rows 7/8 of tableaudessin from its endpoints in rows 3-6; e.g.
    ''' ends (0,0) and (10,4) give (5,2). Callers run it after every endpoint edit.
    ''' </summary>
    Sub REtroumilieu(ByRef numero As Short)


        tableaudessin(7, numero) = (tableaudessin(3, numero) + tableaudessin(5, numero)) / 2
        tableaudessin(8, numero) = (tableaudessin(4, numero) + tableaudessin(6, numero)) / 2


    End Sub
    ''' <summary>
    ''' Chamfers two lines that share an endpoint. Both are cut back by the distance XYCORDO(1,1)
    ''' measured from the corner, and a segment joins the two new ends. Corner detection and
    ''' trimming follow Rayon_automatique.
    ''' </summary>
    Sub chanfrein_automatique()

        Dim ajx1, ajy1 As Single
        Dim quel, p1, p2, fin As Short
        Dim rayon1, rayon2 As Single
        Dim droite1, droite2 As CadLine

        On Error Resume Next

        clickoutil = 0

        DE_Selectionne()

        p1 = XYCORDO(0, 1)
        p2 = XYCORDO(0, 2)


        Dim p1A, p1B, p2A, p2B As CadPoint


        ' Endpoints are compared at 3 decimals here; the swapped values below are re-read at 2
        ' decimals.
        p1A.X = Math.Round(tableaudessin(3, XYCORDO(0, 1)), 3)
        p1A.Y = Math.Round(tableaudessin(4, XYCORDO(0, 1)), 3)
        p1B.X = Math.Round(tableaudessin(5, XYCORDO(0, 1)), 3)
        p1B.Y = Math.Round(tableaudessin(6, XYCORDO(0, 1)), 3)
        p2A.X = Math.Round(tableaudessin(3, XYCORDO(0, 2)), 3)
        p2A.Y = Math.Round(tableaudessin(4, XYCORDO(0, 2)), 3)
        p2B.X = Math.Round(tableaudessin(5, XYCORDO(0, 2)), 3)
        p2B.Y = Math.Round(tableaudessin(6, XYCORDO(0, 2)), 3)

        droite1.p1.X = p1A.X
        droite1.p1.Y = p1A.Y
        droite1.p2.X = p1B.X
        droite1.p2.Y = p1B.Y

        droite2.p1.X = p2A.X
        droite2.p1.Y = p2A.Y
        droite2.p2.X = p2B.X
        droite2.p2.Y = p2B.Y

        If p1A.X = p2A.X And p1A.Y = p2A.Y And quel = 0 Then

            p1A.X = Math.Round(tableaudessin(3, XYCORDO(0, 1)), 2)
            p1A.Y = Math.Round(tableaudessin(4, XYCORDO(0, 1)), 2)
            p1B.X = Math.Round(tableaudessin(5, XYCORDO(0, 1)), 2)
            p1B.Y = Math.Round(tableaudessin(6, XYCORDO(0, 1)), 2)

            p2B.X = Math.Round(tableaudessin(3, XYCORDO(0, 2)), 2)
            p2B.Y = Math.Round(tableaudessin(4, XYCORDO(0, 2)), 2)
            p2A.X = Math.Round(tableaudessin(5, XYCORDO(0, 2)), 2)
            p2A.Y = Math.Round(tableaudessin(6, XYCORDO(0, 2)), 2)

            fin = 1

        End If

        Dim p As CadPoint

        If p1A.X = p2B.X And p1A.Y = p2B.Y And quel = 0 Then
            quel = 2

            p.X = p1A.X
            p.Y = p1A.Y

            ajx1 = p1B.X - p1A.X
            ajy1 = p1B.Y - p1A.Y

            rayon1 = agl2L(ajx1, ajy1)

            ajx1 = p2A.X - p2B.X
            ajy1 = p2A.Y - p2B.Y

            rayon2 = agl2L(ajx1, ajy1)

        End If
        If p1B.X = p2A.X And p1B.Y = p2A.Y And quel = 0 Then
            quel = 3
            p.X = p1B.X
            p.Y = p1B.Y
            ajx1 = p1A.X - p1B.X
            ajy1 = p1A.Y - p1B.Y

            rayon1 = agl2L(ajx1, ajy1)
            ajx1 = p2B.X - p2A.X
            ajy1 = p2B.Y - p2A.Y

            rayon2 = agl2L(ajx1, ajy1)
        End If

        If p1B.X = p2B.X And p1B.Y = p2B.Y And quel = 0 Then

            quel = 4

            p.X = p1B.X
            p.Y = p1B.Y
            ajx1 = p1A.X - p1B.X
            ajy1 = p1A.Y - p1B.Y

            rayon1 = agl2L(ajx1, ajy1)

            ajx1 = p2A.X - p2B.X
            ajy1 = p2A.Y - p2B.Y

            rayon2 = agl2L(ajx1, ajy1)

        End If

        If quel = 0 Then Exit Sub
        Dim p3, p4 As CadPoint
        ' Cut points lie at distance XYCORDO(1,1) from the corner along each line's direction.
        ' With the corner at (0,0), lines along +X and +Y, and a distance of 5, they are (5,0) and
        ' (0,5).
        p3.X = p.X + XYCORDO(1, 1) * Math.Cos(rayon1)
        p3.Y = p.Y + XYCORDO(1, 1) * Math.Sin(rayon1)
        p4.X = p.X + XYCORDO(1, 1) * Math.Cos(rayon2)
        p4.Y = p.Y + XYCORDO(1, 1) * Math.Sin(rayon2)

        Select Case quel
            Case 2

                If fin = 0 Then

                    tableaudessin(3, p1) = p3.X
                    tableaudessin(4, p1) = p3.Y

                    tableaudessin(5, p2) = p4.X
                    tableaudessin(6, p2) = p4.Y
                Else

                    tableaudessin(3, p1) = p3.X
                    tableaudessin(4, p1) = p3.Y

                    tableaudessin(3, p2) = p4.X
                    tableaudessin(4, p2) = p4.Y

                End If

            Case 3
                tableaudessin(5, p1) = p3.X
                tableaudessin(6, p1) = p3.Y

                tableaudessin(3, p2) = p4.X
                tableaudessin(4, p2) = p4.Y
            Case 4
                tableaudessin(5, p1) = p3.X
                tableaudessin(6, p1) = p3.Y

                tableaudessin(5, p2) = p4.X
                tableaudessin(6, p2) = p4.Y
        End Select
        ' XYCORDO row 0 is overwritten only here, after p1 and p2 were saved. The chamfer segment
        ' is recorded with both ends rounded to 3 decimals.
        XYCORDO(0, 1) = Math.Round(p3.X, 3)
        XYCORDO(0, 2) = Math.Round(p3.Y, 3)
        XYCORDO(1, 1) = Math.Round(p4.X, 3)
        XYCORDO(1, 2) = Math.Round(p4.Y, 3)

        enregistre_type(1, 0, 0)

        ' Intersections and midpoints of both trimmed lines are rebuilt, as after a fillet.
        supprimerintersect(p1)
        recherche_intersections(p1)
        supprimerintersect(p2)
        recherche_intersections(p2)
        REtroumilieu(p1)
        REtroumilieu(p2)


        DE_Selectionne()
        Dessin_image.Refresh()

    End Sub



End Class
