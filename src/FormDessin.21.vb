' Draws the live preview of a dimension after the first picks: the angle between two non-parallel
' lines, or the distance from a picked point to a line or to another stored entity. All three
' methods read the shared pick state in cotn (what kind each pick is) and cotfonc (an entity
' column in tableaudessin, or stored X and Y). They draw through dessinepb and texteprovi, scaled
' by zoom and offset by origine. The cursor sx, sy places the dimension until a third pick is
' stored in cotfonc row 2, which then replaces it. For parallel lines, the angle method rewrites
' the second pick into the point-pick state that cotationmove2_ent_lignepoint accepts.
Imports System.Math

Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

#Region "variables"

#End Region

#Region "controles"
#End Region

#Region "Cotation"

    ''' <summary>
    ''' Previews an angle dimension between two line entities: it finds their intersection, takes
    ''' the radius from the placement point, works out which pair of directions encloses that point,
    ''' then draws two radius lines, an arc and the value in degrees. With On Error Resume Next, a
    ''' failing statement is skipped and the method carries on with whatever values the variables
    ''' already hold.
    ''' </summary>
    Friend Sub cotationmove2_ent_angle(ByRef sx As Single, ByRef sy As Single)
        'cotation des angles normal apres le click 
        On Error Resume Next

        Dim Langle, angle1, angle2 As Single
        Dim Ttexte As String
        Dim i, j As Short
        Dim I1 As Short
        Dim I2 As Short
        Dim distance As Single
        Dim intersect As CadPoint
        Dim point1, point2 As CadPoint

        Dim intervalle, x1, y1, x2, y2, x3, y3, x4, y4 As Single
        intervalle = sizevariable

        ' Row 1 of tableaudessin holds the entity type; type 1 is read as a line whose endpoints
        ' sit in rows 3 to 6. Both picks must be entity picks (cotn = 2). With And, every operand
        ' is evaluated, even when an earlier one is already false.
        If tableaudessin(1, cotfonc(0, 1)) = 1 And tableaudessin(1, cotfonc(1, 1)) = 1 And cotn(0) = 2 And cotn(1) = 2 Then

            ' Only a result of 0 goes on to the intersection; any other result takes the parallel
            ' branch.
            i = droitesparralèle(
            tableaudessin(3, cotfonc(0, 1)),
            tableaudessin(4, cotfonc(0, 1)),
            tableaudessin(5, cotfonc(0, 1)),
            tableaudessin(6, cotfonc(0, 1)),
            tableaudessin(3, cotfonc(1, 1)),
            tableaudessin(4, cotfonc(1, 1)),
            tableaudessin(5, cotfonc(1, 1)),
            tableaudessin(6, cotfonc(1, 1))
            )

            If i = 0 Then
                intersectionrenvoie(
                tableaudessin(3, cotfonc(0, 1)),
                tableaudessin(4, cotfonc(0, 1)),
                tableaudessin(5, cotfonc(0, 1)),
                tableaudessin(6, cotfonc(0, 1)),
                tableaudessin(3, cotfonc(1, 1)),
                tableaudessin(4, cotfonc(1, 1)),
                tableaudessin(5, cotfonc(1, 1)),
                tableaudessin(6, cotfonc(1, 1)),
                intersect
                )
                ' I1 counts the steps reached; it must hit 2 (intersection found plus one click
                ' state) before anything is drawn.
                I1 = 1


            Else
                ' j saves the entity column before cotfonc(1, 1) is overwritten. The second pick
                ' then becomes a point pick at the first endpoint of its line, X in column 1 and Y
                ' in column 2.
                j = cotfonc(1, 1)
                cotn(1) = 1
                cotfonc(1, 1) = tableaudessin(3, j)
                cotfonc(1, 2) = tableaudessin(4, j)
                Exit Sub
            End If


        End If


        ' While the third pick is still free, the cursor is both the placement point and the
        ' radius point.
        If cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 0 Then 'si second click

            x3 = sx
            y3 = sy

            x4 = sx
            y4 = sy
            I1 = I1 + 1
        End If

        ' Once the third pick is stored (state 3), its stored coordinates set the radius and the
        ' cursor only moves the text.
        If cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 3 Then 'si troisième click 

            x3 = cotfonc(2, 1)
            y3 = cotfonc(2, 2)

            x4 = sx
            y4 = sy
            I1 = I1 + 1
        End If





        ' When the lines were not tested (wrong types or states), I1 is at most 1 and nothing is
        ' drawn.
        If I1 = 2 Then
            'calcul de la distance entre le 3ème etle 4ème point
            distance = distancepyta(x3, y3, intersect.X, intersect.Y)
            'calcul de l'angle
            Langle = distancerayon(x3, y3, intersect.X, intersect.Y, 0)

            'chercher les angles
            angle1 = distancerayon(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), intersect.X, intersect.Y, 1)
            ' angle1 and angle2 are the directions from the intersection to each endpoint of the
            ' first line.
            angle2 = distancerayon(tableaudessin(5, cotfonc(0, 1)), tableaudessin(6, cotfonc(0, 1)), intersect.X, intersect.Y, 1)

            ' x4 and y4 are reused here to hold the same two directions for the second line.
            x4 = distancerayon(tableaudessin(3, cotfonc(1, 1)), tableaudessin(4, cotfonc(1, 1)), intersect.X, intersect.Y, 1)
            y4 = distancerayon(tableaudessin(5, cotfonc(1, 1)), tableaudessin(6, cotfonc(1, 1)), intersect.X, intersect.Y, 1)

            ' The code treats -9 from distancerayon as "no direction obtained"; I2 counts how many
            ' of the four are missing.
            If angle1 = -9 Then
                I2 = I2 + 1
            End If
            If angle2 = -9 Then
                I2 = I2 + 1
            End If
            If x4 = -9 Then
                I2 = I2 + 1
            End If
            If y4 = -9 Then
                I2 = I2 + 1
            End If

            ' With exactly one direction missing, it is rebuilt as the opposite of its partner on
            ' the same line. For example, angle2 = 0.5 rad gives angle1 = 0.5 + π ≈ 3.64 rad
            ' before NoAn. With two or more missing, I2 keeps that count and goes to codeangle as
            ' it is.
            If I2 = 1 Then
                If angle1 = -9 Then
                    angle1 = angle2 + 180 * radians
                    angle1 = NoAn(angle1)
                End If

                If angle2 = -9 Then
                    angle2 = angle1 + 180 * radians
                    angle2 = NoAn(angle2)
                End If

                If x4 = -9 Then
                    x4 = y4 + 180 * radians
                    x4 = NoAn(x4)
                End If

                If y4 = -9 Then
                    y4 = x4 + 180 * radians
                    y4 = NoAn(y4)
                End If

                I2 = 0
            End If






            'comparer les angles pour savoir lequel est petit et lequel
            'est grand:

            x1 = anglecompris(Langle, angle1, angle2) 'mesure le plus petit angle

            ' y1 is the direction that anglecompris selects from the second line, using the same
            ' placement angle Langle.
            y1 = anglecompris(Langle, x4, y4)


            ' I1 is reused as a flag, 7 or 8, telling codeangle which of the two selected
            ' directions is larger.
            If x1 > y1 Then 'mise en compétition
                I1 = 7
            Else
                I1 = 8
            End If


            'diagnostic du cas
            Ttexte = codeangle(Langle, x1, y1, I2, I1)

            ' Both ends are reset so that a code matched by none of the cases below gives a zero
            ' span and a degenerate arc.
            x3 = 0
            x4 = 0

            'angle du petit et du grand
            Select Case Ttexte
                Case "1328", "2428"
                    x3 = y1
                    x4 = x1
                    I = 1

                Case "2328", "1428"
                    x3 = x1
                    x4 = y1
                    I = 0

            End Select


            Select Case Ttexte
                Case "1327"
                    x3 = x1
                    x4 = y1
                    I = 1

                Case "2327"
                    x3 = y1
                    x4 = x1
                    I = 0

                Case "1427"
                    x3 = y1
                    x4 = x1
                    I = 0

                Case "2427"
                    x3 = x1
                    x4 = y1
                    I = 1

            End Select

            'les cas spéciaux

            Select Case Ttexte
                Case "1308", "2408"
                    x3 = y1
                    x4 = x1
                    I = 1

                Case "2308"
                    x3 = x1
                    x4 = y1
                    I = 0


                Case "1407"
                    x3 = y1
                    x4 = x1
                    I = 0


                Case "1307", "2407"
                    x3 = x1
                    x4 = y1
                    I = 1

            End Select
            'tracer
            'distance turn angle
            Dim difference, differenceR, differenceArc As Single
            'difference de l'angle le plus petit(x3), et le grand(x4)
            difference = x3 - x4

            ' Absolute gap between the two directions, in radians.
            If difference < 0 Then
                difference = difference * -1
            End If
            If I = 1 Then
                ' For I = 1, the reflex side is used: 360 * radians is a full turn in the same
                ' unit as the directions.
                difference = (360 * radians) - difference
            End If
            ' Conversion to degrees and two decimals. For example, x3 = 0.5 and x4 = 2.0 give a
            ' gap of 1.5 rad, shown as 85.94; with I = 1 it is 2π − 1.5 ≈ 4.78 rad, shown as
            ' 274.06.
            difference = difference * degrées
            difference = Math.Round(difference, 2)

            'coord Line 1

            'angle 1
            point1.X = (Cos(x3) * distance) + intersect.X 'angle 1
            ' The ends of both radius lines lie on a circle of radius distance around the
            ' intersection, at angles x3 and x4.
            point1.Y = (Sin(x3) * distance) + intersect.Y

            'angle 2
            point2.X = (Cos(x4) * distance) + intersect.X 'angle 2
            point2.Y = (Sin(x4) * distance) + intersect.Y

            ' Kind 1 in dessinepb is used here for straight segments. World coordinates are
            ' multiplied by zoom and the origine offsets are passed along.
            dessinepb(Dessin_image, intersect.X * zoom, intersect.Y * zoom, point1.X * zoom, point1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "") 'distance 01
            dessinepb(Dessin_image, intersect.X * zoom, intersect.Y * zoom, point2.X * zoom, point2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "") 'distance 02

            'arc
            'transformation de l'angle de tracement droite (sens horaire)
            differenceR = x4
            ' The arc's start is −x4 in degrees and its sweep is x4 − x3 in degrees, each wrapped
            ' into 0..360. For example, x3 = 30° and x4 = 90° give a start of −90 → 270 and a
            ' sweep of 60.
            differenceR = differenceR * degrées * -1

            differenceArc = ((x3 * degrées) + differenceR) * -1

            If differenceArc < 0 Then
                differenceArc = 360 + differenceArc
            End If
            If differenceR < 0 Then
                differenceR = 360 + differenceR
            End If

            ' Kind 3 draws the arc: centre at the intersection, radius distance * zoom, start
            ' differenceR and sweep differenceArc.
            dessinepb(Dessin_image, intersect.X * zoom, intersect.Y * zoom, distance * zoom, differenceR, differenceArc, 0, 3, 8, origine.Left, origine.Top, "")

            ' The Single is turned into text by implicit conversion, so the decimal separator
            ' follows the current culture.
            Ttexte = difference
            Ttexte = Ttexte & "°"


            ' The label sits at the cursor with no rotation, in both the second- and third-click
            ' states.
            texteprovi(0, Ttexte, "arial black", sizevariable, sx, sy)

        End If


    End Sub


    ''' <summary>
    ''' Previews the distance between a picked point and the foot of its perpendicular on a picked
    ''' line entity. Depending on where the placement point lies, it draws a horizontal, a vertical
    ''' or an aligned dimension.
    ''' </summary>
    Friend Sub cotationmove2_ent_lignepoint(ByRef sx As Single, ByRef sy As Single)
        On Error Resume Next

        Dim angle As Single
        Dim Ttexte As String
        Dim ligne, ligne2 As CadLine
        Dim distance As Single
        Dim point, intersect As CadPoint
        Dim intervalle As Single
        Dim pt1, pt2, pt3, pt4 As Single
        Dim I As Short

        intervalle = sizevariable


        ' Case where the point pick comes first (cotn = 1, its X and Y in cotfonc row 0) and the
        ' line entity second; AndAlso stops before tableaudessin is read when the states do not
        ' match.
        If cotn(0) = 1 AndAlso cotn(1) = 2 AndAlso tableaudessin(1, cotfonc(1, 1)) = 1 Then

            ligne.p1.X = tableaudessin(3, cotfonc(1, 1))
            ligne.p1.Y = tableaudessin(4, cotfonc(1, 1))
            ligne.p2.X = tableaudessin(5, cotfonc(1, 1))
            ligne.p2.Y = tableaudessin(6, cotfonc(1, 1))

            point.X = cotfonc(0, 1)
            point.Y = cotfonc(0, 2)

            ' droiteperpenpoint fills intersect with the foot of the perpendicular from the point
            ' to the line.
            droiteperpenpoint(ligne, point, intersect)


            'remember
            pt1 = cotfonc(0, 1) 'p2x
            pt2 = cotfonc(0, 2) 'p2y
            pt3 = intersect.X
            pt4 = intersect.Y
            I = 1
        End If

        ' Mirror case: the line entity comes first and the point pick second.
        If cotn(1) = 1 AndAlso cotn(0) = 2 AndAlso tableaudessin(1, cotfonc(0, 1)) = 1 Then


            ligne.p1.X = tableaudessin(3, cotfonc(0, 1))
            ligne.p1.Y = tableaudessin(4, cotfonc(0, 1))
            ligne.p2.X = tableaudessin(5, cotfonc(0, 1))
            ligne.p2.Y = tableaudessin(6, cotfonc(0, 1))

            point.X = cotfonc(1, 1)
            point.Y = cotfonc(1, 2)

            droiteperpenpoint(ligne, point, intersect)


            'remember
            pt1 = cotfonc(1, 1) 'p2x
            pt2 = cotfonc(1, 2) 'p2y
            pt3 = intersect.X
            pt4 = intersect.Y
            I = 1
        End If


        'cotation de ligne par rapport a un point perpendiculaire
        'pt1 = p2x, pt2 = p2y, pt3 = intersect.x et pt4 = intersect.y
        If I = 0 Then Exit Sub

        ' And binds tighter than Or, so this reads as (point, line, third pick free) or (line,
        ' point, third pick free).
        If cotn(0) = 1 And cotn(1) = 2 And cotn(2) = 0 Or
        cotn(0) = 2 And cotn(1) = 1 And cotn(2) = 0 Then

            'second click
            If sx > pt1 And sx < pt3 And clickoutil <> 6 Or sx < pt1 And sx > pt3 And clickoutil <> 6 Then
                ' The cursor X lies strictly between the two X values, so a horizontal dimension
                ' is drawn: the length is the X gap only. For example, pt1 = 10, pt3 = 4 and sx =
                ' 7 give 6. Tool 6 (clickoutil) skips both this case and the vertical one, forcing
                ' the aligned case.
                distance = pt1 - pt3

                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance


                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, pt1 * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                ' Two extension lines run straight from each point to the cursor's Y, then the
                ' dimension line joins them at that Y.
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, pt3 * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt1 * zoom, sy * zoom, pt3 * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(0, Ttexte, "arial black", sizevariable, sx, sy)
                Exit Sub

            ElseIf sy > pt2 And sy < pt4 And clickoutil <> 6 Or sy < pt2 And sy > pt4 And clickoutil <> 6 Then
                ' The cursor Y lies between the two Y values, so a vertical dimension is drawn,
                ' and its label is rotated 270.
                distance = pt2 - pt4

                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance


                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, sx * zoom, pt2 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, sx * zoom, pt4 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, sx * zoom, pt2 * zoom, sx * zoom, pt4 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(270, Ttexte, "arial black", sizevariable, sx, sy)
                Exit Sub

            Else

                ' Otherwise the dimension is aligned with the segment itself: its length is
                ' distancepyta's result, made non-negative and rounded to two decimals.
                distance = distancepyta(pt1, pt2, pt3, pt4)
                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance


                angle = distancerayon(pt1, pt2, pt3, pt4, 0)

                angle = angle * degrées

                ' The segment direction in degrees is folded so that the label never reads upside
                ' down. For example, 200 becomes 20 and is then negated to −20; 135 gives −45 and
                ' then 45; values up to 90 and from 271 are only negated.
                If angle > 90 And angle < 271 Then
                    angle = angle - 180
                End If

                angle = angle * -1

                ' parral_ligne fills ligne2 with a line parallel to the segment, placed by the
                ' cursor. Its two ends receive the extension lines and the dimension line.
                parral_ligne(pt1, pt2, pt3, pt4, sx, sy, ligne2)

                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, ligne2.p1.X * zoom, ligne2.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, ligne2.p2.X * zoom, ligne2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, ligne2.p1.X * zoom, ligne2.p1.Y * zoom, ligne2.p2.X * zoom, ligne2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(angle, Ttexte, "arial black", sizevariable, sx, sy)

            End If


        End If

        ' After the third pick is stored (cotn(2) = 3, with the fourth still free), the stored
        ' point cotfonc(2, *) replaces the cursor in every test and in the geometry. The label
        ' still follows sx, sy.
        If cotn(0) = 1 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 0 Or
        cotn(0) = 2 And cotn(1) = 1 And cotn(2) = 3 And cotn(3) = 0 Then


            ' Here the horizontal test does not look at clickoutil, but the vertical one does.
            If cotfonc(2, 1) > pt1 And cotfonc(2, 1) < pt3 Or
            cotfonc(2, 1) < pt1 And cotfonc(2, 1) > pt3 Then

                distance = pt1 - pt3

                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance


                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, pt1 * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, pt3 * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt1 * zoom, cotfonc(2, 2) * zoom, pt3 * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(0, Ttexte, "arial black", sizevariable, sx, sy)


            ElseIf cotfonc(2, 2) > pt2 And cotfonc(2, 2) < pt4 And clickoutil <> 6 Or
            cotfonc(2, 2) < pt2 And cotfonc(2, 2) > pt4 And clickoutil <> 6 Then
                ' Vertical case, using the stored placement X for the dimension line.
                distance = pt2 - pt4

                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance


                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, cotfonc(2, 1) * zoom, pt2 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, cotfonc(2, 1) * zoom, pt4 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(2, 1) * zoom, pt2 * zoom, cotfonc(2, 1) * zoom, pt4 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(270, Ttexte, "arial black", sizevariable, sx, sy)

            Else

                ' Aligned case, identical to the second-click version except that the parallel
                ' line is placed through the stored third pick.
                distance = distancepyta(pt1, pt2, pt3, pt4)

                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance

                angle = distancerayon(pt1, pt2, pt3, pt4, 0)
                angle = angle * degrées

                If angle > 90 And angle < 271 Then
                    angle = angle - 180
                End If

                angle = angle * -1


                ' The stored third pick positions the parallel dimension line instead of the
                ' cursor.
                parral_ligne(pt1, pt2, pt3, pt4, cotfonc(2, 1), cotfonc(2, 2), ligne2)

                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, ligne2.p1.X * zoom, ligne2.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, ligne2.p2.X * zoom, ligne2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, ligne2.p1.X * zoom, ligne2.p1.Y * zoom, ligne2.p2.X * zoom, ligne2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(angle, Ttexte, "arial black", sizevariable, sx, sy)
            End If


        End If


    End Sub

    ''' <summary>
    ''' Same horizontal, vertical and aligned preview as cotationmove2_ent_lignepoint. The other
    ''' entity here is of type 2 or 3 and is measured to its first stored coordinate pair (rows 3
    ''' and 4), with no projection. Labels use a fixed size of 10 instead of sizevariable.
    ''' </summary>
    Friend Sub cotationmove2_ent_cerclepoint(ByRef sx As Single, ByRef sy As Single)
        On Error Resume Next
        Dim angle As Single
        Dim Ttexte As String
        Dim distance As Single
        Dim ligne2 As CadLine
        Dim intervalle As Single
        Dim pt1, pt2, pt3, pt4 As Single
        Dim I As Short

        intervalle = sizevariable


        ' Point first, entity second; type 2 or type 3 is accepted, each alternative being a
        ' separate And group.
        If cotn(0) = 1 AndAlso cotn(1) = 2 AndAlso tableaudessin(1, cotfonc(1, 1)) = 2 Or
        cotn(0) = 1 AndAlso cotn(1) = 2 AndAlso tableaudessin(1, cotfonc(1, 1)) = 3 Then

            'remember
            pt1 = cotfonc(0, 1) 'p2x
            pt2 = cotfonc(0, 2) 'p2y
            ' Rows 3 and 4 of the entity column give the second end of the measured segment.
            pt3 = tableaudessin(3, cotfonc(1, 1)) 'p1x
            pt4 = tableaudessin(4, cotfonc(1, 1)) 'p1y
            I = 1
        End If

        ' Mirror order: entity pick first, point pick second.
        If cotn(1) = 1 AndAlso cotn(0) = 2 AndAlso tableaudessin(1, cotfonc(0, 1)) = 2 Or
        cotn(1) = 1 AndAlso cotn(0) = 2 AndAlso tableaudessin(1, cotfonc(0, 1)) = 3 Then

            'remember
            pt1 = cotfonc(1, 1) 'p2x
            pt2 = cotfonc(1, 2) 'p2y
            pt3 = tableaudessin(3, cotfonc(0, 1)) 'p1x
            pt4 = tableaudessin(4, cotfonc(0, 1)) 'p1y
            I = 1

        End If

        ' No matching pick order means nothing is measured or drawn.
        If I = 0 Then Exit Sub

        ' Second-click state: the cursor places the dimension, as in the line version.
        If cotn(0) = 1 And cotn(1) = 2 And cotn(2) = 0 Or
        cotn(0) = 2 And cotn(1) = 1 And cotn(2) = 0 Then

            'second click
            If sx > pt1 And sx < pt3 And clickoutil <> 6 Or sx < pt1 And sx > pt3 And clickoutil <> 6 Then
                ' Horizontal case: X gap between the point and the entity's stored pair. The label
                ' uses a fixed text size of 10.
                distance = pt1 - pt3

                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance


                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, pt1 * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, pt3 * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt1 * zoom, sy * zoom, pt3 * zoom, sy * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(0, Ttexte, "arial black", 10, sx, sy)
                Exit Sub

            ElseIf sy > pt2 And sy < pt4 And clickoutil <> 6 Or sy < pt2 And sy > pt4 And clickoutil <> 6 Then
                ' Vertical case: Y gap, with the label rotated 270.
                distance = pt2 - pt4

                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance


                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, sx * zoom, pt2 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, sx * zoom, pt4 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, sx * zoom, pt2 * zoom, sx * zoom, pt4 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(270, Ttexte, "arial black", 10, sx, sy)
                Exit Sub

            Else

                ' Aligned case: full distance from distancepyta, with the label angle folded
                ' between 90 and 271 and then negated.
                distance = distancepyta(pt1, pt2, pt3, pt4)
                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance


                angle = distancerayon(pt1, pt2, pt3, pt4, 0)

                angle = angle * degrées

                If angle > 90 And angle < 271 Then
                    angle = angle - 180
                End If

                angle = angle * -1

                parral_ligne(pt1, pt2, pt3, pt4, sx, sy, ligne2)

                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, ligne2.p1.X * zoom, ligne2.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, ligne2.p2.X * zoom, ligne2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, ligne2.p1.X * zoom, ligne2.p1.Y * zoom, ligne2.p2.X * zoom, ligne2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(angle, Ttexte, "arial black", 10, sx, sy)

            End If


        End If

        ' Third pick stored: the stored placement point replaces the cursor in all three cases.
        If cotn(0) = 1 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 0 Or
        cotn(0) = 2 And cotn(1) = 1 And cotn(2) = 3 And cotn(3) = 0 Then


            ' Horizontal test on the stored X; as in the line version, clickoutil is not checked
            ' here.
            If cotfonc(2, 1) > pt1 And cotfonc(2, 1) < pt3 Or
            cotfonc(2, 1) < pt1 And cotfonc(2, 1) > pt3 Then

                distance = pt1 - pt3

                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance


                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, pt1 * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, pt3 * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt1 * zoom, cotfonc(2, 2) * zoom, pt3 * zoom, cotfonc(2, 2) * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(0, Ttexte, "arial black", 10, sx, sy)


            ElseIf cotfonc(2, 2) > pt2 And cotfonc(2, 2) < pt4 And clickoutil <> 6 Or
            cotfonc(2, 2) < pt2 And cotfonc(2, 2) > pt4 And clickoutil <> 6 Then
                distance = pt2 - pt4

                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance


                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, cotfonc(2, 1) * zoom, pt2 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, cotfonc(2, 1) * zoom, pt4 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, cotfonc(2, 1) * zoom, pt2 * zoom, cotfonc(2, 1) * zoom, pt4 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(270, Ttexte, "arial black", 10, sx, sy)

            Else

                ' Aligned case placed through the stored third pick.
                distance = distancepyta(pt1, pt2, pt3, pt4)

                If distance < 0 Then
                    distance = distance * -1
                End If

                distance = Math.Round(distance, 2)
                Ttexte = distance

                angle = distancerayon(pt1, pt2, pt3, pt4, 0)
                angle = angle * degrées

                If angle > 90 And angle < 271 Then
                    angle = angle - 180
                End If

                angle = angle * -1


                ' The parallel dimension line passes by the stored third pick, not by the cursor.
                parral_ligne(pt1, pt2, pt3, pt4, cotfonc(2, 1), cotfonc(2, 2), ligne2)

                'distance
                dessinepb(Dessin_image, pt1 * zoom, pt2 * zoom, ligne2.p1.X * zoom, ligne2.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, pt3 * zoom, pt4 * zoom, ligne2.p2.X * zoom, ligne2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
                dessinepb(Dessin_image, ligne2.p1.X * zoom, ligne2.p1.Y * zoom, ligne2.p2.X * zoom, ligne2.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

                'text

                texteprovi(angle, Ttexte, "arial black", 10, sx, sy)
            End If


        End If


    End Sub
#End Region

End Class
