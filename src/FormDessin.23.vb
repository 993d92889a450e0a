' Builds two candidate circles of a chosen radius that touch either a picked circle and a picked
' line, or two picked circles, and stores them in fichiertangent with helper segments in
' EntityTangent. Both tangent routines read their picks and the radius from XYCORDO, the shared
' array that dessinetextegravure also overwrites when it feeds letter strokes to enregistre_type.
' Tool buttons and menu items read or reset the shared tool state outil and clickoutil. Free slots
' in tableaudessin and fichiercotation are found by reusing rows marked 255, which is how the
' selected dimension in cote_select is deleted or freed for re-placing. The Super_Edtion handlers
' convert mouse pixels to drawing units through origine and zoom, start a drag near the
' PoigneDeplace handle and, on release, move or re-centre the edited entity.
Imports System.Math

Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the two circles of radius r = XYCORDO(1, 1) that touch, from outside, the picked
    ''' circle (row XYCORDO(0, 1) of tableaudessin, centre in columns 3 and 4, radius R in column 5)
    ''' and the picked line (row XYCORDO(0, 2), ends in columns 3 to 6). It drops a perpendicular
    ''' from the circle's centre to the line, then places each candidate r from the line on the
    ''' circle's side and R + r from the centre.
    ''' </summary>
    Sub cercle2PR2()

        Dim agax1 As Short
        Dim n As Short = 0

        ' Any failing statement skips to the next one instead of raising, so a bad pick can leave
        ' partial values behind.
        On Error Resume Next

        DE_Selectionne()

        Dim tox1 As Double
        Dim toy1 As Double
        Dim tox2 As Double
        Dim toy2 As Double
        Dim ang1 As Single
        Dim ang2 As Single
        Dim x As Single
        Dim y As Single
        Dim dista As Single
        Dim ordo2 As Single
        Dim ac1, centre, pied As CadPoint
        Dim repport As Single
        Dim rc As Single
        Dim rc2 As Single
        Dim dist As Single
        Dim dist2 As Single
        Dim sommedis As Single
        Dim agl As Single
        Dim pagl As Single
        Dim valx As Single
        Dim valy As Single
        Dim ox As Single
        Dim oy As Single

        Dim ddd As New CadPoint

        ddd.X = tableaudessin(3, XYCORDO(0, 1))
        ddd.Y = tableaudessin(4, XYCORDO(0, 1))

        Dim d1 As New CadLine
        d1.p1.X = tableaudessin(3, XYCORDO(0, 2))
        d1.p1.Y = tableaudessin(4, XYCORDO(0, 2))
        d1.p2.X = tableaudessin(5, XYCORDO(0, 2))
        d1.p2.Y = tableaudessin(6, XYCORDO(0, 2))

        ' For a vertical line, the foot of the perpendicular from the centre is simply (line x,
        ' centre y). Setting n = 1 keeps the slope-and-intercept path below from running.
        If tableaudessin(3, XYCORDO(0, 2)) = tableaudessin(5, XYCORDO(0, 2)) Then

            ac1.X = tableaudessin(3, XYCORDO(0, 2))
            ac1.Y = ddd.Y

            n = 1

        End If

        ' For a horizontal line, the foot is (centre x, line y). If both ends coincide, this
        ' branch runs second and its ac1 wins. The repport set here is replaced by the Sqrt result
        ' below.
        If tableaudessin(4, XYCORDO(0, 2)) = tableaudessin(6, XYCORDO(0, 2)) Then

            ac1.X = ddd.X
            ac1.Y = tableaudessin(4, XYCORDO(0, 2))

            repport = tableaudessin(4, XYCORDO(0, 2)) - ddd.Y

            If repport < 0 Then repport = repport * -1

            n = 1

        End If

        If n = 0 Then

            ' General case: ang1 and dista from droiteperpen(d1, ddd) and ang2 and ordo2 from
            ' TROUVEAB on the line's ends are combined by TROUVECOORXYINTER into ac1. ac1 then
            ' plays the same role as the foot found in the two special cases.
            ang1 = droiteperpen(d1, ddd, 1)
            dista = droiteperpen(d1, ddd, 2)

            tox1 = tableaudessin(3, agax1)
            toy1 = tableaudessin(4, agax1)

            tox2 = tableaudessin(5, agax1)
            toy2 = tableaudessin(6, agax1)

            ang2 = TROUVEAB(d1.p1.X, d1.p1.Y, d1.p2.X, d1.p2.Y, 1)
            ordo2 = TROUVEAB(d1.p1.X, d1.p1.Y, d1.p2.X, d1.p2.Y, 2)

            ac1.X = TROUVECOORXYINTER(ang1, dista, ang2, ordo2, 2)
            ac1.Y = TROUVECOORXYINTER(ang1, dista, ang2, ordo2, 1)

        End If

        ' repport becomes the distance from the picked circle's centre to ac1.
        rc = ddd.X - ac1.X
        rc = rc * rc
        rc2 = ddd.Y - ac1.Y
        rc2 = rc2 * rc2

        repport = CSng(System.Math.Sqrt(rc + rc2))

        ' dist2 is the gap, along the perpendicular, between the circle's centre and a candidate
        ' centre sitting r from the line. dist = r + R is the centre-to-centre distance a tangent
        ' circle needs. Example: R = 3, r = 2 and repport = 5 give dist2 = 3, dist = 5, agl = 25
        ' and pagl = 9.
        dist2 = repport - XYCORDO(1, 1)

        dist = ((XYCORDO(1, 1)) + tableaudessin(5, XYCORDO(0, 1)))

        agl = dist * dist
        pagl = dist2 * dist2

        ' ox is the offset along the line from ac1 to the new centre: sqrt(25 - 9) = 4 in the
        ' example. If R + r is shorter than |repport - r|, there is no tangent circle, so the sub
        ' leaves before storing anything in fichiertangent.
        If agl - pagl < 0 Then Exit Sub

        ox = CSng(System.Math.Sqrt(agl - pagl))

        ' ang1 becomes the angle between the perpendicular (ac1 toward the centre) and the segment
        ' from ac1 to a candidate, a right angle minus atan(r / ox). In the example, atan(2 / 4)
        ' is about 26.57°, so ang1 is about 63.43°.
        ang1 = CSng(System.Math.Atan(XYCORDO(1, 1) / ox))

        ang1 = CSng((90 * radians) - ang1)

        valx = ox * ox
        valy = XYCORDO(1, 1) * XYCORDO(1, 1)

        ' sommedis is the distance from ac1 to each candidate: sqrt(16 + 4), about 4.47, in the
        ' example. Its share along the perpendicular, sommedis * cos(ang1), equals r, which keeps
        ' the candidate tangent to the line.
        sommedis = CSng(System.Math.Sqrt(valx + valy))

        valx = ddd.X - ac1.X
        valy = ddd.Y - ac1.Y

        ' ang2 is the direction from ac1 toward the circle's centre. The candidates go at ang2 +
        ' ang1 and ang2 - ang1, mirror images across the perpendicular.
        ang2 = agl2L((valx), (valy))

        pagl = ang2 + ang1

        valx = ac1.X + sommedis * Cos(pagl)
        valy = ac1.Y + sommedis * Sin(pagl)

        ' Row 0 gets the first candidate: type code 2 in column 1, the centre in columns 3 and 4
        ' and r in column 5. This is the same column layout this method reads from tableaudessin
        ' for the picked circle.
        fichiertangent(1, 0) = 2
        fichiertangent(3, 0) = valx
        fichiertangent(4, 0) = valy
        fichiertangent(5, 0) = XYCORDO(1, 1)
        ' As in cercle2PR1, EntityTangent(0, k) and EntityTangent(1, k) run from candidate k to
        ' its tangency point on the picked circle and to its foot on the picked line.
        EntityTangent(0, 0) = rayontangent(valx, valy, ddd.X, ddd.Y, dist)
        centre.X = valx : centre.Y = valy
        droiteperpenpoint(d1, centre, pied)
        EntityTangent(1, 0) = New CEntity(1) With {.X = valx, .Y = valy, .X1 = pied.X, .Y1 = pied.Y}

        ' The second candidate follows the same steps on the other side of the perpendicular and
        ' goes to row 1.
        pagl = ang2 - ang1

        valx = ac1.X + sommedis * Cos(pagl)
        valy = ac1.Y + sommedis * Sin(pagl)

        fichiertangent(1, 1) = 2
        fichiertangent(3, 1) = valx
        fichiertangent(4, 1) = valy
        fichiertangent(5, 1) = XYCORDO(1, 1)
        EntityTangent(0, 1) = rayontangent(valx, valy, ddd.X, ddd.Y, dist)
        centre.X = valx : centre.Y = valy
        droiteperpenpoint(d1, centre, pied)
        EntityTangent(1, 1) = New CEntity(1) With {.X = valx, .Y = valy, .X1 = pied.X, .Y1 = pied.Y}

    End Sub

    ''' <summary>
    ''' Finds the two circles of radius r = XYCORDO(1, 1) that touch both picked circles from
    ''' outside (rows XYCORDO(0, 1) and XYCORDO(0, 2) of tableaudessin). Each candidate lies R1 + r
    ''' from the first centre and R2 + r from the second, and the two are mirrored across the line
    ''' joining the centres.
    ''' </summary>
    Sub cercle2PR3()

        '1er point cercle '2eme point cercle
        Dim dx As Single
        Dim degre As Single
        Dim repport As Single
        Dim x As Single
        Dim y As Single
        Dim dista As Single
        Dim valx As Single
        Dim valy As Single
        Dim val3 As Single
        Dim ang As Single
        Dim pagl As Single

        On Error Resume Next

        DE_Selectionne()

        ' val3 is the distance between the two picked centres. The sign of this difference does
        ' not matter since it is squared; the direction below is taken from the first centre to
        ' the second.
        valx = (tableaudessin(3, XYCORDO(0, 1)) - tableaudessin(3, XYCORDO(0, 2)))
        valy = (tableaudessin(4, XYCORDO(0, 1)) - tableaudessin(4, XYCORDO(0, 2)))

        valx = valx * valx
        valy = valy * valy

        val3 = CSng(System.Math.Sqrt(valx + valy))

        ' dista = R1 + r and dx = R2 + r are the centre distances a tangent candidate needs; dx is
        ' a length here, not a coordinate step.
        dista = tableaudessin(5, XYCORDO(0, 1)) + XYCORDO(1, 1)
        dx = tableaudessin(5, XYCORDO(0, 2)) + XYCORDO(1, 1)

        ' For a point dista from the first centre to also be dx from the second, its angle off the
        ' line of centres is fixed by the triangle with sides dista, dx and val3. Example: first
        ' centre (0, 0), second (5, 0), sides 3, 4, 5 give cos = 0.6, about 53.13°, and candidates
        ' (1.8, 2.4) and (1.8, -2.4).
        repport = cercle2angle(dista, dx, val3)

        valx = tableaudessin(3, XYCORDO(0, 2)) - tableaudessin(3, XYCORDO(0, 1))
        valy = tableaudessin(4, XYCORDO(0, 2)) - tableaudessin(4, XYCORDO(0, 1))

        ' degre is the direction from the first centre to the second. Candidates go at degre +
        ' repport and degre - repport, dista from the first centre.
        degre = agl2L(valx, valy)

        ang = degre + repport

        x = tableaudessin(3, XYCORDO(0, 1)) + dista * Cos(ang)
        y = tableaudessin(4, XYCORDO(0, 1)) + dista * Sin(ang)

        fichiertangent(1, 0) = 2
        fichiertangent(3, 0) = x
        fichiertangent(4, 0) = y
        fichiertangent(5, 0) = XYCORDO(1, 1)
        ' As in cercle2PR1: from candidate k to its tangency points on the first and second circle.
        EntityTangent(0, 0) = rayontangent(x, y, tableaudessin(3, XYCORDO(0, 1)), tableaudessin(4, XYCORDO(0, 1)), dista)
        EntityTangent(1, 0) = rayontangent(x, y, tableaudessin(3, XYCORDO(0, 2)), tableaudessin(4, XYCORDO(0, 2)), dx)

        ang = degre - repport

        x = tableaudessin(3, XYCORDO(0, 1)) + dista * Cos(ang)
        y = tableaudessin(4, XYCORDO(0, 1)) + dista * Sin(ang)

        fichiertangent(1, 1) = 2
        fichiertangent(3, 1) = x
        fichiertangent(4, 1) = y
        fichiertangent(5, 1) = XYCORDO(1, 1)
        EntityTangent(0, 1) = rayontangent(x, y, tableaudessin(3, XYCORDO(0, 1)), tableaudessin(4, XYCORDO(0, 1)), dista)
        EntityTangent(1, 1) = rayontangent(x, y, tableaudessin(3, XYCORDO(0, 2)), tableaudessin(4, XYCORDO(0, 2)), dx)

    End Sub

    ''' <summary>
    ''' Segment from the candidate centre (x, y) to its tangency point with the circle of centre
    ''' (cx, cy) lying d away: XYCORDO(1, 1) along the way from (x, y) to (cx, cy).
    ''' </summary>
    Private Function rayontangent(ByVal x As Single, ByVal y As Single, ByVal cx As Single, ByVal cy As Single, ByVal d As Single) As CEntity
        ' d is the centre-to-centre distance R + r, so stepping r / d of the way toward (cx, cy)
        ' ends exactly on that circle. Example: r = 2 and d = 5 go 40% of the way.
        Return New CEntity(1) With {.X = x, .Y = y, .X1 = x + (cx - x) * XYCORDO(1, 1) / d, .Y1 = y + (cy - y) * XYCORDO(1, 1) / d}
    End Function

    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click

        ' Acts only while tool 36 is active after one click, and does nothing otherwise.
        ' Preserve_Tableau runs before ResaeuR_pro; afterwards the panel closes and outil and
        ' clickoutil return to 0, leaving no tool active.
        If outil = 36 And clickoutil = 1 Then

            Preserve_Tableau()

            ' Copies of the values: ResaeuR_pro counts its ByRef nx and ny down.
            Me.ResaeuR_pro(CShort(Nxr.Value), CShort(Nyr.Value), CSng(EXR.Value), CSng(EYR.Value))

            RectPanel.Visible = False

            outil = 0
            clickoutil = 0

        End If

    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click

        end_outil()

    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click

        end_outil()

    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        end_outil()

    End Sub

    Private Sub Button5_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click

        end_outil()

    End Sub

    Private Sub Button6_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click

        ' Same pattern as Button8_Click, for tool 37 and RPanel.
        If outil = 37 And clickoutil = 1 Then

            Preserve_Tableau()

            ' Copies of the values: ResaeuP_pro turns its ByRef angle into radians.
            Me.ResaeuP_pro(CShort(Nle.Value), CSng(AP.Value))

            RPanel.Visible = False

            outil = 0
            clickoutil = 0

        End If

    End Sub

    ''' <summary>
    ''' Show opens the form modelessly with this form passed to its constructor, so the call returns
    ''' at once.
    ''' </summary>
    Sub cuberapidecall()

        Dim p As New cubagevite(Me)
        p.Show()

    End Sub

    Sub toilerapidecall()

        Dim p As New toilevite(Me)
        p.Show()

    End Sub

    Sub imprimedoc()

        ' fichierimprime(4) = 1 selects landscape; any other value gives portrait.
        If fichierimprime(4) = 1 Then
            Dessin_imprime.DefaultPageSettings.Landscape = True

        Else
            Dessin_imprime.DefaultPageSettings.Landscape = False

        End If

        ' PageSettings margins are in hundredths of an inch, so left and top are one inch and
        ' right and bottom are zero.
        Dessin_imprime.DefaultPageSettings.Margins.Left = 100
        Dessin_imprime.DefaultPageSettings.Margins.Top = 100
        Dessin_imprime.DefaultPageSettings.Margins.Right = 0
        Dessin_imprime.DefaultPageSettings.Margins.Bottom = 0

        ' The preview opens modally and maximized, so this method returns only when it closes.
        Previewdessin.Document = Dessin_imprime

        Previewdessin.WindowState = FormWindowState.Maximized
        Previewdessin.ShowDialog()

    End Sub

    ''' <summary>
    ''' Returns a row for a new entity in tableaudessin, as an Object holding a Short. It walks row
    ''' 1 from index 0 up to the first 0 type code, remembering the last row marked 255. Example:
    ''' codes 1, 255, 2, 255, 0 return 3, while codes 1, 2, 0 return 2. Row 1 must hold a 0 before
    ''' the array's end for the loop to stop.
    ''' </summary>
    Private Function renvoielibrea()

        Dim abc As Short
        Dim abc1 As Short

        abc = 0
        abc1 = -1

        Do Until tableaudessin(1, abc) = 0

            If tableaudessin(1, abc) = 255 Then abc1 = abc

            abc = abc + 1

        Loop

        If abc1 <> -1 Then
            Return (abc1)
        Else
            Return (abc)

        End If

    End Function

    ''' <summary>
    ''' Same search over fichiercotation. Rows freed by MenuItem7_Click and cotation_déplacer_change
    ''' carry 255 in row 1 and so get reused before the table grows.
    ''' </summary>
    Private Function renvoielibrecot()

        Dim abc As Short
        Dim abc1 As Short

        abc = 0
        abc1 = -1

        Do Until fichiercotation(1, abc) = 0

            If fichiercotation(1, abc) = 255 Then abc1 = abc

            abc = abc + 1

        Loop

        If abc1 <> -1 Then
            Return (abc1)
        Else
            Return (abc)

        End If

    End Function

    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll

        ' The scroll value becomes the pixel position of the drawing origin. The mouse handlers
        ' below subtract it before dividing by zoom, so scrolling shifts everything drawn.
        origine.Left = HScrollBar1.Value
        Dessin_image.Refresh()

    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll

        origine.Top = VScrollBar1.Value
        Dessin_image.Refresh()

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel9.Click

        end_outil()

        ' outil is set after end_outil, so 38 is the value left whatever end_outil resets.
        outil = 38
        Panelchangecotation.Visible = False

    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click

        ' Setting Textcota.Text also fires Textcota_TextChanged, which writes the same text back
        ' to column 6 and repaints.
        Textcota.Text = textcotation(cote_select, 6)

        Panelchangecotation.Visible = True

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValid10.Click, Button10.Click

        textcotation(cote_select, 6) = Textcota.Text

        Panelchangecotation.Visible = False

    End Sub

    Private Sub Textcota_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Textcota.TextChanged

        ' Each edit is stored and repainted at once, so the drawing previews the text. Closing the
        ' panel with ButtonCancel9 therefore keeps what was typed.
        textcotation(cote_select, 6) = Textcota.Text

        Dessin_image.Refresh()

    End Sub

    ''' <summary>
    ''' Puts the selected dimension back into placement mode. It copies the points its type keeps
    ''' into cotfonc, presets cotn and clickoutil as if those clicks were already made, and frees
    ''' the slot with 255 and zeros so renvoielibrecot can reuse it. The tests are separate Ifs, but
    ''' each branch sets the type to 255, so at most one runs. Expects cote_select to index a row.
    ''' </summary>
    Sub cotation_déplacer_change()

        If fichiercotation(1, cote_select) = 1 Or fichiercotation(1, cote_select) = 2 Or fichiercotation(1, cote_select) = 3 Then

            outil = 38
            cotn(0) = 1
            cotn(1) = 1
            cotn(2) = 0
            clickoutil = 2

            ' Types 1 to 3 keep two points, columns 3-4 and 5-6, and resume at click 2.
            cotfonc(0, 1) = fichiercotation(3, cote_select)
            cotfonc(0, 2) = fichiercotation(4, cote_select)
            cotfonc(1, 1) = fichiercotation(5, cote_select)
            cotfonc(1, 2) = fichiercotation(6, cote_select)

            fichiercotation(1, cote_select) = 255
            fichiercotation(2, cote_select) = 0
            fichiercotation(3, cote_select) = 0
            fichiercotation(4, cote_select) = 0
            fichiercotation(5, cote_select) = 0
            fichiercotation(6, cote_select) = 0
            fichiercotation(7, cote_select) = 0
            fichiercotation(8, cote_select) = 0
            fichiercotation(9, cote_select) = 0
            fichiercotation(10, cote_select) = 0

            fichiercotation(11, cote_select) = 0

            textcotation(cote_select, 6) = ""

        End If

        If fichiercotation(1, cote_select) = 4 Then

            outil = 38

            cotn(0) = 2
            cotn(1) = 0
            cotn(2) = 0

            clickoutil = 1

            ' Type 4 keeps only column 6, also copied to PXYcotation(6), and resumes at click 1.
            cotfonc(0, 1) = fichiercotation(6, cote_select)
            PXYcotation(6) = cotfonc(0, 1)

            fichiercotation(1, cote_select) = 255
            fichiercotation(2, cote_select) = 0
            fichiercotation(3, cote_select) = 0
            fichiercotation(4, cote_select) = 0
            fichiercotation(5, cote_select) = 0
            fichiercotation(6, cote_select) = 0
            fichiercotation(7, cote_select) = 0
            fichiercotation(8, cote_select) = 0
            fichiercotation(9, cote_select) = 0
            fichiercotation(10, cote_select) = 0
            fichiercotation(11, cote_select) = 0

            textcotation(cote_select, 6) = ""

        End If

        If fichiercotation(1, cote_select) = 5 Then

            outil = 38

            cotn(0) = 2
            cotn(1) = 2
            cotn(2) = 0
            clickoutil = 2

            ' Type 5 keeps columns 8 and 11 and resumes at click 2.
            cotfonc(0, 1) = fichiercotation(8, cote_select)
            cotfonc(1, 1) = fichiercotation(11, cote_select)

            fichiercotation(1, cote_select) = 255
            fichiercotation(2, cote_select) = 0
            fichiercotation(3, cote_select) = 0
            fichiercotation(4, cote_select) = 0
            fichiercotation(5, cote_select) = 0
            fichiercotation(6, cote_select) = 0
            fichiercotation(7, cote_select) = 0
            fichiercotation(8, cote_select) = 0
            fichiercotation(9, cote_select) = 0
            fichiercotation(10, cote_select) = 0
            fichiercotation(11, cote_select) = 0

            textcotation(cote_select, 6) = ""

        End If

        If fichiercotation(1, cote_select) = 6 Then

            ' Type 6 switches to tool 40 with no click made. Its text and column 11 go into
            ' TextBox4 and TextBox3, and unlike the other branches it leaves textcotation as is.
            outil = 40
            clickoutil = 0

            TextBox4.Text = textcotation(cote_select, 6)
            TextBox3.Text = fichiercotation(11, cote_select)

            fichiercotation(1, cote_select) = 255
            fichiercotation(2, cote_select) = 0
            fichiercotation(3, cote_select) = 0
            fichiercotation(4, cote_select) = 0
            fichiercotation(5, cote_select) = 0
            fichiercotation(6, cote_select) = 0
            fichiercotation(7, cote_select) = 0
            fichiercotation(8, cote_select) = 0
            fichiercotation(9, cote_select) = 0
            fichiercotation(10, cote_select) = 0
            fichiercotation(11, cote_select) = 0


        End If

        Dessin_image.Refresh()

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem6.Click

        cotation_déplacer_change()

    End Sub

    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem7.Click

        ' Deletes the selected dimension the same way the placement code frees it: type 255,
        ' columns 2 to 11 zeroed, text emptied. cote_select then becomes -1, so no dimension stays
        ' selected; nothing is repainted here.
        fichiercotation(1, cote_select) = 255
        fichiercotation(2, cote_select) = 0
        fichiercotation(3, cote_select) = 0
        fichiercotation(4, cote_select) = 0
        fichiercotation(5, cote_select) = 0
        fichiercotation(6, cote_select) = 0
        fichiercotation(7, cote_select) = 0
        fichiercotation(8, cote_select) = 0
        fichiercotation(9, cote_select) = 0
        fichiercotation(10, cote_select) = 0
        fichiercotation(11, cote_select) = 0

        textcotation(cote_select, 6) = ""

        cote_select = -1

    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click

        ' Runs only in tool 11, which projoption_Click selects, after at least two clicks. The
        ' picks gathered in XYCORDO go to génèretaraudageseul; clickoutil returns to 0 while outil
        ' stays 11, so the next picks start a new run.
        If outil = 11 And clickoutil >= 2 Then

            génèretaraudageseul(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(2, 1), XYCORDO(2, 2), XYCORDO(3, 1), XYCORDO(3, 2))

            clickoutil = 0

        End If

    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click

        ' Only tool 4 switches to 5; any other tool is left as is.
        If outil = 4 Then

            outil = 5

        End If

    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel11.Click

        end_outil()

    End Sub

    Private Sub projoption_Click(ByVal sender As Object, ByVal e As EventArgs) Handles projoption.Click

        outil = 11
        clickoutil = 0

    End Sub

    ''' <summary>
    ''' Emits the strokes of one letter: for each stroke it fills XYCORDO and calls enregistre_type,
    ''' code 3 after five values and code 1 after four. Every stroke passes through the same shared
    ''' array, so each group is registered before the next one overwrites it, and earlier picks in
    ''' XYCORDO are lost. Only "a", "b", "c" and "d" have cases; any other string adds nothing.
    ''' </summary>
    Friend Sub dessinetextegravure(ByVal xg As Single, ByVal yg As Single, ByVal s As String)

        Dim c As String
        Dim ret As Short

        c = s

        Select Case c

            Case "a"

                XYCORDO(0, 1) = 2.5
                XYCORDO(0, 2) = 2.5
                XYCORDO(1, 1) = 2.5
                XYCORDO(1, 2) = 36.87
                XYCORDO(2, 1) = 286.26
                enregistre_type(3, 0, 0)

                XYCORDO(0, 1) = 5.75
                XYCORDO(0, 2) = 1.25
                XYCORDO(1, 1) = 1.27
                XYCORDO(1, 2) = -191.31
                XYCORDO(2, 1) = -50
                enregistre_type(3, 0, 0)

                XYCORDO(0, 1) = 4.5
                XYCORDO(0, 2) = 1.0
                XYCORDO(1, 1) = 4.5
                XYCORDO(1, 2) = 4.0
                enregistre_type(1, 0, 0)

            Case "b"

                XYCORDO(0, 1) = 2.5
                XYCORDO(0, 2) = 2.5
                XYCORDO(1, 1) = 2.5
                XYCORDO(1, 2) = 143.13
                XYCORDO(2, 1) = -286.26
                enregistre_type(3, 0, 0)

                XYCORDO(0, 1) = -0.64
                XYCORDO(0, 2) = 0.95
                XYCORDO(1, 1) = 1.15
                XYCORDO(1, 2) = -2.64
                XYCORDO(2, 1) = 58.41
                enregistre_type(3, 0, 0)

                XYCORDO(0, 1) = 0.5
                XYCORDO(0, 2) = 1
                XYCORDO(1, 1) = 0.5
                XYCORDO(1, 2) = 9
                enregistre_type(1, 0, 0)

            Case "c"

                XYCORDO(0, 1) = 2.5
                XYCORDO(0, 2) = 2.5
                XYCORDO(1, 1) = 2.5
                XYCORDO(1, 2) = 53.13
                XYCORDO(2, 1) = 253.74
                enregistre_type(3, 0, 0)

                XYCORDO(0, 1) = -0.64
                XYCORDO(0, 2) = 0.95
                XYCORDO(1, 1) = 1.15
                XYCORDO(1, 2) = -2.64
                XYCORDO(2, 1) = 58.41
                enregistre_type(3, 0, 0)

            Case "d"

                XYCORDO(0, 1) = 2.5
                XYCORDO(0, 2) = 2.5
                XYCORDO(1, 1) = 2.5
                XYCORDO(1, 2) = 53.13
                XYCORDO(2, 1) = 253.74
                enregistre_type(3, 0, 0)

                XYCORDO(0, 1) = -0.64
                XYCORDO(0, 2) = 0.95
                XYCORDO(1, 1) = 1.15
                XYCORDO(1, 2) = -2.64
                XYCORDO(2, 1) = 58.41
                enregistre_type(3, 0, 0)

                XYCORDO(0, 1) = 4.0
                XYCORDO(0, 2) = 0.5
                XYCORDO(1, 1) = 4.0
                XYCORDO(1, 2) = 9.0
                enregistre_type(1, 0, 0)

                XYCORDO(0, 1) = 4.84
                XYCORDO(0, 2) = 0.95
                XYCORDO(1, 1) = 0.95
                XYCORDO(1, 2) = -80.55
                XYCORDO(2, 1) = 72.0
                enregistre_type(3, 0, 0)


        End Select

    End Sub

    Private Sub MenuItem12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem12.Click

        ' Each of MenuItem12 to MenuItem26 sets the same two fields to a fixed pair, the second
        ' value always below the first. Nothing is redrawn.
        Mdimensiongrand = 3
        Mdimensionpetit = 2.5

    End Sub

    Private Sub MenuItem13_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem13.Click

        Mdimensiongrand = 4
        Mdimensionpetit = 3.3

    End Sub

    Private Sub MenuItem14_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem14.Click

        Mdimensiongrand = 5
        Mdimensionpetit = 4.2

    End Sub

    Private Sub MenuItem15_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem15.Click

        Mdimensiongrand = 6
        Mdimensionpetit = 5

    End Sub

    Private Sub MenuItem16_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem16.Click

        Mdimensiongrand = 8
        Mdimensionpetit = 6.75

    End Sub

    Private Sub MenuItem17_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem17.Click

        Mdimensiongrand = 10
        Mdimensionpetit = 8.5

    End Sub

    Private Sub MenuItem18_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem18.Click

        Mdimensiongrand = 12
        Mdimensionpetit = 10.25

    End Sub

    Private Sub MenuItem19_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem19.Click

        Mdimensiongrand = 14
        Mdimensionpetit = 12

    End Sub

    Private Sub MenuItem20_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem20.Click

        Mdimensiongrand = 16
        Mdimensionpetit = 14

    End Sub

    Private Sub MenuItem21_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem21.Click

        Mdimensiongrand = 18
        Mdimensionpetit = 15.5

    End Sub

    Private Sub MenuItem22_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem22.Click

        Mdimensiongrand = 20
        Mdimensionpetit = 17.5

    End Sub

    Private Sub MenuItem23_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem23.Click

        Mdimensiongrand = 22
        Mdimensionpetit = 19.5

    End Sub


    Private Sub MenuItem24_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem24.Click

        Mdimensiongrand = 24
        Mdimensionpetit = 21

    End Sub

    Private Sub MenuItem25_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem25.Click

        Mdimensiongrand = 27
        Mdimensionpetit = 24

    End Sub

    Private Sub MenuItem26_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem26.Click

        Mdimensiongrand = 30
        Mdimensionpetit = 27

    End Sub

    Private Sub EditObjetLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditObjetLabel.Click

        ' Height 30 is the collapsed state. A click expands the panel to 310 and shows its two
        ' buttons; otherwise it collapses the panel and returns focus to TextBoxCommand.
        If EditObjet.Height = 30 Then


            EditObjet.Height = 310
            EditApplique.Visible = True
            BtnDuplique.Visible = True

        Else

            EditObjet.Height = 30
            EditApplique.Visible = False
            BtnDuplique.Visible = False

            TextBoxCommand.Focus()

        End If

        ' Keeps the panel's bottom edge just above the horizontal scrollbar at the foot of
        ' Dessin_image, so expanding grows the panel upward.
        EditObjet.Top = Dessin_image.Top + Dessin_image.Height - HScrollBar1.Height - EditObjet.Height

    End Sub

    ''' <summary>
    ''' Starts a drag only when the left button goes down within 4 pixels of the PoigneDeplace
    ''' handle, i.e. 4 / zoom drawing units (with zoom 2 the box is ±2 units). SuperEdition = -1
    ''' means nothing is being edited.
    ''' </summary>
    Private Sub Super_Edtion_MouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)

        With Me

            If e.Button = MouseButtons.Left Then

                If .SuperEdition = -1 Then Exit Sub

                Dim xg As Single
                Dim yg As Single

                ' Converts pixels to drawing units: x is measured from the origin's left, and y is
                ' inverted because drawing y grows upward while screen y grows downward.
                xg = (e.X - origine.Left) / zoom
                yg = (origine.Top - e.Y) / zoom

                If .SuperEdition = -1 Then Exit Sub

                If xg > .PoigneDeplace.X - 4 / zoom And xg < .PoigneDeplace.X + 4 / zoom And yg > .PoigneDeplace.Y - 4 / zoom And yg < .PoigneDeplace.Y + 4 / zoom Then

                    ActionSuperEdition = 1

                End If

            End If

        End With

    End Sub

    Private Sub Super_Edtion_MouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)

        With Me

            If e.Button <> MouseButtons.Left Then Exit Sub

            If .SuperEdition = -1 Then Exit Sub

            Dim xg As Single
            Dim yg As Single
            Dim orig As PointF

            xg = (e.X - origine.Left) / zoom
            yg = (origine.Top - e.Y) / zoom

            ' While FormP's first toolbar button is pushed and the pointer is inside the
            ' accrocherond control, the snapped point accrox, accroy replaces the raw position.
            If FormP.ToolBar1.Buttons.Item(0).Pushed = True And e.X > .accrocherond.Left And e.X < .accrocherond.Left + .accrocherond.Width And e.Y > .accrocherond.Top And e.Y < .accrocherond.Top + .accrocherond.Height Then

                xg = accrox
                yg = accroy

            End If

            ' orig is the move from the handle to the drop point. Example: handle (10, 10) and
            ' drop (12, 7) give (2, -3).
            orig.X = xg - PoigneDeplace.X
            orig.Y = yg - PoigneDeplace.Y

            If ActionSuperEdition = 1 Then

                Dim n As Single = tableaudessin(1, .SuperEdition)

                ' Type 1 shifts all three stored points (columns 3-4, 5-6 and 7-8) by orig, while
                ' types 2 and 3 put their centre (columns 3-4) on the drop point. Other types are
                ' left unchanged, and ChargeEditZone reloads only for these three.
                If n = 1 Then

                    tableaudessin(3, .SuperEdition) = tableaudessin(3, .SuperEdition) + orig.X
                    tableaudessin(4, .SuperEdition) = tableaudessin(4, .SuperEdition) + orig.Y
                    tableaudessin(5, .SuperEdition) = tableaudessin(5, .SuperEdition) + orig.X
                    tableaudessin(6, .SuperEdition) = tableaudessin(6, .SuperEdition) + orig.Y
                    tableaudessin(7, .SuperEdition) = tableaudessin(7, .SuperEdition) + orig.X
                    tableaudessin(8, .SuperEdition) = tableaudessin(8, .SuperEdition) + orig.Y

                    Call ChargeEditZone(.SuperEdition)

                ElseIf n = 2 Or n = 3 Then

                    .tableaudessin(3, .SuperEdition) = xg
                    .tableaudessin(4, .SuperEdition) = yg

                    Call ChargeEditZone(.SuperEdition)

                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' During a drag this only records the pointer's drawing position in Decalage; tableaudessin
    ''' changes on mouse-up.
    ''' </summary>
    Private Sub Super_Edtion_MouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)

        With Me

            If .SuperEdition = -1 Then Exit Sub

            Dim xg As Single
            Dim yg As Single
            xg = (e.X - origine.Left) / zoom
            yg = (origine.Top - e.Y) / zoom

            If ActionSuperEdition <> 1 Then Exit Sub

            Decalage.X = xg
            Decalage.Y = yg

        End With

    End Sub

End Class
