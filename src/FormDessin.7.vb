' Draws and records drawing features: a screw, a tapped hole shown in plan and in section, and
' lines parallel to a reference line. A snap helper also finds the nearest alignment with stored
' line endpoints. For tapped holes, mrenvoie first looks up two radii into the shared taraudval
' array. The section is then built from a foot-of-perpendicular point (Prenvoie), offset lines
' (parrallèledroite1/2) and extensions (Prolongedroite). DESSINEtaraudage only paints a preview
' through dessinepb, adding more as clickval grows. génèretaraudage computes the same geometry and
' then feeds it one entity at a time through the shared XYCORDO slots to enregistre_type, which
' overwrites those slots, so all geometry is derived before the recording loop starts.
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

#Region "DESSIN"
#Region "dessine un vis"
      ''' <summary>
      ''' Draws the threaded shank first, then the head; tool code 61 uses dessinetete2 and 60 uses
      ''' dessinetete, and any other code draws nothing.
      ''' </summary>
      Friend Sub dessine_vis(ByVal x1 As Single, ByVal y1 As Single)
        If outil = 61 Then
            dessinepartiefileter(x1, y1, Mdimensionpetit, Mdimensiongrand, longvis)
            dessinetete2(x1, y1, Mdimensiongrand)
        End If
        If outil = 60 Then
            dessinepartiefileter(x1, y1, Mdimensionpetit, Mdimensiongrand, longvis)
            dessinetete(x1, y1, Mdimensiongrand)
        End If
    End Sub
#End Region
#Region "DESSINE LES TARAUDAGES"
    ''' <summary>
    ''' Preview of a tapped hole that grows with clickval: 1 draws the plan view and the size label,
    ''' 2 repeats it, and 3 adds the depth label and the section with thread lines, drill lines and
    ''' drill point. Stage 1 takes its size from m, later stages from XYCORDO(1, 1); any other
    ''' clickval draws nothing.
    ''' </summary>
    Friend Sub DESSINEtaraudage(ByVal clickval As Short, ByVal x1 As Single, ByVal y1 As Single, ByVal m As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single)

        Dim coeff As Single
        Dim vi As String = Chr(13) & Chr(10)
        Dim ch As String

        If clickval = 1 Then
            '1ere partie
            mrenvoie(m)
            ' The label shows taraudval(0) doubled: m = 4 gives taraudval(0) = 4 and the text "ISO
            ' M 8".
            coeff = taraudval(0) * 2
            ch = CStr(coeff)

            ch = "ISO M " & ch

            ' Plan view: a code 2 shape of radius taraudval(1) at the click, a code 3 shape of
            ' radius taraudval(0) with 0 and 270 as its angle arguments, then the label as code 4
            ' text at XYCORDO(0, *).
            dessinepb(Dessin_image, x1 * zoom, y1 * zoom, taraudval(1) * zoom, 0 * zoom, 0 * zoom, 0 * zoom, 2, 3, origine.Left, origine.Top)
            dessinepb(Dessin_image, x1 * zoom, y1 * zoom, taraudval(0) * zoom, 0, 270, 0 * zoom, 3, 3, origine.Left, origine.Top)
            dessinepb(Dessin_image, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, 0, 0, 0, 0, 4, 3, origine.Left, origine.Top, ch)
        End If
        If clickval = 2 Then
            '1ere partie
            mrenvoie(XYCORDO(1, 1))
            coeff = taraudval(0) * 2
            ch = CStr(coeff)

            ch = "ISO M " & ch

            ' Same plan view as stage 1, except that the two shapes pass 7 instead of 3 as their
            ' last numeric argument before the origin.
            dessinepb(Dessin_image, x1 * zoom, y1 * zoom, taraudval(1) * zoom, 0 * zoom, 0 * zoom, 0 * zoom, 2, 7, origine.Left, origine.Top)
            dessinepb(Dessin_image, x1 * zoom, y1 * zoom, taraudval(0) * zoom, 0, 270, 0 * zoom, 3, 7, origine.Left, origine.Top)
            dessinepb(Dessin_image, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, 0, 0, 0, 0, 4, 3, origine.Left, origine.Top, ch)
        End If


        If clickval = 3 Then
            '1ere partie
            mrenvoie(XYCORDO(1, 1))
            coeff = taraudval(0) * 2
            ch = CStr(coeff)
            ch = "ISO M " & ch
            dessinepb(Dessin_image, x1 * zoom, y1 * zoom, taraudval(1) * zoom, 0 * zoom, 0 * zoom, 0 * zoom, 2, 7, origine.Left, origine.Top)
            dessinepb(Dessin_image, x1 * zoom, y1 * zoom, taraudval(0) * zoom, 0, 270, 0 * zoom, 3, 7, origine.Left, origine.Top)
            dessinepb(Dessin_image, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, 0, 0, 0, 0, 4, 3, origine.Left, origine.Top, ch)
            '2 eme partie
            Dim Pt, Ptinter As CadPoint
            Dim dstingulet As Single
            Dim l1, l2 As CadLine
            ' Projects the third stored point onto the line through the centre and the second
            ' point, so Ptinter is the foot of the perpendicular and the section axis runs from
            ' point 2 to it.
            Prenvoie(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(2, 1), XYCORDO(2, 2), XYCORDO(3, 1), XYCORDO(3, 2), Ptinter)
            ' Moves Ptinter to the whole-unit truncated distance from point 2, so the depth is an
            ' integer: 23.8 becomes 23.
            fixedroite(XYCORDO(2, 1), XYCORDO(2, 2), Ptinter.X, Ptinter.Y, Ptinter)
            ' Length as a Short after Fix, matching the truncation just applied; it is printed on
            ' the label followed by "mn".
            dstingulet = droitelg(XYCORDO(2, 1), XYCORDO(2, 2), Ptinter.X, Ptinter.Y)
            ch = CStr(dstingulet)
            ch = vi & " Profondeur de taraudage " & vi & ch & " mn"
            dessinepb(Dessin_image, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, 0, 0, 0, 0, 4, 3, origine.Left, origine.Top, ch)
            '3 eme partie
            parrallèledroite1(XYCORDO(2, 1), XYCORDO(2, 2), Ptinter.X, Ptinter.Y, taraudval(0), l1)
            parrallèledroite2(XYCORDO(2, 1), XYCORDO(2, 2), Ptinter.X, Ptinter.Y, taraudval(0), l2)
            dessinepb(Dessin_image, l1.p1.X * zoom, l1.p1.Y * zoom, l1.p2.X * zoom, l1.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)
            dessinepb(Dessin_image, l2.p1.X * zoom, l2.p1.Y * zoom, l2.p2.X * zoom, l2.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)
            dessinepb(Dessin_image, l2.p1.X * zoom, l2.p1.Y * zoom, l2.p2.X * zoom, l2.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)
            dessinepb(Dessin_image, l1.p2.X * zoom, l1.p2.Y * zoom, l2.p2.X * zoom, l2.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)

            Dim palu As Single
            ' Pt is Ptinter moved along the axis by the extra depth from plusprofrenvoie; the
            ' drill lines drawn from there are offset by the smaller radius taraudval(1).
            Prolongedroite(XYCORDO(2, 1), XYCORDO(2, 2), Ptinter.X, Ptinter.Y, plusprofrenvoie(taraudval(0)), Pt)

            parrallèledroite1(XYCORDO(2, 1), XYCORDO(2, 2), Pt.X, Pt.Y, taraudval(1), l1)
            parrallèledroite2(XYCORDO(2, 1), XYCORDO(2, 2), Pt.X, Pt.Y, taraudval(1), l2)
            dessinepb(Dessin_image, l1.p1.X * zoom, l1.p1.Y * zoom, l1.p2.X * zoom, l1.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)
            dessinepb(Dessin_image, l2.p1.X * zoom, l2.p1.Y * zoom, l2.p2.X * zoom, l2.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)
            dessinepb(Dessin_image, l2.p1.X * zoom, l2.p1.Y * zoom, l2.p2.X * zoom, l2.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)
            dessinepb(Dessin_image, l1.p2.X * zoom, l1.p2.Y * zoom, l2.p2.X * zoom, l2.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)
            ' Drill point length: with upetit = 3.375, palu = 3.375 / tan 60° ≈ 1.95, so each
            ' flank makes 60° with the axis, 120° between the two.
            palu = taraudval(1) / Math.Tan(60 * radians)
            ' Pt moves on by palu to the tip, and both drill lines' far ends are joined to it.
            Prolongedroite(XYCORDO(2, 1), XYCORDO(2, 2), Pt.X, Pt.Y, palu, Pt)
            dessinepb(Dessin_image, l1.p2.X * zoom, l1.p2.Y * zoom, Pt.X * zoom, Pt.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)
            dessinepb(Dessin_image, l2.p2.X * zoom, l2.p2.Y * zoom, Pt.X * zoom, Pt.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)

        End If
    End Sub

    ''' <summary>
    ''' Records the same tapped hole as stored entities. All ten entities go into init first,
    ''' because the recording loop overwrites XYCORDO(0..2, *), which still hold the clicked points
    ''' the geometry is built from.
    ''' </summary>
    Friend Sub génèretaraudage(ByVal x1 As Single, ByVal y1 As Single, ByVal m As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single)
        ' génération du taraudage
        '----------------------------
        Dim i As Short = 0
        Dim l1, l2 As CadLine
        Dim Pt, Ptinter As CadPoint
        Dim l3 As Single
        ' init(i, 0, *) holds an entity's first point and init(i, 1, *) its second point, or the
        ' radius (and 0.01) for the circle and arc; init(1, 2, 1) holds the arc's 270.01.
        Dim init(9, 5, 2) As Single
        '----------------------------
        '1ere partie

        mrenvoie(XYCORDO(1, 1))
        ' Only the small circle is painted here; the remaining entities appear once recorded.
        dessinepb(Dessin_image, x1 * zoom, y1 * zoom, taraudval(1) * zoom, 0 * zoom, 0 * zoom, 0 * zoom, 2, 3, origine.Left, origine.Top)
        init(0, 0, 1) = x1
        init(0, 0, 2) = y1
        init(0, 1, 1) = taraudval(1)

        init(1, 0, 1) = x1
        init(1, 0, 2) = y1
        init(1, 1, 1) = taraudval(0)
        init(1, 1, 2) = 0.01
        init(1, 2, 1) = 270.01
        ' Same steps as clickval 3 of DESSINEtaraudage: entries 2 to 4 are the thread lines and
        ' their closing segment, 5 to 7 the drill lines and their closing segment, 8 and 9 the two
        ' flanks to the drill tip.
        Prenvoie(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(2, 1), XYCORDO(2, 2), XYCORDO(3, 1), XYCORDO(3, 2), Ptinter)
        fixedroite(XYCORDO(2, 1), XYCORDO(2, 2), Ptinter.X, Ptinter.Y, Ptinter)
        parrallèledroite1(XYCORDO(2, 1), XYCORDO(2, 2), Ptinter.X, Ptinter.Y, taraudval(0), l1)
        parrallèledroite2(XYCORDO(2, 1), XYCORDO(2, 2), Ptinter.X, Ptinter.Y, taraudval(0), l2)
        init(2, 0, 1) = l1.p1.X
        init(2, 0, 2) = l1.p1.Y
        init(2, 1, 1) = l1.p2.X
        init(2, 1, 2) = l1.p2.Y
        init(3, 0, 1) = l2.p1.X
        init(3, 0, 2) = l2.p1.Y
        init(3, 1, 1) = l2.p2.X
        init(3, 1, 2) = l2.p2.Y
        init(4, 0, 1) = l1.p2.X
        init(4, 0, 2) = l1.p2.Y
        init(4, 1, 1) = l2.p2.X
        init(4, 1, 2) = l2.p2.Y
        '3 ^eme
        Prolongedroite(XYCORDO(2, 1), XYCORDO(2, 2), Ptinter.X, Ptinter.Y, plusprofrenvoie(taraudval(0)), Pt)
        parrallèledroite1(XYCORDO(2, 1), XYCORDO(2, 2), Pt.X, Pt.Y, taraudval(1), l1)
        parrallèledroite2(XYCORDO(2, 1), XYCORDO(2, 2), Pt.X, Pt.Y, taraudval(1), l2)
        init(5, 0, 1) = l1.p1.X
        init(5, 0, 2) = l1.p1.Y
        init(5, 1, 1) = l1.p2.X
        init(5, 1, 2) = l1.p2.Y
        init(6, 0, 1) = l2.p1.X
        init(6, 0, 2) = l2.p1.Y
        init(6, 1, 1) = l2.p2.X
        init(6, 1, 2) = l2.p2.Y
        init(7, 0, 1) = l1.p2.X
        init(7, 0, 2) = l1.p2.Y
        init(7, 1, 1) = l2.p2.X
        init(7, 1, 2) = l2.p2.Y

        l3 = taraudval(1) / Math.Tan(60 * radians)
        Prolongedroite(XYCORDO(2, 1), XYCORDO(2, 2), Pt.X, Pt.Y, l3, Pt)
        init(8, 0, 1) = l1.p2.X
        init(8, 0, 2) = l1.p2.Y
        init(8, 1, 1) = Pt.X
        init(8, 1, 2) = Pt.Y
        init(9, 0, 1) = l2.p2.X
        init(9, 0, 2) = l2.p2.Y
        init(9, 1, 1) = Pt.X
        init(9, 1, 2) = Pt.Y
        While i < 10
            If i = 0 Or i = 1 Then
                FormP.Combotrait.SelectedIndex = 0
                XYCORDO(0, 1) = init(i, 0, 1)
                XYCORDO(0, 2) = init(i, 0, 2)
                XYCORDO(1, 1) = init(i, 1, 1)
                If i = 0 Then
                    enregistre_type(2, 0, 0)
                End If
                If i = 1 Then
                    FormP.Combotrait.SelectedIndex = 1
                    XYCORDO(1, 2) = 0.01
                    XYCORDO(2, 1) = 270.01
                    enregistre_type(3, 0, 0)
                End If
            Else
                If i = 2 Or i = 3 Or i = 4 Then
                    FormP.Combotrait.SelectedIndex = 1
                Else
                    FormP.Combotrait.SelectedIndex = 0
                End If
                XYCORDO(0, 1) = init(i, 0, 1)
                XYCORDO(0, 2) = init(i, 0, 2)
                XYCORDO(1, 1) = init(i, 1, 1)
                XYCORDO(1, 2) = init(i, 1, 2)
                enregistre_type(1, 0, 0)
            End If
            i += 1
        End While
        ' Leaves the style selector on 0 after the last entity.
        FormP.Combotrait.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Records only the plan view, circle and arc, with the same init layout and loop as
    ''' génèretaraudage; loop passes 2 to 9 change nothing.
    ''' </summary>
    Friend Sub génèretaraudageseul(ByVal x1 As Single, ByVal y1 As Single, ByVal m As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single)
        ' génération du taraudage
        '----------------------------
        Dim i As Short = 0
        Dim init(9, 5, 2) As Single
        '----------------------------
        '1ere partie

        mrenvoie(XYCORDO(1, 1))
        dessinepb(Dessin_image, x1 * zoom, y1 * zoom, taraudval(1) * zoom, 0 * zoom, 0 * zoom, 0 * zoom, 2, 3, origine.Left, origine.Top)
        init(0, 0, 1) = x1
        init(0, 0, 2) = y1
        init(0, 1, 1) = taraudval(1)

        init(1, 0, 1) = x1
        init(1, 0, 2) = y1
        init(1, 1, 1) = taraudval(0)
        init(1, 1, 2) = 0.01
        init(1, 2, 1) = 270.01

        While i < 10
            If i = 0 Or i = 1 Then
                FormP.Combotrait.SelectedIndex = 0
                XYCORDO(0, 1) = init(i, 0, 1)
                XYCORDO(0, 2) = init(i, 0, 2)
                XYCORDO(1, 1) = init(i, 1, 1)
                If i = 0 Then
                    enregistre_type(2, 0, 0)
                End If
                If i = 1 Then
                    FormP.Combotrait.SelectedIndex = 1
                    XYCORDO(1, 2) = 0.01
                    XYCORDO(2, 1) = 270.01
                    enregistre_type(3, 0, 0)
                End If
            End If
            i += 1
        End While
        FormP.Combotrait.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Looks up the two radii for the nominal size m*2 and stores the larger in taraudval(0) and
    ''' the smaller in taraudval(1). Select Case takes the first matching range, so shared bounds go
    ''' to the lower range: m = 4 gives 8, which matches 6 To 8 (4 and 3.375), not 8 To 10. Every
    ''' size of 30 and above gets 15 and 13.25; Case Else is reached only by negative values or NaN.
    ''' </summary>
    Private Sub mrenvoie(ByVal m As Single)
        Dim um, upetit As Single
        Dim val As Single
        val = m * 2
        Select Case val
            Case 0 To 3
                um = 1.5
                upetit = 1.25
            Case 3 To 4
                um = 2.0#
                upetit = 1.65
            Case 4 To 5
                um = 2.5
                upetit = 2.1
            Case 5 To 6
                um = 3.0#
                upetit = 2.5
            Case 6 To 8
                um = 4.0#
                upetit = 3.375
            Case 8 To 10
                um = 5.0#
                upetit = 4.25
            Case 10 To 12
                um = 6.0#
                upetit = 5.125
            Case 12 To 14
                um = 7.0#
                upetit = 6.0#
            Case 14 To 16
                um = 8.0#
                upetit = 7.0#
            Case 16 To 18
                um = 9.0#
                upetit = 7.75
            Case 18 To 20
                um = 10.0#
                upetit = 8.75
            Case 20 To 22
                um = 11.0#
                upetit = 9.75
            Case 22 To 27
                um = 12.0#
                upetit = 10.5
            Case 27 To 30
                um = 13.5
                upetit = 12.0#
            Case Is >= 30
                um = 15.0#
                upetit = 13.25
            Case Else
                um = 1.5
                upetit = 1.25
        End Select
        taraudval(0) = um
        taraudval(1) = upetit
    End Sub

    ''' <summary>
    ''' Returns in po the foot of the perpendicular from (x3, y3) onto the line through (x1, y1) and
    ''' (x2, y2). x1 = x2 gives (x1, y3) and y1 = y2 gives (x3, y2); if both hold, the second case
    ''' wins. Otherwise droiteperpen and TROUVEAB give coefficients for both lines and
    ''' TROUVECOORXYINTER returns the intersection, with selector 2 for X and 1 for Y.
    ''' </summary>
    Private Sub Prenvoie(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByRef po As CadPoint)
        Dim mpente, npente As Single
        Dim penve As Single
        Dim m2val, n2val As Single
        Dim pinterx As Single
        Dim pco1 As Short
        Dim ldp1 As CadLine
        Dim pt1 As CadPoint

        pco1 = 0
        If x1 = x2 Then
            penve = x1
            pinterx = y3
            pco1 = 1
        End If
        If y1 = y2 Then
            penve = x3
            pinterx = y2
            pco1 = 1
        End If
        If pco1 = 0 Then
            Dim x1d, y1d, x2d, y2d As Single
            pt1.X = x3
            pt1.Y = y3
            ldp1.p1.X = x1
            ldp1.p1.Y = y1
            ldp1.p2.X = x2
            ldp1.p2.Y = y2
            mpente = droiteperpen(ldp1, pt1, 1)
            npente = droiteperpen(ldp1, pt1, 2)

            x1d = x1
            y1d = y1
            x2d = x2
            y2d = y2
            m2val = TROUVEAB(x1d, y1d, x2d, y2d, 1)
            n2val = TROUVEAB(x1d, y1d, x2d, y2d, 2)
            penve = TROUVECOORXYINTER(mpente, npente, m2val, n2val, 2)
            pinterx = TROUVECOORXYINTER(mpente, npente, m2val, n2val, 1)
        End If
        po.X = penve
        po.Y = pinterx
    End Sub

    ''' <summary>
    ''' Returns the point reached from (x2, y2) after moving lg along the angle distancerayon gives
    ''' for the two points; lg is negated first, so the move runs against that angle.
    ''' </summary>
    Private Sub Prolongedroite(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal lg As Single, ByRef po As CadPoint)
        Dim angle, x2v, y2v As Single
        angle = distancerayon(x1, y1, x2, y2, 0)
        lg *= -1
        x2v = x2 + lg * Math.Cos(angle)
        y2v = y2 + lg * Math.Sin(angle)

        po.X = x2v
        po.Y = y2v

    End Sub

    ''' <summary>
    ''' Rebuilds a point from (x1, y1) at the distance truncated by Fix into a Short: 23.8 gives 23,
    ''' so the result lies at a whole-unit distance. Adding 360° leaves cos and sin unchanged, and a
    ''' distance beyond the Short range overflows.
    ''' </summary>
    Private Sub fixedroite(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByRef po As CadPoint)
        Dim angle, x2v, y2v As Single
        Dim lg As Short
        angle = distancerayon(x1, y1, x2, y2, 0)
        angle = (360 * radians) + angle
        lg = Fix(distancepyta(x1, y1, x2, y2))
        lg *= -1
        x2v = x1 + lg * Math.Cos(angle)
        y2v = y1 + lg * Math.Sin(angle)
        po.X = x2v
        po.Y = y2v
    End Sub

    ''' <summary>
    ''' Whole-unit segment length, truncated toward zero; lengths beyond the Short range overflow.
    ''' </summary>
    Private Function droitelg(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As Short
        Return Fix(distancepyta(x1, y1, x2, y2))
    End Function

    ''' <summary>
    ''' Extra drill depth for the nominal size l*2. Every larger radius produced by mrenvoie falls
    ''' in one of the ranges, for example 4 → 8 → 4. Sizes in the gaps, such as 9 or 15, return 0,
    ''' and at shared bounds the first matching range wins.
    ''' </summary>
    Private Function plusprofrenvoie(ByVal l As Single)
        Dim val As Single
        val = l * 2
        Select Case val
            Case 3 To 4
                Return 1.5
            Case 5 To 6
                Return 2
            Case 6 To 8
                Return 4
            Case 10 To 12
                Return 7
            Case 12 To 14
                Return 8
            Case 16 To 18
                Return 9
            Case 20 To 22
                Return 10
            Case 24 To 27
                Return 11
            Case 30
                Return 11
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Line parallel to the segment at distance lg. Both angles are taken from the midpoint toward
    ''' opposite ends, so turning one by -90° and the other by +90° sends both end offsets to the
    ''' same side; parrallèledroite2 swaps the turns to give the other side.
    ''' </summary>
    Private Sub parrallèledroite1(ByVal X1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal lg As Single, ByRef dl As CadLine)
        Dim p1, p2 As CadPoint
        Dim x3v, y3v As Single
        Dim ang1, ang2 As Single
        x3v = (X1 + x2) / 2
        y3v = (y1 + y2) / 2
        ang1 = distancerayon(x3v, y3v, X1, y1, 0)
        ang2 = distancerayon(x3v, y3v, x2, y2, 0)
        trouvepointparrallèle1(X1, y1, ang1, lg, p1)
        trouvepointparrallèle2(x2, y2, ang2, lg, p2)
        dl.p1 = p1
        dl.p2 = p2

    End Sub

    Private Sub parrallèledroite2(ByVal X1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal lg As Single, ByRef dl As CadLine)
        Dim p1, p2 As CadPoint
        Dim x3v, y3v As Single
        Dim ang1, ang2 As Single
        x3v = (X1 + x2) / 2
        y3v = (y1 + y2) / 2
        ang1 = distancerayon(x3v, y3v, X1, y1, 0)
        ang2 = distancerayon(x3v, y3v, x2, y2, 0)

        trouvepointparrallèle2(X1, y1, ang1, lg, p1)
        trouvepointparrallèle1(x2, y2, ang2, lg, p2)
        dl.p1 = p1
        dl.p2 = p2
    End Sub

    ''' <summary>
    ''' Point at distance lg from (X1, y1) in the direction angle minus 90°, with angle in radians.
    ''' </summary>
    Private Sub trouvepointparrallèle1(ByVal X1 As Single, ByVal y1 As Single, ByVal angle As Single, ByVal lg As Single, ByRef dl As CadPoint)
        Dim ang, rayon, x2v, y2v, angletemp As Single
        ang = 90 * radians
        rayon = angle - ang
        angletemp = rayon
        x2v = X1 + lg * Math.Cos(angletemp)
        y2v = y1 + lg * Math.Sin(angletemp)
        dl.X = x2v
        dl.Y = y2v
    End Sub

    ''' <summary>
    ''' As trouvepointparrallèle1, but turning by +90°.
    ''' </summary>
    Private Sub trouvepointparrallèle2(ByVal X1 As Single, ByVal y1 As Single, ByVal angle As Single, ByVal lg As Single, ByRef dl As CadPoint)
        Dim ang, rayon, x2v, y2v, angletemp As Single
        ang = 90 * radians
        rayon = angle + ang
        angletemp = rayon
        x2v = X1 + lg * Math.Cos(angletemp)
        y2v = y1 + lg * Math.Sin(angletemp)
        dl.X = x2v
        dl.Y = y2v
    End Sub

    ''' <summary>
    ''' Draws a line parallel to (x1, y1)-(x2, y2) through a snapped version of the cursor point
    ''' (x3, y3), and writes the offset label at the cursor.
    ''' </summary>
    Friend Sub DESSINEparrallèle(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single)
        Dim Pt As CadPoint
        Dim dl1 As CadLine
        Dim angl, lg, x4, y4 As Single
        Dim ch As String
        ' Pt is the foot of the perpendicular from the cursor, so the offset is measured square to
        ' the reference line.
        Prenvoie(x1, y1, x2, y2, x3, y3, Pt)
        ' The offset and the direction are snapped: the distance is truncated to whole units and
        ' the angle is rounded to a multiple of 5°. Example: 12.68 at 47.3° gives 12
        ' at 45°, labelled "écart : 12"; 89.99° gives 90°.
        lg = Fix(Math.Round(distancepyta(Pt.X, Pt.Y, x3, y3), 2))
        angl = distancerayon(x3, y3, Pt.X, Pt.Y, 0)
        angl = angl * degrées
        angl = Fix(angl / 5 + 0.5) * 5
        angl = angl * radians
        ' The snapped point is rebuilt from Pt with the snapped length and angle, and parral_ligne
        ' builds the parallel through it.
        x4 = Pt.X + lg * Math.Cos(angl)
        y4 = Pt.Y + lg * Math.Sin(angl)
        ch = CStr(lg)
        ch = "écart : " & ch
        parral_ligne(x1, y1, x2, y2, x4, y4, dl1)
        dessinepb(Dessin_image, dl1.p1.X * zoom, dl1.p1.Y * zoom, dl1.p2.X * zoom, dl1.p2.Y * zoom, 0, 0, 1, 3, origine.Left, origine.Top)
        dessinepb(Dessin_image, x3 * zoom, y3 * zoom, 0, 0, 0, 0, 4, 3, origine.Left, origine.Top, ch)
    End Sub
    ''' <summary>
    ''' Same parallel as DESSINEparrallèle, but returned in dl instead of drawn. With roundval = 1
    ''' the offset and angle are snapped the same way; otherwise the line goes through (x3, y3)
    ''' unchanged.
    ''' </summary>
    Friend Sub renvoieparrallèle(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByRef dl As CadLine, Optional ByVal roundval As Short = 0)
        Dim Pt As CadPoint
        Dim lg, angl As Single
        Dim dl1 As CadLine
        Dim x4, y4 As Single
        Dim ch As String
        If roundval = 1 Then
            Prenvoie(x1, y1, x2, y2, x3, y3, Pt)
            lg = Fix(Math.Round(distancepyta(Pt.X, Pt.Y, x3, y3), 2))
            angl = distancerayon(x3, y3, Pt.X, Pt.Y, 0)
            angl = angl * degrées
            angl = Fix(angl / 5 + 0.5) * 5
            angl = angl * radians
            x4 = Pt.X + lg * Math.Cos(angl)
            y4 = Pt.Y + lg * Math.Sin(angl)
        Else
            x4 = x3
            y4 = y3
            lg = CSng(Math.Round(distancepyta(Pt.X, Pt.Y, x3, y3), 2))
        End If
        ch = CStr(lg)
        ch = "écart : " & ch
        parral_ligne(x1, y1, x2, y2, x4, y4, dl1)
        dl.p1.X = dl1.p1.X
        dl.p1.Y = dl1.p1.Y
        dl.p2.X = dl1.p2.X
        dl.p2.Y = dl1.p2.Y
    End Sub

    ''' <summary>
    ''' Snap helper: for each stored type 1 entity it tries both endpoints, intersecting D1 with a
    ''' vertical and a horizontal 100-unit reference line through each. The intersection nearest
    ''' D1.p2 goes to Selection.tempoaccrox/y and the endpoint it aligns with goes to
    ''' droiteaccrox/y; On Error Resume Next skips failing steps.
    ''' </summary>
    Friend Function approxipoint(ByVal D1 As CadLine) As CadPoint

        On Error Resume Next
        Dim i As Short

        ' When the type at index 1 is 0, the function leaves without touching the snap fields.
        If tableaudessin(1, 1) = 0 Then Exit Function

        Dim dl1 As CadLine
        Dim nst, dst As Single
        Dim Pt1, Pt2 As CadPoint

        ' Scans columns from index 0 until row 1 holds 0; only type 1 entries are tried, with
        ' their endpoints in rows 3-4 and 5-6.
        While tableaudessin(1, i) <> 0
            Select Case tableaudessin(1, i)
                Case 1
                    ' ligne
                    Pt1.X = tableaudessin(3, i)
                    Pt1.Y = tableaudessin(4, i)
                    dl1.p1.X = Pt1.X
                    dl1.p1.Y = Pt1.Y
                    dl1.p2.X = Pt1.X
                    dl1.p2.Y = Pt1.Y + 100
                    intersectionrenvoie(D1.p1.X, D1.p1.Y, D1.p2.X, D1.p2.Y, dl1.p1.X, dl1.p1.Y, dl1.p2.X, dl1.p2.Y, Pt2)
                    nst = Fix(Math.Round(distancepyta(D1.p2.X, D1.p2.Y, Pt2.X, Pt2.Y), 2))
                    ' And binds tighter than Or, so a candidate is kept if it is closer and
                    ' positive, or whenever dst is still 0. Distances are truncated before
                    ' comparing, so 3.9 counts as 3.
                    If nst < dst And nst > 0 Or dst = 0 Then dst = nst : Selection.tempoaccrox = Pt2.X : Selection.tempoaccroy = Pt2.Y : droiteaccrox = Pt1.X : droiteaccroy = Pt1.Y
                    dl1.p1.X = Pt1.X
                    dl1.p1.Y = Pt1.Y
                    dl1.p2.X = Pt1.X + 100
                    dl1.p2.Y = Pt1.Y
                    intersectionrenvoie(D1.p1.X, D1.p1.Y, D1.p2.X, D1.p2.Y, dl1.p1.X, dl1.p1.Y, dl1.p2.X, dl1.p2.Y, Pt2)
                    nst = Fix(Math.Round(distancepyta(D1.p2.X, D1.p2.Y, Pt2.X, Pt2.Y), 2))
                    If nst < dst And nst > 0 Or dst = 0 Then dst = nst : Selection.tempoaccrox = Pt2.X : Selection.tempoaccroy = Pt2.Y : droiteaccrox = Pt1.X : droiteaccroy = Pt1.Y

                    Pt1.X = tableaudessin(5, i)
                    Pt1.Y = tableaudessin(6, i)
                    dl1.p1.X = Pt1.X
                    dl1.p1.Y = Pt1.Y
                    dl1.p2.X = Pt1.X
                    dl1.p2.Y = Pt1.Y + 100
                    intersectionrenvoie(D1.p1.X, D1.p1.Y, D1.p2.X, D1.p2.Y, dl1.p1.X, dl1.p1.Y, dl1.p2.X, dl1.p2.Y, Pt2)
                    nst = Fix(Math.Round(distancepyta(D1.p2.X, D1.p2.Y, Pt2.X, Pt2.Y), 2))
                    If nst < dst And nst > 0 Or dst = 0 Then dst = nst : Selection.tempoaccrox = Pt2.X : Selection.tempoaccroy = Pt2.Y : droiteaccrox = Pt1.X : droiteaccroy = Pt1.Y
                    dl1.p1.X = Pt1.X
                    dl1.p1.Y = Pt1.Y
                    dl1.p2.X = Pt1.X + 100
                    dl1.p2.Y = Pt1.Y
                    intersectionrenvoie(D1.p1.X, D1.p1.Y, D1.p2.X, D1.p2.Y, dl1.p1.X, dl1.p1.Y, dl1.p2.X, dl1.p2.Y, Pt2)
                    nst = Fix(Math.Round(distancepyta(D1.p2.X, D1.p2.Y, Pt2.X, Pt2.Y), 2))
                    If nst < dst And nst > 0 Or dst = 0 Then dst = nst : Selection.tempoaccrox = Pt2.X : Selection.tempoaccroy = Pt2.Y : droiteaccrox = Pt1.X : droiteaccroy = Pt1.Y

            End Select
            i += 1
        End While
        ' Within 4 units, the accrotempo marker is centred on the snapped point in screen pixels,
        ' with y flipped against origine.Top. Example: x 10, zoom 2, origine.Left 100 and width 8
        ' give Left 116.
        If dst < 4 Then
            Dim dd, dd1 As Single
            dd = Math.Round(Selection.tempoaccrox, 2)
            dd1 = Math.Round(Selection.tempoaccroy, 2)
            accrotempo.Left = CInt(dd * zoom + origine.Left - accrotempo.Width / 2)
            accrotempo.Top = CInt(origine.Top - dd1 * zoom - accrotempo.Height / 2)
        End If

    End Function
#End Region
#End Region

End Class
