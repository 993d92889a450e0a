' Builds dimension annotations from the current picks. Each routine reads the pick kinds in cotn
' and the pick coordinates or entity indexes in cotfonc, and looks up entity geometry in
' tableaudessin. When its pattern matches, it fills PXYcotation(3) through PXYcotation(10) and
' then calls enregistrecotation with a kind code and the label text. Two-item routines choose the
' measured axis from the third pick: horizontal (kind 1), vertical (kind 2) or the distancepyta
' distance (kind 3). A routine whose pattern does not match writes nothing to PXYcotation and
' records nothing.
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

    '///////cotation###################################################////////////////////

    '2points
    Friend Sub génèrecotation2points()
        ' Two plain point picks (kind 1) followed by two placement picks (kind 3). cotfonc(0,*)
        ' and cotfonc(1,*) are the measured points, and cotfonc(2,*) decides the orientation.
        If cotn(0) = 1 And cotn(1) = 1 And cotn(2) = 3 And cotn(3) = 3 Then
            Dim affichag As String
            Dim dista As Single
            ' Horizontal case: the placement x lies strictly between the two point x values. With
            ' points (0,0) and (10,5) and placement (4,20), 4 is between 0 and 10, so kind 1 with
            ' label "10". The comparisons are strict, so a placement x equal to an endpoint x, or
            ' two points with the same x, skips this branch.
            If (cotfonc(2, 1) > cotfonc(0, 1) And cotfonc(2, 1) < cotfonc(1, 1)) Or (cotfonc(2, 1) < cotfonc(0, 1) And cotfonc(2, 1) > cotfonc(1, 1)) Then
                dista = cotfonc(0, 1) - cotfonc(1, 1) 'deltax
                ' Negating a negative difference gives its absolute value, so the label does not
                ' depend on pick order.
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                ' Assigning the rounded Single to a String uses the current culture, so the
                ' decimal separator in the label follows the system settings.
                affichag = dista
                ' Slots 3 to 6 hold the two measured points and slots 7 to 10 hold the third and
                ' fourth picks. This layout is the same in every branch of every routine that
                ' records kinds 1 to 3.
                PXYcotation(3) = cotfonc(0, 1)
                PXYcotation(4) = cotfonc(0, 2)
                PXYcotation(5) = cotfonc(1, 1)
                PXYcotation(6) = cotfonc(1, 2)
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(1, affichag)
            ElseIf (cotfonc(2, 2) > cotfonc(0, 2) And cotfonc(2, 2) < cotfonc(1, 2)) Or (cotfonc(2, 2) < cotfonc(0, 2) And cotfonc(2, 2) > cotfonc(1, 2)) Then
                dista = cotfonc(0, 2) - cotfonc(1, 2) 'deltay
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = cotfonc(0, 1)
                PXYcotation(4) = cotfonc(0, 2)
                PXYcotation(5) = cotfonc(1, 1)
                PXYcotation(6) = cotfonc(1, 2)
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(2, affichag)
            Else
                dista = distancepyta(cotfonc(0, 1), cotfonc(0, 2), cotfonc(1, 1), cotfonc(1, 2))
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = cotfonc(0, 1)
                PXYcotation(4) = cotfonc(0, 2)
                PXYcotation(5) = cotfonc(1, 1)
                PXYcotation(6) = cotfonc(1, 2)
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(3, affichag)
            End If
        End If
    End Sub

    'cercle - ligne
    Friend Sub génèrecotation2pointsent_lignecercle()
        ' Any run-time error, such as a bad entity index in cotfonc, makes execution continue at
        ' the next statement instead of raising.
        On Error Resume Next
        Dim affichag As String
        Dim line1 As CadLine
        Dim dista As Single
        Dim ptp As CadPoint
        Dim pti As CadPoint
        Dim R As Short
        Dim ptax, pta, ptbx, ptb As Single
        ' First pick is a circle (2) or arc (3) and second is a line (1). The circle/arc center
        ' (columns 3 and 4) is projected onto the line, and the dimension spans from the center to
        ' that foot. Plain And evaluates every lookup, so tableaudessin is indexed with cotfonc
        ' values before cotn is checked at the later test.
        If (tableaudessin(1, cotfonc(0, 1)) = 2 And tableaudessin(1, cotfonc(1, 1)) = 1) Or (tableaudessin(1, cotfonc(0, 1)) = 3 And tableaudessin(1, cotfonc(1, 1)) = 1) Then
            line1.p1.x = tableaudessin(3, cotfonc(1, 1))
            line1.p1.y = tableaudessin(4, cotfonc(1, 1))
            line1.p2.x = tableaudessin(5, cotfonc(1, 1))
            line1.p2.y = tableaudessin(6, cotfonc(1, 1))
            pti.x = tableaudessin(3, cotfonc(0, 1))
            pti.y = tableaudessin(4, cotfonc(0, 1))
            ' ptp is read right after this call, so the routine depends on droiteperpenpoint
            ' writing the foot point into ptp.
            droiteperpenpoint(line1, pti, ptp)
            ptax = tableaudessin(3, cotfonc(0, 1))
            pta = tableaudessin(4, cotfonc(0, 1))
            ptbx = ptp.x
            ptb = ptp.y
            ' R marks that one of the two entity orders matched. It starts at 0 as a Short local,
            ' so if neither pattern matches the routine leaves at the R test.
            R = 1
        End If
        ' Mirror of the previous block with the line picked first and the circle or arc second.
        ' The two blocks cannot both match because the entity types differ.
        If (tableaudessin(1, cotfonc(0, 1)) = 1 And tableaudessin(1, cotfonc(1, 1)) = 2) Or (tableaudessin(1, cotfonc(0, 1)) = 1 And tableaudessin(1, cotfonc(1, 1)) = 3) Then
            line1.p1.x = tableaudessin(3, cotfonc(0, 1))
            line1.p1.y = tableaudessin(4, cotfonc(0, 1))
            line1.p2.x = tableaudessin(5, cotfonc(0, 1))
            line1.p2.y = tableaudessin(6, cotfonc(0, 1))
            pti.x = tableaudessin(3, cotfonc(1, 1))
            pti.y = tableaudessin(4, cotfonc(1, 1))
            droiteperpenpoint(line1, pti, ptp)
            ptax = tableaudessin(3, cotfonc(1, 1))
            pta = tableaudessin(4, cotfonc(1, 1))
            ptbx = ptp.x
            ptb = ptp.y
            R = 1

        End If
        If R = 0 Then Exit Sub
        ' Both measured picks must be entities (kind 2) and the last two picks placements (kind
        ' 3). Otherwise nothing is recorded, even though the projection was computed.
        If cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 3 Then
            ' Same axis choice as for two points, but tested against the center (ptax, pta) and
            ' the foot (ptbx, ptb) rather than the raw picks.
            If (cotfonc(2, 1) > ptax And cotfonc(2, 1) < ptbx) Or (cotfonc(2, 1) < ptax And cotfonc(2, 1) > ptbx) Then
                dista = ptax - ptbx 'deltax
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = ptax
                PXYcotation(4) = pta
                PXYcotation(5) = ptbx
                PXYcotation(6) = ptb
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(1, affichag)
            ElseIf (cotfonc(2, 2) > pta And cotfonc(2, 2) < ptb) Or (cotfonc(2, 2) < pta And cotfonc(2, 2) > ptb) Then
                dista = pta - ptb 'deltay
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = ptax
                PXYcotation(4) = pta
                PXYcotation(5) = ptbx
                PXYcotation(6) = ptb
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(2, affichag)
            Else
                dista = distancepyta(ptax, pta, ptbx, ptb)
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = ptax
                PXYcotation(4) = pta
                PXYcotation(5) = ptbx
                PXYcotation(6) = ptb
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(3, affichag)
            End If
        Else
        End If

    End Sub

    Friend Sub génèrecotation2pointsent_pointligne()
        On Error Resume Next
        Dim affichag As String
        Dim line1 As CadLine
        Dim dista As Single
        Dim ptp As CadPoint
        Dim pti As CadPoint
        Dim R As Short
        Dim ptax, pta, ptbx, ptb As Single
        ' Point picked first and line entity second. AndAlso stops before indexing tableaudessin
        ' when cotn shows the second pick is not an entity. The point itself is dropped
        ' perpendicular onto the line.
        If cotn(0) = 1 AndAlso cotn(1) = 2 AndAlso tableaudessin(1, cotfonc(1, 1)) = 1 Then
            line1.p1.x = tableaudessin(3, cotfonc(1, 1))
            line1.p1.y = tableaudessin(4, cotfonc(1, 1))
            line1.p2.x = tableaudessin(5, cotfonc(1, 1))
            line1.p2.y = tableaudessin(6, cotfonc(1, 1))
            pti.x = cotfonc(0, 1)
            pti.y = cotfonc(0, 2)
            droiteperpenpoint(line1, pti, ptp)
            ptax = cotfonc(0, 1)
            pta = cotfonc(0, 2)
            ptbx = ptp.x
            ptb = ptp.y
            R = 1
        End If
        ' Reverse order: the line entity is picked first and the point second. The point always
        ' ends up in (ptax, pta) and the foot in (ptbx, ptb), so later code does not depend on
        ' pick order.
        If cotn(1) = 1 AndAlso cotn(0) = 2 AndAlso tableaudessin(1, cotfonc(0, 1)) = 1 Then
            line1.p1.x = tableaudessin(3, cotfonc(0, 1))
            line1.p1.y = tableaudessin(4, cotfonc(0, 1))
            line1.p2.x = tableaudessin(5, cotfonc(0, 1))
            line1.p2.y = tableaudessin(6, cotfonc(0, 1))
            pti.x = cotfonc(1, 1)
            pti.y = cotfonc(1, 2)
            droiteperpenpoint(line1, pti, ptp)
            ptax = cotfonc(1, 1)
            pta = cotfonc(1, 2)
            ptbx = ptp.x
            ptb = ptp.y
            R = 1
        End If

        If R = 0 Then Exit Sub
        ' Accepts either point/entity order as long as the last two picks are placements (kind 3).
        If (cotn(0) = 1 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 3) Or (cotn(0) = 2 And cotn(1) = 1 And cotn(2) = 3 And cotn(3) = 3) Then
            If (cotfonc(2, 1) > ptax And cotfonc(2, 1) < ptbx) Or (cotfonc(2, 1) < ptax And cotfonc(2, 1) > ptbx) Then
                dista = ptax - ptbx 'deltax
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = ptax
                PXYcotation(4) = pta
                PXYcotation(5) = ptbx
                PXYcotation(6) = ptb
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(1, affichag)
            ElseIf (cotfonc(2, 2) > pta And cotfonc(2, 2) < ptb) Or (cotfonc(2, 2) < pta And cotfonc(2, 2) > ptb) Then
                dista = pta - ptb 'deltay
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = ptax
                PXYcotation(4) = pta
                PXYcotation(5) = ptbx
                PXYcotation(6) = ptb
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(2, affichag)
            Else
                dista = distancepyta(ptax, pta, ptbx, ptb)
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = ptax
                PXYcotation(4) = pta
                PXYcotation(5) = ptbx
                PXYcotation(6) = ptb
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(3, affichag)
            End If
        Else
        End If

    End Sub

    'point-cercle
    Friend Sub génèrecotation2pointsent_pointcercle()
        On Error Resume Next
        Dim affichag As String
        Dim dista As Single
        Dim R As Short
        Dim ptax, pta, ptbx, ptb As Single

        ' Point picked first and circle or arc second. The measured segment runs from the point to
        ' the entity center in columns 3 and 4; the radius plays no part.
        If (cotn(0) = 1 AndAlso cotn(1) = 2 AndAlso tableaudessin(1, cotfonc(1, 1)) = 2) Or (cotn(0) = 1 AndAlso cotn(1) = 2 AndAlso tableaudessin(1, cotfonc(1, 1)) = 3) Then
            ptax = cotfonc(0, 1)
            pta = cotfonc(0, 2)
            ptbx = tableaudessin(3, cotfonc(1, 1))
            ptb = tableaudessin(4, cotfonc(1, 1))
            R = 1
        End If
        ' Circle or arc picked first and point second. The point is still stored as the first end
        ' so the same axis test works for both orders.
        If (cotn(1) = 1 AndAlso cotn(0) = 2 AndAlso tableaudessin(1, cotfonc(0, 1)) = 2) Or (cotn(1) = 1 AndAlso cotn(0) = 2 AndAlso tableaudessin(1, cotfonc(0, 1)) = 3) Then
            ptax = cotfonc(1, 1)
            pta = cotfonc(1, 2)
            ptbx = tableaudessin(3, cotfonc(0, 1))
            ptb = tableaudessin(4, cotfonc(0, 1))
            R = 1
        End If

        If R = 0 Then Exit Sub

        ' Both orders are accepted here, matching the two setup blocks above. The mixed kinds in
        ' cotn mean at most one setup block filled the coordinates.
        If (cotn(0) = 1 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 3) Or (cotn(0) = 2 And cotn(1) = 1 And cotn(2) = 3 And cotn(3) = 3) Then
            If (cotfonc(2, 1) > ptax And cotfonc(2, 1) < ptbx) Or (cotfonc(2, 1) < ptax And cotfonc(2, 1) > ptbx) Then
                dista = ptax - ptbx 'deltax
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = ptax
                PXYcotation(4) = pta
                PXYcotation(5) = ptbx
                PXYcotation(6) = ptb
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(1, affichag)
            ElseIf (cotfonc(2, 2) > pta And cotfonc(2, 2) < ptb) Or (cotfonc(2, 2) < pta And cotfonc(2, 2) > ptb) Then
                dista = pta - ptb 'deltay
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = ptax
                PXYcotation(4) = pta
                PXYcotation(5) = ptbx
                PXYcotation(6) = ptb
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(2, affichag)
            Else
                dista = distancepyta(ptax, pta, ptbx, ptb)
                If dista < 0 Then dista = dista * -1
                dista = Math.Round(dista, 2)
                affichag = dista
                PXYcotation(3) = ptax
                PXYcotation(4) = pta
                PXYcotation(5) = ptbx
                PXYcotation(6) = ptb
                PXYcotation(7) = cotfonc(2, 1)
                PXYcotation(8) = cotfonc(2, 2)
                PXYcotation(9) = cotfonc(3, 1)
                PXYcotation(10) = cotfonc(3, 2)
                enregistrecotation(3, affichag)
            End If
        Else
        End If

    End Sub

    Friend Sub génèrecotation_ent()
        ' One entity pick followed by two placement picks, with the fourth slot unused (0). Here
        ' cotfonc(1,*) and cotfonc(2,*) are the placement picks written to slots 7 to 10.
        If cotn(0) = 2 And cotn(1) = 3 And cotn(2) = 3 And cotn(3) = 0 Then
            If tableaudessin(1, cotfonc(0, 1)) = 1 Then 'ligne
                Dim l As Single
                Dim affichag As String
                ' Line length from its two endpoints in columns 3 to 6, recorded as kind 3 with
                ' the endpoints as the measured points.
                l = distancepyta(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(5, cotfonc(0, 1)), tableaudessin(6, cotfonc(0, 1)))
                If l < 0 Then l = l * -1
                l = Math.Round(l, 2)
                affichag = l
                PXYcotation(3) = tableaudessin(3, cotfonc(0, 1))
                PXYcotation(4) = tableaudessin(4, cotfonc(0, 1))
                PXYcotation(5) = tableaudessin(5, cotfonc(0, 1))
                PXYcotation(6) = tableaudessin(6, cotfonc(0, 1))
                PXYcotation(7) = cotfonc(1, 1)
                PXYcotation(8) = cotfonc(1, 2)
                PXYcotation(9) = cotfonc(2, 1)
                PXYcotation(10) = cotfonc(2, 2)
                enregistrecotation(3, affichag)
            ElseIf tableaudessin(1, cotfonc(0, 1)) = 2 Then 'cercle
                Dim l As Single
                Dim s As String
                Dim affichag As String
                ' Column 5 holds the circle radius, so the label is the diameter: radius 7.5 gives
                ' "Ø15".
                l = tableaudessin(5, cotfonc(0, 1)) * 2
                l = Math.Round(l, 2)
                s = "Ø"
                affichag = l
                s = s & affichag
                PXYcotation(3) = tableaudessin(3, cotfonc(0, 1))
                PXYcotation(4) = tableaudessin(4, cotfonc(0, 1))
                ' For kind 4, slot 5 carries the radius and slot 6 carries the entity index from
                ' cotfonc(0,1) rather than a y coordinate.
                PXYcotation(5) = tableaudessin(5, cotfonc(0, 1))
                PXYcotation(6) = cotfonc(0, 1)
                PXYcotation(7) = cotfonc(1, 1)
                PXYcotation(8) = cotfonc(1, 2)
                PXYcotation(9) = cotfonc(2, 1)
                PXYcotation(10) = cotfonc(2, 2)
                enregistrecotation(4, s)

            ElseIf tableaudessin(1, cotfonc(0, 1)) = 3 Then 'arc

                Dim l As Single
                Dim s As String
                Dim affichag As String
                ' The radius is rounded before any doubling, so a diameter label is twice the
                ' rounded radius. For circles, by contrast, the doubled value is what gets
                ' rounded.
                l = tableaudessin(5, cotfonc(0, 1))
                l = Math.Round(l, 2)
                ' Exact Single equality on the stored start and end angle columns. Only an arc
                ' with exactly these two values gets the "M" prefix and a doubled value: radius
                ' 7.5 gives "M15". Every other arc gets "R" and the radius, such as "R7.5".
                If tableaudessin(6, cotfonc(0, 1)) = 0.01F And tableaudessin(7, cotfonc(0, 1)) = 270.01F Then ' diame 
                    s = "M"
                    affichag = l * 2
                    s = s & affichag
                Else
                    s = "R"
                    affichag = l
                    s = s & affichag
                End If
                PXYcotation(3) = tableaudessin(3, cotfonc(0, 1))
                PXYcotation(4) = tableaudessin(4, cotfonc(0, 1))
                PXYcotation(5) = tableaudessin(5, cotfonc(0, 1))
                PXYcotation(6) = cotfonc(0, 1)
                PXYcotation(7) = cotfonc(1, 1)
                PXYcotation(8) = cotfonc(1, 2)
                PXYcotation(9) = cotfonc(2, 1)
                PXYcotation(10) = cotfonc(2, 2)
                enregistrecotation(4, s)
            End If
        Else
        End If

    End Sub

    Friend Sub génèrecotation2_ent_cercles()
        If cotn(0) = 2 And cotn(1) = 2 And cotn(2) = 3 And cotn(3) = 3 Then
            ' Accepts any pairing of circles (2) and arcs (3). Both ends of the dimension are the
            ' entity centers in columns 3 and 4, so radii are ignored.
            If (tableaudessin(1, cotfonc(0, 1)) = 2 And tableaudessin(1, cotfonc(1, 1)) = 2) Or (tableaudessin(1, cotfonc(0, 1)) = 2 And tableaudessin(1, cotfonc(1, 1)) = 3) Or (tableaudessin(1, cotfonc(0, 1)) = 3 And tableaudessin(1, cotfonc(1, 1)) = 2) Or (tableaudessin(1, cotfonc(0, 1)) = 3 And tableaudessin(1, cotfonc(1, 1)) = 3) Then
                Dim affichag As String
                Dim dista As Single
                ' Horizontal test on the center x values. With centers (0,0) and (30,10) and
                ' placement x 12, 12 lies between 0 and 30, giving kind 1 with label "30".
                If (cotfonc(2, 1) > tableaudessin(3, cotfonc(0, 1)) And cotfonc(2, 1) < tableaudessin(3, cotfonc(1, 1))) Or (cotfonc(2, 1) < tableaudessin(3, cotfonc(0, 1)) And cotfonc(2, 1) > tableaudessin(3, cotfonc(1, 1))) Then
                    dista = tableaudessin(3, cotfonc(0, 1)) - tableaudessin(3, cotfonc(1, 1)) 'deltax
                    If dista < 0 Then dista = dista * -1
                    dista = Math.Round(dista, 2)
                    affichag = dista
                    PXYcotation(3) = tableaudessin(3, cotfonc(0, 1))
                    PXYcotation(4) = tableaudessin(4, cotfonc(0, 1))
                    PXYcotation(5) = tableaudessin(3, cotfonc(1, 1))
                    PXYcotation(6) = tableaudessin(4, cotfonc(1, 1))
                    PXYcotation(7) = cotfonc(2, 1)
                    PXYcotation(8) = cotfonc(2, 2)
                    PXYcotation(9) = cotfonc(3, 1)
                    PXYcotation(10) = cotfonc(3, 2)
                    enregistrecotation(1, affichag)
                ElseIf (cotfonc(2, 2) > tableaudessin(4, cotfonc(0, 1)) And cotfonc(2, 2) < tableaudessin(4, cotfonc(1, 1))) Or (cotfonc(2, 2) < tableaudessin(4, cotfonc(0, 1)) And cotfonc(2, 2) > tableaudessin(4, cotfonc(1, 1))) Then
                    dista = tableaudessin(4, cotfonc(0, 1)) - tableaudessin(4, cotfonc(1, 1)) 'deltay
                    If dista < 0 Then dista = dista * -1
                    dista = Math.Round(dista, 2)
                    affichag = dista
                    PXYcotation(3) = tableaudessin(3, cotfonc(0, 1))
                    PXYcotation(4) = tableaudessin(4, cotfonc(0, 1))
                    PXYcotation(5) = tableaudessin(3, cotfonc(1, 1))
                    PXYcotation(6) = tableaudessin(4, cotfonc(1, 1))
                    PXYcotation(7) = cotfonc(2, 1)
                    PXYcotation(8) = cotfonc(2, 2)
                    PXYcotation(9) = cotfonc(3, 1)
                    PXYcotation(10) = cotfonc(3, 2)
                    enregistrecotation(2, affichag)
                Else
                    ' Neither span contains the placement, so the label is the distancepyta
                    ' distance between the two centers, recorded as kind 3.
                    dista = distancepyta(tableaudessin(3, cotfonc(0, 1)), tableaudessin(4, cotfonc(0, 1)), tableaudessin(3, cotfonc(1, 1)), tableaudessin(4, cotfonc(1, 1)))
                    If dista < 0 Then dista = dista * -1
                    dista = Math.Round(dista, 2)
                    affichag = dista
                    PXYcotation(3) = tableaudessin(3, cotfonc(0, 1))
                    PXYcotation(4) = tableaudessin(4, cotfonc(0, 1))
                    PXYcotation(5) = tableaudessin(3, cotfonc(1, 1))
                    PXYcotation(6) = tableaudessin(4, cotfonc(1, 1))
                    PXYcotation(7) = cotfonc(2, 1)
                    PXYcotation(8) = cotfonc(2, 2)
                    PXYcotation(9) = cotfonc(3, 1)
                    PXYcotation(10) = cotfonc(3, 2)
                    enregistrecotation(3, affichag)
                End If
            Else
            End If
        End If
    End Sub


End Class
