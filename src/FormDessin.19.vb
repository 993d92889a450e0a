' Builds dimension annotations from the entities whose indices sit in cotfonc, reading each entity
' from tableaudessin, where row 1 holds its type and rows 3 onward hold its geometry.
' génèrecotationangle measures the angle between two line entities at their intersection, stores
' the geometry in PXYcotation and passes the degree label to enregistrecotation. cotationmove_ent
' draws a provisional length, diameter or radius dimension on Dessin_image as the pointer moves,
' scaling every coordinate by zoom and offsetting by origine. Both depend on cotn and cotfonc
' already describing the current selection.
Option Strict Off
Option Explicit On
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Produces the angle label only when both referenced entities are type 1 and cotn reads
    ''' 2,2,3,3; otherwise it returns without recording anything.
    ''' </summary>
    Friend Sub génèrecotationangle()
        Dim centrearciex, centrearciey, Xa, Ya As Single
        Dim Colx, Coly As Single, codecotation, c As String
        Dim yy, t, x As Object
        Dim i, angleD, angleF, co As Single, sen As Short
        Dim i0, sens0 As Short, angledsp, anglefsp As Single
        Dim r1, r2, r3, r4 As Single
        Dim pa As New ModuleStructures.CadPoint
        Dim codeangle As String, s As Single, b As Short

        x = 0 : yy = 0
        ' Errors anywhere below are swallowed, so a failing helper leaves its target at its
        ' previous value (pa at its default, for example) and the routine carries on.
        On Error Resume Next
        ' Type 1 entities store endpoints in rows 3 to 6, so the two lines' endpoints are passed
        ' to intersectionrenvoie, which fills pa.
        If tableaudessin(1, cotfonc(0, 1)) = 1 And tableaudessin(1, cotfonc(1, 1)) = 1 Then
            Call Modulefonction1.intersectionrenvoie(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(5, cotfonc(0, 1)), tableaudessin(6, cotfonc(0, 1)), tableaudessin(3, cotfonc(1, 1)), tableaudessin(4, cotfonc(1, 1)), tableaudessin(5, cotfonc(1, 1)), tableaudessin(6, cotfonc(1, 1)), pa)

            b = 1
        End If
        ' The reference point comes from cotfonc(2,1) and cotfonc(2,2).
        If cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 3 Then
            centrearciex = cotfonc(2, 1)
            centrearciey = cotfonc(2, 2)
            Colx = yy
            Coly = x

            b = b + 1
        End If
        ' b reaches 2 only when both tests above passed; one test alone leaves b at 1.
        If b <> 2 Then Exit Sub

        ' s is the distance from the reference point to the intersection and is stored later in
        ' PXYcotation(7).
        s = Modulefonction1.distancepyta(centrearciex, centrearciey, pa.X, pa.Y)
        ' Xa is the direction from the reference point to the intersection, used below to choose
        ' which side of each line is measured.
        Xa = Modulefonction1.distancerayon(centrearciex, centrearciey, pa.X, pa.Y, 0)

        ' r1 to r4 are the directions from the intersection to each of the four endpoints, with -9
        ' serving as a sentinel result.
        r1 = CType(Modulefonction1.distancerayon(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), pa.X, pa.Y, 1), Single)
        r2 = CType(Modulefonction1.distancerayon(tableaudessin(5, cotfonc(0, 1)), tableaudessin(6, cotfonc(0, 1)), pa.X, pa.Y, 1), Single)
        r3 = CType(Modulefonction1.distancerayon(tableaudessin(3, cotfonc(1, 1)), tableaudessin(4, cotfonc(1, 1)), pa.X, pa.Y, 1), Single)
        r4 = CType(Modulefonction1.distancerayon(tableaudessin(5, cotfonc(1, 1)), tableaudessin(6, cotfonc(1, 1)), pa.X, pa.Y, 1), Single)

        ' i0 counts the sentinel results.
        If r1 = -9 Then i0 = i0 + 1
        If r2 = -9 Then i0 = i0 + 1
        If r3 = -9 Then i0 = i0 + 1
        If r4 = -9 Then i0 = i0 + 1
        ' With exactly one sentinel, that endpoint's direction is rebuilt as its partner
        ' endpoint's direction plus 180*radians, normalised by NoAn, and i0 is cleared. With two
        ' or more sentinels, i0 keeps its count and is passed to codeangle.
        If i0 = 1 Then
            If r1 = -9 Then r1 = r2 + 180 * radians : r1 = Modulefonction1.NoAn(r1)
            If r2 = -9 Then r2 = r1 + 180 * radians : r2 = Modulefonction1.NoAn(r2)
            If r3 = -9 Then r3 = r4 + 180 * radians : r3 = Modulefonction1.NoAn(r3)
            If r4 = -9 Then r4 = r3 + 180 * radians : r4 = Modulefonction1.NoAn(r4)
            i0 = 0
        End If
        angledsp = Modulefonction1.anglecompris(Xa, r1, r2)
        anglefsp = Modulefonction1.anglecompris(Xa, r3, r4)

        ' sens0 records which chosen direction is larger, 7 or 8, and codeangle folds it into its
        ' code string.
        If angledsp > anglefsp Then
            sens0 = 7
        Else
            sens0 = 8
        End If

        codeangle = Modulefonction1.codeangle(Xa, angledsp, anglefsp, i0, sens0)

        ' The three Select blocks map each code to the order of start and end angle and to sen. A
        ' code matched by none leaves angleD, angleF and sen at zero, giving a 0° label.
        Select Case codeangle
            Case "1328", "2428"
                angleD = anglefsp : angleF = angledsp : sen = 1
            Case "2328", "1428"
                angleD = angledsp : angleF = anglefsp : sen = 0
            Case Else
        End Select
        Select Case codeangle
            Case "1327"
                angleD = angledsp : angleF = anglefsp : sen = 1
            Case "2327"
                angleD = anglefsp : angleF = angledsp : sen = 0
            Case "1427"
                angleD = anglefsp : angleF = angledsp : sen = 0
            Case "2427"
                angleD = angledsp : angleF = anglefsp : sen = 1
            Case Else
        End Select

        Select Case codeangle
            Case "1308", "2408"
                angleD = anglefsp : angleF = angledsp : sen = 1
            Case "2308"
                angleD = angledsp : angleF = anglefsp : sen = 0
            Case "1407"
                angleD = anglefsp : angleF = angledsp : sen = 0
            Case "1307", "2407"
                angleD = angledsp : angleF = anglefsp : sen = 1
            Case Else
        End Select

        ' co is the absolute difference of the two directions. When sen is 1 the complementary
        ' sweep is taken instead: with a difference of 1.5, co becomes 360*radians minus 1.5.
        co = angleD - angleF
        If co < 0 Then co = co * -1
        If sen = 1 Then co = 360 * radians - co
        ' degrées converts co for display; rounding to two decimals and appending "°" forms the
        ' label.
        co = co * degrées
        co = Math.Round(co, 2)
        c = CStr(co)
        c = c & "°"
        ' Slots 3 to 11 of PXYcotation carry the intersection, both angles, the distance s and the
        ' entity and point references that enregistrecotation stores with the label.
        PXYcotation(3) = pa.X
        PXYcotation(4) = pa.Y
        PXYcotation(5) = angleD
        PXYcotation(6) = angleF
        PXYcotation(7) = s
        PXYcotation(8) = cotfonc(0, 1) : PXYcotation(9) = cotfonc(3, 1) : PXYcotation(10) = cotfonc(3, 2)
        PXYcotation(11) = cotfonc(1, 1)

        Me.enregistrecotation(5, c)
    End Sub
    ''' <summary>
    ''' Draws a temporary dimension for the pointer position (sx, sy) without storing it; cotn(1) =
    ''' 0 lets the dimension follow the pointer, while cotn(1) = 3 anchors it at cotfonc(1,1),
    ''' cotfonc(1,2).
    ''' </summary>
    Friend Sub cotationmove_ent(ByRef sx As Single, ByRef sy As Single)
        On Error Resume Next
        Dim cot, coef, codecotation, c As String, i, i0 As Single
        Dim nom, tgx0, tgy0, obj0, x0, y0 As Object
        Dim a, sizevariable0, XX0, YY0 As Single
        Dim line1, line2 As ModuleStructures.CadLine

        sizevariable0 = sizevariable
        On Error Resume Next
        ' Line entity with a floating dimension: the label is the endpoint distance, rounded to
        ' two decimals.
        If cotn(0) = 2 And cotn(1) = 0 And tableaudessin(1, cotfonc(0, 1)) = 1 Then

            i = Modulefonction1.distancepyta(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(5, cotfonc(0, 1)), tableaudessin(6, cotfonc(0, 1)))
            If i < 0 Then i = i * -1

            i = Math.Round(i, 2)
            cot = CStr(i)

            ' a is the line's direction, converted by degrées. Angles above 90 and below 271 are
            ' turned by 180 so the text is not upside down, then the sign is flipped before
            ' texteprovi uses it.
            a = Modulefonction1.distancerayon(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(5, cotfonc(0, 1)), tableaudessin(6, cotfonc(0, 1)), 0)

            a = a * degrées
            If a > 90 And a < 271 Then a = a - 180
            a = a * -1

            ' parral_ligne fills line1 with a copy of the segment offset to pass through the
            ' pointer. The three strokes are the two extension lines from the real endpoints and
            ' the dimension line between the offset endpoints.
            Call Modulefonction1.parral_ligne(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(5, cotfonc(0, 1)), tableaudessin(6, cotfonc(0, 1)), sx, sy, line1)
            Call Module_graphique.dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, line1.p1.X * zoom, line1.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            Call Module_graphique.dessinepb(Dessin_image, tableaudessin(5, cotfonc(0, 1)) * zoom, tableaudessin(6, cotfonc(0, 1)) * zoom, line1.p2.X * zoom, line1.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            Call Module_graphique.dessinepb(Dessin_image, line1.p1.X * zoom, line1.p1.Y * zoom, line1.p2.X * zoom, line1.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

            ' The label is placed at the pointer and rotated by a.
            Call texteprovi(a, cot, "arial black", sizevariable, sx, sy)

        ElseIf cotn(0) = 2 And cotn(1) = 3 And tableaudessin(1, cotfonc(0, 1)) = 1 Then

            i = Modulefonction1.distancepyta(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(5, cotfonc(0, 1)), tableaudessin(6, cotfonc(0, 1)))
            If i < 0 Then i = i * -1

            i = Math.Round(i, 2)
            i = CType(CType(i, String), Single)

            cot = CStr(i)

            a = Modulefonction1.distancerayon(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(5, cotfonc(0, 1)), tableaudessin(6, cotfonc(0, 1)), 0)

            a = a * degrées
            If a > 90 And a < 271 Then a = a - 180
            a = a * -1

            ' Same as the floating case, except the offset line passes through the anchored point,
            ' while the label is still placed at the pointer.
            Call Modulefonction1.parral_ligne(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(5, cotfonc(0, 1)), tableaudessin(6, cotfonc(0, 1)), cotfonc(1, 1), cotfonc(1, 2), line1)
            Call Module_graphique.dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, line1.p1.X * zoom, line1.p1.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            Call Module_graphique.dessinepb(Dessin_image, tableaudessin(5, cotfonc(0, 1)) * zoom, tableaudessin(6, cotfonc(0, 1)) * zoom, line1.p2.X * zoom, line1.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            Call Module_graphique.dessinepb(Dessin_image, line1.p1.X * zoom, line1.p1.Y * zoom, line1.p2.X * zoom, line1.p2.Y * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")

            Call texteprovi(a, cot, "arial black", sizevariable, sx, sy)

        ElseIf cotn(0) = 2 And cotn(1) = 0 And tableaudessin(1, cotfonc(0, 1)) = 2 Then

            ' Circle entity: row 5 holds the radius, so the label shows twice that value after
            ' "Ø".
            i = tableaudessin(5, cotfonc(0, 1)) * 2
            i = Math.Round(i, 2)

            cot = "Ø" : c = CStr(i) : cot = cot & c

            XX0 = sx : YY0 = sy
            ' A leader runs from the centre (rows 3 and 4) to the point, then a 3-unit horizontal
            ' tick points away from the centre. With the centre at x = 10 and sx = 15, the tick
            ' runs from 15 to 18.
            Call Module_graphique.dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, XX0 * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            If XX0 > tableaudessin(3, cotfonc(0, 1)) Then
                Call Module_graphique.dessinepb(Dessin_image, XX0 * zoom, YY0 * zoom, (XX0 + 3) * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            Else
                Call Module_graphique.dessinepb(Dessin_image, XX0 * zoom, YY0 * zoom, (XX0 - 3) * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            End If
            ' Angle 0 keeps diameter and radius labels horizontal.
            Call texteprovi(0, cot, "arial black", sizevariable, sx, sy)

        ElseIf cotn(0) = 2 And cotn(1) = 3 And tableaudessin(1, cotfonc(0, 1)) = 2 Then

            i = tableaudessin(5, cotfonc(0, 1)) * 2
            i = Math.Round(i, 2)

            cot = "Ø" : c = CStr(i) : cot = cot & c

            ' Anchored circle: the leader ends at the stored point instead of the pointer.
            XX0 = cotfonc(1, 1) : YY0 = cotfonc(1, 2)
            Call Module_graphique.dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, XX0 * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            If XX0 > tableaudessin(3, cotfonc(0, 1)) Then
                Call Module_graphique.dessinepb(Dessin_image, XX0 * zoom, YY0 * zoom, (XX0 + 3) * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            Else
                Call Module_graphique.dessinepb(Dessin_image, XX0 * zoom, YY0 * zoom, (XX0 - 3) * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            End If
            Call texteprovi(0, cot, "arial black", sizevariable, sx, sy)

        ElseIf cotn(0) = 2 And cotn(1) = 0 And tableaudessin(1, cotfonc(0, 1)) = 3 Then

            ' Arc entity: row 5 is the radius and rows 6 and 7 are compared with exact constants
            ' to choose the prefix.
            i = tableaudessin(5, cotfonc(0, 1))

            i = Math.Round(i, 2)
            ' Only when rows 6 and 7 equal exactly 0.01 and 270.01 does the label read "M" with
            ' the doubled radius; a radius of 4.567 rounds to 4.57 and gives "M9.14", otherwise
            ' "R4.57".
            If tableaudessin(6, cotfonc(0, 1)) = 0.01F And tableaudessin(7, cotfonc(0, 1)) = 270.01F Then
                cot = "M" : c = CStr(i * 2) : cot = cot & c
            Else
                cot = "R" : c = CStr(i) : cot = cot & c
            End If

            XX0 = sx : YY0 = sy
            Call Module_graphique.dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, XX0 * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            If XX0 > tableaudessin(3, cotfonc(0, 1)) Then
                Call Module_graphique.dessinepb(Dessin_image, XX0 * zoom, YY0 * zoom, (XX0 + 3) * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            Else
                Call Module_graphique.dessinepb(Dessin_image, XX0 * zoom, YY0 * zoom, (XX0 - 3) * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            End If
            Call texteprovi(0, cot, "arial black", sizevariable, sx, sy)

        ElseIf cotn(0) = 2 And cotn(1) = 3 And tableaudessin(1, cotfonc(0, 1)) = 3 Then

            i = tableaudessin(5, cotfonc(0, 1))

            i = Math.Round(i, 2)
            If tableaudessin(6, cotfonc(0, 1)) = 0.01F And tableaudessin(7, cotfonc(0, 1)) = 270.01F Then
                cot = "M" : c = CStr(i * 2) : cot = cot & c
            Else
                cot = "R" : c = CStr(i) : cot = cot & c
            End If

            ' Anchored arc: the leader and tick use the stored point, and the text follows the
            ' pointer.
            XX0 = cotfonc(1, 1) : YY0 = cotfonc(1, 2)
            Call Module_graphique.dessinepb(Dessin_image, tableaudessin(3, cotfonc(0, 1)) * zoom, tableaudessin(4, cotfonc(0, 1)) * zoom, XX0 * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            If XX0 > tableaudessin(3, cotfonc(0, 1)) Then
                Call Module_graphique.dessinepb(Dessin_image, XX0 * zoom, YY0 * zoom, (XX0 + 3) * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            Else
                Call Module_graphique.dessinepb(Dessin_image, XX0 * zoom, YY0 * zoom, (XX0 - 3) * zoom, YY0 * zoom, 0, 0, 1, 8, origine.Left, origine.Top, "")
            End If
            Call texteprovi(0, cot, "arial black", sizevariable, sx, sy)
        Else
        End If
    End Sub

End Class
