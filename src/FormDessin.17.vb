' Turns two picked points and a cursor point into an arc record, handles Escape and font edits on
' the value and annotation inputs, and previews projection and tangent constructions while the
' cursor hovers over entities. The two arc builders read the endpoints from rows 0 and 1 of
' XYCORDO and derive a centre, radius, start angle and sweep. They then overwrite XYCORDO with
' those values and call enregistre_type(3, 0, 0), so the array must hold endpoints on entry and
' holds arc parameters afterwards. The hover routine reads the hit entity's row in tableaudessin,
' draws a preview with dessinepb and leaves its result in memfonction. The Escape handlers share
' one reset sequence for outil, clickoutil, the snap marker and the selection.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.Drawing.Printing

Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form





    ''' <summary>
    ''' Builds an arc from the two endpoints in XYCORDO and the cursor, snapping both radius
    ''' estimates down to a multiple of 0.5. x1 and y1 feed only the first estimate; the three-point
    ''' radius and every helper call after it use pmove instead. genereArcPrecisParDeuxPoint runs
    ''' the same sequence without snapping.
    ''' </summary>
    Friend Sub genereArcParDeuxPoint(ByVal x1 As Single, ByVal y1 As Single)

        Dim p1, p2, p0, pint As CadPoint
        Dim RayonM, rayonC As Single
        Dim xx1, yy1 As Single
        Dim angle1, startangle, endangle, sweepangle As Single
        Dim startpointstr, direction As String
        ' p2 is the chord midpoint, and its distance to (x1, y1) is the first radius estimate.
        p2.X = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
        p2.Y = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2

        formok = Me

        RayonM = distancepyta(p2.X, p2.Y, x1, y1)
        ' Dividing by 0.5, truncating with Fix and multiplying back snaps the distance down to a
        ' 0.5 step: 3.74 becomes 7.48, then 7, then 3.5.
        RayonM = RayonM / 0.5
        RayonM = Fix(RayonM)
        RayonM = RayonM * 0.5
        ' The three-point radius from both endpoints and pmove is snapped the same way.
        rayonC = rayontroispoints(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pmove.X, pmove.Y)
        rayonC = rayonC / 0.5
        rayonC = Fix(rayonC)
        rayonC = rayonC * 0.5

        pint = renvoiepointavec2pet1rayon(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pmove.X, pmove.Y, RayonM, rayonC)

        p0.X = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
        p0.Y = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2

        ' RayonM is replaced by the helper's radius before the code string is requested, so
        ' renvoiecodeavec2pet1rayon receives that returned radius rather than the snapped
        ' estimate.
        RayonM = renvoierayonavec2pet1rayon(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pmove.X, pmove.Y, RayonM, rayonC)
        startpointstr = renvoiecodeavec2pet1rayon(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pmove.X, pmove.Y, RayonM, rayonC)

        ' The centre p1 is the centre of the circle through both endpoints and pint.
        p1 = centretroispoints(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pint.X, pint.Y)
        ' distancerayon with a last argument of 0 gives an endpoint's angle about the centre.
        ' Multiplying by -1 and degrées flips its sign and scales it, and the 360 offsets that
        ' follow show the result is handled in degrees.
        startangle = distancerayon(XYCORDO(0, 1), XYCORDO(0, 2), p1.X, p1.Y, 0)
        startangle = startangle * -1 * degrées
        endangle = distancerayon(XYCORDO(1, 1), XYCORDO(1, 2), p1.X, p1.Y, 0)
        endangle = endangle * -1 * degrées
        ' angle1 is start minus end, so angle1 * -1 is the raw end-minus-start difference;
        ' sweepangle and yy1 are that same difference shifted by +360 and -360. Example: start 30
        ' and end 100 give angle1 -70, sweepangle 430 and yy1 -290.
        angle1 = startangle - endangle

        sweepangle = endangle - startangle + 360
        yy1 = endangle - startangle - 360

        ' These suffixes record the sign of end minus start: A when end exceeds start, E when end
        ' is below it, and neither when they are equal. In the example above, 430 > 360 adds A.
        If sweepangle > 360 Then startpointstr = startpointstr & "A"

        If yy1 < -360 Then startpointstr = startpointstr & "E"

        ' direction gets Z, X, Y or W for four endpoint orderings; the remaining orderings add C,
        ' V or H to the code instead, and V and H are both added only when the endpoints coincide.
        direction = ""

        If XYCORDO(0, 1) > XYCORDO(1, 1) And XYCORDO(0, 2) > XYCORDO(1, 2) Then direction = direction & "Z"
        If XYCORDO(0, 1) > XYCORDO(1, 1) And XYCORDO(0, 2) < XYCORDO(1, 2) Then direction = direction & "X"
        If XYCORDO(0, 1) < XYCORDO(1, 1) And XYCORDO(0, 2) < XYCORDO(1, 2) Then direction = direction & "Y"
        If XYCORDO(0, 1) > XYCORDO(1, 1) And XYCORDO(0, 2) = XYCORDO(1, 2) Then direction = direction & "W"
        If XYCORDO(0, 1) < XYCORDO(1, 1) And XYCORDO(0, 2) > XYCORDO(1, 2) Then startpointstr = startpointstr & "C"
        If XYCORDO(0, 1) = XYCORDO(1, 1) Then startpointstr = startpointstr & "V"
        If XYCORDO(0, 2) = XYCORDO(1, 2) Then startpointstr = startpointstr & "H"


        ' Each code selects sweepangle, yy1, angle1 * -1 or angle1, so every sweep is the
        ' end-minus-start difference, its negative, or the difference moved by 360. A code not
        ' listed leaves xx1 at its default of 0, and a sweep of 0 is stored.
        Select Case startpointstr

            Case "1358EC", "2357EC"
                ' ok
                xx1 = sweepangle
            Case "1358AC"
                xx1 = angle1 * -1
            Case "1358A", "2357A"
                'ok 
                xx1 = yy1
            Case "1358E"
                'ok
                xx1 = angle1 * -1

            Case "1458EC"
                xx1 = angle1 * -1
            Case "1458AC"
                'longueur toujour vrai
                xx1 = yy1

            Case "2457EC"
                xx1 = angle1 * -1
            Case "1368E"
                'longueur pas tjrs vrai
                xx1 = sweepangle
            Case "1368A"
                xx1 = angle1 * -1
            Case "2367A"
                'tjr vrai
                xx1 = angle1 * -1

            Case "1458A"
                xx1 = yy1

            Case "2457E", "1458E"
                xx1 = angle1 * -1

            Case "1468A"

                ' Only direction Y, where the first endpoint has both the smaller X and the
                ' smaller Y, takes the -360 variant for this code.
                If direction = "Y" Then
                    'tjr vrai

                    xx1 = yy1

                Else

                    xx1 = angle1 * -1

                End If

            Case "2467A"

                'toujour vrai
                xx1 = yy1

            Case "2467E"
                xx1 = angle1

            Case "1468E"
                If direction = "Y" Then

                    xx1 = angle1 * -1
                Else
                    xx1 = sweepangle

                End If

                'gestion des vecteurs

            Case "1458EH"

                xx1 = angle1 * -1

            Case "1458AH"

                xx1 = yy1

            Case "1358AH"

                ' Direction W, where the first endpoint has the larger X on the same Y, reverses
                ' which variant the two H codes use.
                If direction = "W" Then xx1 = yy1 Else xx1 = angle1 * -1

            Case "1358EH"

                If direction = "W" Then xx1 = angle1 * -1 Else xx1 = sweepangle
            Case "1468EV", "1368EH"

                xx1 = sweepangle
            Case "1458EV", "1368AV", "1368AH"

                xx1 = angle1 * -1
            Case "1468AV"

                xx1 = yy1
        End Select

        ' XYCORDO is overwritten only here, after every test above has read the original
        ' endpoints. Row 0 becomes the centre, (1,1) the radius, (1,2) the start angle and (2,1)
        ' the sweep.
        XYCORDO(0, 1) = p1.X
        XYCORDO(0, 2) = p1.Y
        XYCORDO(1, 1) = RayonM

        ' A single +360 moves a negative start angle into the positive range: -45 becomes 315.
        If startangle < 0 Then

            startangle = 360 + startangle

        End If
        XYCORDO(1, 2) = startangle

        XYCORDO(2, 1) = xx1

        ' The record is written with type 3 only once XYCORDO holds the arc parameters.
        enregistre_type(3, 0, 0)

    End Sub

    ''' <summary>
    ''' Same construction as genereArcParDeuxPoint, but without 0.5 snapping, with (x1, y1) used for
    ''' the three-point radius and helper calls in place of pmove, and without setting formok. Only
    ''' code 1368E maps to a different sweep.
    ''' </summary>
    Friend Sub genereArcPrecisParDeuxPoint(ByVal x1 As Single, ByVal y1 As Single)

        Dim p1, p2, p0, pint As CadPoint
        Dim RayonM, rayonC As Single
        Dim startangle, angle1, endangle, xx1, yy1, sweepangle As Single
        Dim startpointstr, direction As String

        p2.X = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
        p2.Y = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2

        RayonM = distancepyta(p2.X, p2.Y, x1, y1)
        rayonC = rayontroispoints(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), x1, y1)
        pint = renvoiepointavec2pet1rayon(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), x1, y1, RayonM, rayonC)
        p0.X = (XYCORDO(0, 1) + XYCORDO(1, 1)) / 2
        p0.Y = (XYCORDO(0, 2) + XYCORDO(1, 2)) / 2
        RayonM = renvoierayonavec2pet1rayon(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), x1, y1, RayonM, rayonC)
        startpointstr = renvoiecodeavec2pet1rayon(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), x1, y1, RayonM, rayonC)
        p1 = centretroispoints(XYCORDO(0, 1), XYCORDO(0, 2), XYCORDO(1, 1), XYCORDO(1, 2), pint.X, pint.Y)
        startangle = distancerayon(XYCORDO(0, 1), XYCORDO(0, 2), p1.X, p1.Y, 0)
        startangle = startangle * -1 * degrées
        endangle = distancerayon(XYCORDO(1, 1), XYCORDO(1, 2), p1.X, p1.Y, 0)
        endangle = endangle * -1 * degrées
        angle1 = startangle - endangle
        sweepangle = endangle - startangle + 360
        yy1 = endangle - startangle - 360

        If sweepangle > 360 Then startpointstr = startpointstr & "A"

        If yy1 < -360 Then startpointstr = startpointstr & "E"

        direction = ""

        If XYCORDO(0, 1) > XYCORDO(1, 1) And XYCORDO(0, 2) > XYCORDO(1, 2) Then direction = direction & "Z"
        If XYCORDO(0, 1) > XYCORDO(1, 1) And XYCORDO(0, 2) < XYCORDO(1, 2) Then direction = direction & "X"
        If XYCORDO(0, 1) < XYCORDO(1, 1) And XYCORDO(0, 2) < XYCORDO(1, 2) Then direction = direction & "Y"
        If XYCORDO(0, 1) > XYCORDO(1, 1) And XYCORDO(0, 2) = XYCORDO(1, 2) Then direction = direction & "W"
        If XYCORDO(0, 1) < XYCORDO(1, 1) And XYCORDO(0, 2) > XYCORDO(1, 2) Then startpointstr = startpointstr & "C"
        If XYCORDO(0, 1) = XYCORDO(1, 1) Then startpointstr = startpointstr & "V"
        If XYCORDO(0, 2) = XYCORDO(1, 2) Then startpointstr = startpointstr & "H"

        Select Case startpointstr

            Case "1358EC", "2357EC"
                ' ok
                xx1 = sweepangle
            Case "1358AC"
                xx1 = angle1 * -1
            Case "1358A", "2357A"
                'ok 
                xx1 = yy1
            Case "1358E"
                'ok
                xx1 = angle1 * -1

            Case "1458EC"
                xx1 = angle1 * -1
            Case "1458AC"
                'longueur toujour vrai
                xx1 = yy1

            Case "2457EC"
                xx1 = angle1 * -1
            ' Here (360 - sweepangle) * -1 equals sweepangle - 360, the raw end-minus-start
            ' difference, while the snapped builder stores sweepangle for this code. Example:
            ' start 100 and end 30 give sweepangle 290; this version stores -70 and the other
            ' stores 290.
            Case "1368E"
                'longueur pas tjrs vrai
                xx1 = (360 - sweepangle) * -1
            Case "1368A"
                xx1 = angle1 * -1
            Case "2367A"
                'tjr vrai
                xx1 = angle1 * -1

            Case "1458A"
                xx1 = yy1

            Case "2457E", "1458E"
                xx1 = angle1 * -1

            Case "1468A"

                If direction = "Y" Then
                    'tjr vrai

                    xx1 = yy1

                Else

                    xx1 = angle1 * -1

                End If

            Case "2467A"

                'toujour vrai
                xx1 = yy1

            Case "2467E"
                xx1 = angle1

            Case "1468E"
                If direction = "Y" Then

                    xx1 = angle1 * -1
                Else
                    xx1 = sweepangle

                End If

                'gestion des vecteurs

            Case "1458EH"

                xx1 = angle1 * -1

            Case "1458AH"

                xx1 = yy1

            Case "1358AH"

                If direction = "W" Then xx1 = yy1 Else xx1 = angle1 * -1

            Case "1358EH"

                If direction = "W" Then xx1 = angle1 * -1 Else xx1 = sweepangle
            Case "1468EV", "1368EH"

                xx1 = sweepangle
            Case "1458EV", "1368AV", "1368AH"

                xx1 = angle1 * -1
            Case "1468AV"

                xx1 = yy1
        End Select

        XYCORDO(0, 1) = p1.X
        XYCORDO(0, 2) = p1.Y
        XYCORDO(1, 1) = RayonM

        If startangle < 0 Then

            startangle = 360 + startangle

        End If
        XYCORDO(1, 2) = startangle


        XYCORDO(2, 1) = xx1

        enregistre_type(3, 0, 0)


    End Sub

    ''' <summary>
    ''' Ends the active tool, just as MenuItem27 does.
    ''' </summary>
    Public Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        end_outil()
    End Sub

    ''' <summary>
    ''' Escape cancels the current tool: Supprimer runs first, then the tool state and command text
    ''' are reset, the snap marker is moved and the values panel is hidden.
    ''' </summary>
    Public Sub VALC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles VALC.KeyDown

        If e.KeyValue = System.Windows.Forms.Keys.Escape Then


            Supprimer()


            outil = 0
            clickoutil = 0
            TextBoxCommand.Text = ""

            ' Because 0 * zoom contributes nothing, the marker is centred on the screen position
            ' of world point 0,0, with the origin offsets minus half its size.
            accrocherond.Left = (0 * zoom + origine.Left) - (accrocherond.Width / 2)
            accrocherond.Top = (origine.Top - (0 * zoom)) - (accrocherond.Height / 2)
            accrox = 0
            accroy = 0

            DE_Selectionne()
            Valeurspanel.Visible = False


        End If

    End Sub
    ''' <summary>
    ''' ShowDialog's result is not checked, so closing the dialog still copies Fontselect's current
    ''' font into the boxes. All four text settings in texteprovisoire are then refreshed from the
    ''' controls, with the NumericUpDown value rounded.
    ''' </summary>
    Public Sub TextBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.Click

        Fontselect.ShowDialog()
        Me.TextBox2.Text = Me.Fontselect.Font.FontFamily.Name
        Me.TextBox3.Text = Me.Fontselect.Font.Size
        texteprovisoire(3) = Me.TextBox3.Text
        texteprovisoire(4) = Me.TextBox2.Text
        texteprovisoire(6) = Me.TextBox4.Text
        texteprovisoire(5) = Math.Round(Me.NumericUpDown1.Value)
    End Sub
    ''' <summary>
    ''' Behaves exactly like TextBox2_Click, so clicking either box opens the font picker.
    ''' </summary>
    Public Sub TextBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.Click
        Fontselect.ShowDialog()
        Me.TextBox2.Text = Me.Fontselect.Font.FontFamily.Name
        Me.TextBox3.Text = Me.Fontselect.Font.Size

        texteprovisoire(3) = Me.TextBox3.Text
        texteprovisoire(4) = Me.TextBox2.Text
        texteprovisoire(6) = Me.TextBox4.Text
        texteprovisoire(5) = Math.Round(Me.NumericUpDown1.Value)

    End Sub
    ''' <summary>
    ''' Stores the unrounded value in slot 5, unlike the click handlers, and repaints so the text
    ''' preview follows.
    ''' </summary>
    Public Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        texteprovisoire(5) = Me.NumericUpDown1.Value
        Me.Dessin_image.Refresh()

    End Sub
    ''' <summary>
    ''' Keeps slot 6 in step with each edit and repaints the canvas.
    ''' </summary>
    Public Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        texteprovisoire(6) = Me.TextBox4.Text
        Me.Dessin_image.Refresh()

    End Sub
    ''' <summary>
    ''' Escape reset for the annotation inputs: the same sequence as VALC_KeyDown, except that it
    ''' hides the annotation panel and zeroes texteprovisoire(0) instead of hiding Valeurspanel.
    ''' </summary>
    Public Sub TextBox3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown

        If e.KeyValue = System.Windows.Forms.Keys.Escape Then


            Supprimer()

            outil = 0
            clickoutil = 0
            TextBoxCommand.Text = ""

            accrocherond.Left = (0 * zoom + origine.Left) - (accrocherond.Width / 2)
            accrocherond.Top = (origine.Top - (0 * zoom)) - (accrocherond.Height / 2)
            accrox = 0
            accroy = 0
            DE_Selectionne()
            anotation.Visible = False
            texteprovisoire(0) = 0
        End If

    End Sub
    ''' <summary>
    ''' Identical to TextBox3_KeyDown; a change to this reset has to be repeated in all four
    ''' annotation handlers and in VALC_KeyDown.
    ''' </summary>
    Private Sub TextBox2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown

        If e.KeyValue = System.Windows.Forms.Keys.Escape Then


            Supprimer()

            outil = 0
            clickoutil = 0
            TextBoxCommand.Text = ""

            accrocherond.Left = (0 * zoom + origine.Left) - (accrocherond.Width / 2)
            accrocherond.Top = (origine.Top - (0 * zoom)) - (accrocherond.Height / 2)
            accrox = 0
            accroy = 0
            DE_Selectionne()
            anotation.Visible = False
            texteprovisoire(0) = 0
        End If
    End Sub
    Private Sub NumericUpDown1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown1.KeyDown

        If e.KeyValue = System.Windows.Forms.Keys.Escape Then


            Supprimer()

            outil = 0
            clickoutil = 0
            TextBoxCommand.Text = ""

            accrocherond.Left = (0 * zoom + origine.Left) - (accrocherond.Width / 2)
            accrocherond.Top = (origine.Top - (0 * zoom)) - (accrocherond.Height / 2)
            accrox = 0
            accroy = 0
            DE_Selectionne()
            anotation.Visible = False
            texteprovisoire(0) = 0
        End If
    End Sub
    Private Sub TextBox4_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown

        If e.KeyValue = System.Windows.Forms.Keys.Escape Then
            Supprimer()

            outil = 0
            clickoutil = 0
            TextBoxCommand.Text = ""

            accrocherond.Left = (0 * zoom + origine.Left) - (accrocherond.Width / 2)
            accrocherond.Top = (origine.Top - (0 * zoom)) - (accrocherond.Height / 2)
            accrox = 0
            accroy = 0
            DE_Selectionne()
            anotation.Visible = False
            texteprovisoire(0) = 0
        End If

    End Sub
    Private Sub MenuItem27_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        end_outil()
    End Sub

    ''' <summary>
    ''' Show opens the properties window modelessly with valentite and this form, so this form keeps
    ''' receiving input while it is open.
    ''' </summary>
    Private Sub propent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles propent.Click
        Dim fmod As New Prop_entite(valentite, Me)
        fmod.Show()
    End Sub
    Private Sub Button12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonValid12.Click


        ' The click does nothing unless tool 80 is active; the factor is read from Numericvaleur,
        ' and the tool ends afterwards.
        If outil = 80 Then

            Echelle.Echelle_pro(Numericvaleur.Value, Me)
            end_outil()
        End If

    End Sub
    Private Sub ModeDiametre2fois_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeDiametre2fois.Click
        Dim val As Single
        ' Whatever number trouveval reads (a Ø already there is left out) is doubled, so 12.5
        ' becomes "Ø 25  ", and a second click doubles it again.
        val = trouveval(textcotation(cote_select, 6).Replace("Ø", ""))
        val = val * 2
        textcotation(cote_select, 6) = "Ø " & val.ToString & "  "

    End Sub
    ''' <summary>
    ''' Any existing Ø and surrounding spaces are removed before one prefix is added, so repeated
    ''' clicks keep a single symbol; unlike ModeDiametre2fois, the number itself is unchanged.
    ''' </summary>
    Private Sub ModeDiametre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeDiametre.Click
        Dim txt As String
        txt = textcotation(cote_select, 6)
        txt = Trim(txt.Replace("Ø", ""))
        textcotation(cote_select, 6) = "Ø " & txt

    End Sub

    ''' <summary>
    ''' Finds the entity under (sx, sy) and, depending on outil and clickoutil, highlights it and
    ''' previews a construction from the first picked point in XYCORDO row 0.
    ''' </summary>
    Public Sub subrillanceentitéeajustée(ByRef sx As Single, ByRef sy As Single)
        ' On Error Resume Next makes any runtime error continue at the next statement, so a failed
        ' step leaves earlier or zero values in place instead of stopping.
        On Error Resume Next
        Dim xent As Short = -1
        Dim quelxent As Short
        Dim point1, point2 As Single
        Dim info As Short
        Dim xa, ya, xb, yb, aa, ab, xx1, yy1, xx2, yy2 As Single
        Dim ligneentreee1 As CadLine
        Dim pointperpend As CadPoint

        xent = -1
        quelxent = Survole_Entitee(sx, sy)
        xent = quelxent

        ' Survole_Entitee returns -1 when nothing is under the cursor, and nothing is highlighted
        ' or drawn in that case.
        If xent = -1 Then Exit Sub
        'pour tous type le point aproximatif est bleu à l'approche
        'controle de l'abcisse de l'ordonnée que entité seléctionnable
        'entité est toujour selectionnable

        If outil = 7 Then

            ' DE_Selectionne runs first; then row 9 of the hovered entity is set to 4 and the
            ' canvas repainted.
            DE_Selectionne()
            tableaudessin(9, xent) = 4
            Dessin_image.Refresh()

        End If

        'ajuste x ou y pt1 à x,y mouse si x ou y pt1 égal x ou y pt2 

        If outil = 50 And clickoutil = 1 And xent <> -1 Then

            ' Only entities whose row 1 equals 1 are projected, and their endpoints are read from
            ' rows 3-4 and 5-6.
            If tableaudessin(1, xent) = 1 Then
                DE_Selectionne()
                tableaudessin(9, xent) = 4
                Dessin_image.Refresh()

                ' A vertical entity keeps its own X with the picked Y, and a horizontal one keeps
                ' the picked X with its own Y. Example: picked point (2, 7) and a vertical entity
                ' at X 5 give (5, 7). If both tests match, the horizontal result wins.
                If tableaudessin(3, xent) = tableaudessin(5, xent) Then
                    point1 = tableaudessin(3, xent)
                    point2 = XYCORDO(0, 2)
                    info = 1
                End If
                If tableaudessin(4, xent) = tableaudessin(6, xent) Then
                    point1 = XYCORDO(0, 1)
                    point2 = tableaudessin(4, xent)
                    info = 1
                End If
                ' info starts at 0, so this runs only when neither axis-aligned test matched. It
                ' intersects the line droiteperpen builds through the picked point with the entity
                ' line described by TROUVEAB.
                If info = 0 Then
                    pointperpend.X = XYCORDO(0, 1)
                    pointperpend.Y = XYCORDO(0, 2)

                    ligneentreee1.p1.X = tableaudessin(3, xent)
                    ligneentreee1.p1.Y = tableaudessin(4, xent)
                    ligneentreee1.p2.X = tableaudessin(5, xent)
                    ligneentreee1.p2.Y = tableaudessin(6, xent)
                    xa = droiteperpen(ligneentreee1, pointperpend, 1)
                    xb = droiteperpen(ligneentreee1, pointperpend, 2)
                    xx1 = tableaudessin(3, xent)
                    yy1 = tableaudessin(4, xent)
                    xx2 = tableaudessin(5, xent)
                    yy2 = tableaudessin(6, xent)
                    ya = TROUVEAB(xx1, yy1, xx2, yy2, 1)
                    yb = TROUVEAB(xx1, yy1, xx2, yy2, 2)
                    point1 = TROUVECOORXYINTER(xa, xb, ya, yb, 2)
                    point2 = TROUVECOORXYINTER(xa, xb, ya, yb, 1)
                End If

                ' Coordinates are multiplied by zoom only for drawing; memfonction keeps the
                ' unscaled values.
                dessinepb(Dessin_image, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, point1 * zoom, point2 * zoom, 0, 0, 1, 7, _
                                                                 origine.Left, origine.Top, "")


                ' memfonction(1..2) hold the result point, (3..4) the picked point and (5) the
                ' entity index.
                memfonction(1) = point1
                memfonction(2) = point2
                memfonction(3) = XYCORDO(0, 1)
                memfonction(4) = XYCORDO(0, 2)
                memfonction(5) = xent
            End If
        End If


        ' And binds tighter than Or, so this reads as tool 51 with a hit entity of type 3 or of
        ' type 2. Rows 3-4 serve as the centre and row 5 as the radius.
        If outil = 51 And xent <> -1 And tableaudessin(1, xent) = 3 Or outil = 51 And xent <> -1 And tableaudessin(1, xent) = 2 Then

            DE_Selectionne()
            Dessin_image.Refresh()
            tableaudessin(9, xent) = 4
            'calcul toujour sur deux point calcul distance pt1/pt2 = rayon global= r ( triangle hypo)
            'distance pt1 mouse / p2 trouve cathetre adjacente b
            aa = (XYCORDO(0, 1) - tableaudessin(3, xent)) * (XYCORDO(0, 1) - tableaudessin(3, xent))
            ab = (XYCORDO(0, 2) - tableaudessin(4, xent)) * (XYCORDO(0, 2) - tableaudessin(4, xent))
            ' ab is the distance d from the picked point to the centre.
            ab = Math.Sqrt(aa + ab)

            'hypo en ab = r droite rayon cathetre h = racinde( r®-adjacente ® ) trouve cathetre oppossée a
            ' pui angle = arctangente (oppo/adjac) 
            'trouve angle a = arctang (a/b)
            xb = tableaudessin(5, xent)
            ' xa is the tangent length sqrt(d² − r²), and aa = atan(r / xa) is the angle between
            ' the centre direction and the tangent. Example: point (0,0), centre (10,0) and radius
            ' 6 give d 10, xa 8 and aa about 0.6435. For a point inside the circle, d² − r² is
            ' negative and Math.Sqrt returns NaN.
            xa = Math.Sqrt((ab * ab) - (xb * xb))
            aa = Math.Atan(xb / xa)

            'on anticipe en calculant  abcisse depuis zero avec calcul position du tan par rapport en selectionnant le point plus petit distance 
            '  en ordonnée
            'position par rapport au point c'est modulo facile
            xb = tableaudessin(3, xent) - XYCORDO(0, 1)
            ' xb becomes the direction to the centre and ya the direction to the cursor; both are
            ' added to the Atan result and passed to Cos and Sin, so they are used as radians.
            yb = tableaudessin(4, xent) - XYCORDO(0, 2)
            xb = agl2L(xb, yb)
            yy1 = sx - XYCORDO(0, 1)
            ya = sy - XYCORDO(0, 2)
            ya = agl2L(yy1, ya)
            'trouve point 2
            If ya > xb Then
                'tan trouve justeverifié
                xb = xb + aa

            Else

                xb = xb - aa

            End If

            ' The cursor's side chooses which tangent is shown. Continuing the example with xb 0,
            ' adding aa gives (8·cos 0.6435, 8·sin 0.6435) = (6.4, 4.8), which lies 6 from the
            ' centre.
            point1 = XYCORDO(0, 1) + (xa * Math.Cos(xb))
            point2 = XYCORDO(0, 2) + (xa * Math.Sin(xb))


            dessinepb(Dessin_image, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, point1 * zoom, point2 * zoom, 0, 0, 1, 7, _
                                                                 origine.Left, origine.Top, "")


            memfonction(1) = point1
            memfonction(2) = point2
            memfonction(3) = XYCORDO(0, 1)
            memfonction(4) = XYCORDO(0, 2)
            memfonction(5) = xent

        End If

        'outil pointmedian
        If outil = 11 And clickoutil = 2 And xent <> -1 Then

            ' Same projection as tool 50, but only the result point is stored, in
            ' memfonction(1..2).
            If tableaudessin(1, xent) = 1 Then
                DE_Selectionne()
                tableaudessin(9, xent) = 4
                Dessin_image.Refresh()

                If tableaudessin(3, xent) = tableaudessin(5, xent) Then
                    point1 = tableaudessin(3, xent)
                    point2 = XYCORDO(0, 2)
                    info = 1
                End If
                If tableaudessin(4, xent) = tableaudessin(6, xent) Then
                    point1 = XYCORDO(0, 1)
                    point2 = tableaudessin(4, xent)
                    info = 1
                End If
                If info = 0 Then
                    pointperpend.X = XYCORDO(0, 1)
                    pointperpend.Y = XYCORDO(0, 2)

                    ligneentreee1.p1.X = tableaudessin(3, xent)
                    ligneentreee1.p1.Y = tableaudessin(4, xent)
                    ligneentreee1.p2.X = tableaudessin(5, xent)
                    ligneentreee1.p2.Y = tableaudessin(6, xent)
                    xa = droiteperpen(ligneentreee1, pointperpend, 1)
                    xb = droiteperpen(ligneentreee1, pointperpend, 2)
                    xx1 = tableaudessin(3, xent)
                    yy1 = tableaudessin(4, xent)
                    xx2 = tableaudessin(5, xent)
                    yy2 = tableaudessin(6, xent)
                    ya = TROUVEAB(xx1, yy1, xx2, yy2, 1)
                    yb = TROUVEAB(xx1, yy1, xx2, yy2, 2)
                    point1 = TROUVECOORXYINTER(xa, xb, ya, yb, 2)
                    point2 = TROUVECOORXYINTER(xa, xb, ya, yb, 1)
                End If

                dessinepb(Dessin_image, XYCORDO(0, 1) * zoom, XYCORDO(0, 2) * zoom, point1 * zoom, point2 * zoom, 0, 0, 1, 7, _
                                                                 origine.Left, origine.Top, "")


                memfonction(1) = point1
                memfonction(2) = point2

            End If


        End If

    End Sub

    ''' <summary>
    ''' Zeroes the click counter and all four cotn entries, then calls DE_Selectionne, so the next
    ''' click is counted from zero.
    ''' </summary>
    Public Sub appelcot()
        clickoutil = 0
        cotn(0) = 0
        cotn(1) = 0
        cotn(2) = 0
        cotn(3) = 0
        DE_Selectionne()

    End Sub

End Class
