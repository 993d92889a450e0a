' Turns clicks on the drawing into a profile of line and arc moves, stores them row by row in
' profilfao and writes them as G1/G2/G3 lines into the "fil" or "turn" text box. It also paints
' the overlays for the current faooutil tool: arc end markers, picked points, the built profile, a
' surfacing rectangle and an engraving box. Drawn entities come from tableaudessin, whose column 1
' holds the type, and a zero type ends both tables. All painting maps drawing coordinates to the
' screen through zoom and origine, with Y flipped. The Ptz routines find a profile around a point
' by marching rays outward until Survole_Entitee reports an entity, pass each hit to PqProfil and
' steer the search through the shared LgRayon, AngleRayon and PQangle state.
Partial Public Class FormDessin
    Inherits System.Windows.Forms.Form
#Region "tracé fao"

    ''' <summary>
    ''' Appends one move to the profile. With accroval 1 it is a straight move to (XT, YT).
    ''' Otherwise, if the cursor at screen (ex, ey) is over an arc with one end on the current
    ''' point, it is an arc move to the other end. If nothing is hovered, or no profile point exists
    ''' yet, it is again a straight move.
    ''' </summary>
    Private Sub validefaooutil30(ByVal XT As Single, ByVal YT As Single, ByVal ex As Single, ByVal ey As Single, ByVal accroval As Short)
        Dim tabintersect As CadPoint
        Dim i As Short
        Dim index As Short = -1
        Dim Angle_test, angle_1, angle_2 As Single
        Dim sens As Short
        Dim Centre_p, extremite_p As CadPoint
        Dim x, y As Single
        Dim init As Short
        ' Screen to drawing coordinates: subtract the origin offset, divide by zoom, and flip Y
        ' because screen Y grows downward.
        index = Survole_Entitee((ex - Me.origine.Left) / zoom, (Me.origine.Top - ey) / zoom)


        If accroval = 1 Then
            ' The first click only sets the start point: with profilindex 0 nothing is stored,
            ' then profilindex becomes 1, so profile rows start at 1, which is where
            ' DESSINEprofilfao begins reading. A type 1 row holds start in columns 3-4 and end in
            ' 5-6.
            If profilindex <> 0 Then
                profilfao(1, profilindex) = 1
                profilfao(3, profilindex) = pointfaoactuel.X
                profilfao(4, profilindex) = pointfaoactuel.Y
                profilfao(5, profilindex) = XT
                profilfao(6, profilindex) = YT
            End If
            profilindex += 1
            pointfaoactuel.X = XT
            pointfaoactuel.Y = YT

            If FormP.modefao = "fil" Then
                FormP.Filfao.Profiltext.Text = FormP.Filfao.Profiltext.Text & "G1 X" & Math.Round(XT, 3) & " Y" & Math.Round(YT, 3) & sl
            End If
            If FormP.modefao = "turn" Then
                ' Turning output swaps the axes: drawing X is written as Z and drawing Y, rounded
                ' to 3 decimals, is doubled into X; e.g. point (40, 12.5) gives "G1 Z40 X25"
                ' followed by sl.
                FormP.Turnfao.Profiltext.Text = FormP.Turnfao.Profiltext.Text & "G1 Z" & Math.Round(XT, 3) & " X" & Math.Round(YT, 3) * 2 & sl
            End If
        Else 'de clôture 
            ' Only a hovered type 3 entity can produce an arc move; a type 1 falls into an empty
            ' Case, and any other type also leaves the profile unchanged.
            If index <> -1 And profilindex <> 0 Then
                If tableaudessin(1, index) = 1 Or tableaudessin(1, index) = 3 Then
                    Select Case tableaudessin(1, index)
                        Case 1
                        Case 3
                            ' Column 6 is the angle where the arc starts and column 7 the signed
                            ' sweep added to it, both scaled by radians before Sin/Cos; a positive
                            ' sweep sets sens 1, zero or negative sets sens 2.
                            Angle_test = tableaudessin(6, index)
                            angle_1 = tableaudessin(7, index)
                            If angle_1 > 0 Then
                                sens = 1
                            Else
                                sens = 2
                            End If
                            ' End angle = start + sweep, wrapped once above 360°, then both angles
                            ' are replaced by 360° minus themselves. Example: centre (10,0),
                            ' radius 5, start 0°, sweep 90°: the start point is taken at 360° →
                            ' (15,0) and the end at 270° → (10,-5).
                            angle_2 = Angle_test * radians + angle_1 * radians
                            If angle_2 > 360 * radians Then
                                angle_2 = angle_2 - 360 * radians
                            End If

                            angle_1 = Angle_test * radians
                            Angle_test = angle_2

                            angle_1 = 360 * radians - angle_1
                            Angle_test = 360 * radians - Angle_test

                            ' Centre_p ends up as the point at the start angle, not the arc
                            ' centre, and extremite_p as the point at the end angle; the true
                            ' centre stays in columns 3 and 4.
                            y = Math.Sin(angle_1) * tableaudessin(5, index) + tableaudessin(4, index) 'attention yt calc a partir du centre du cercle
                            x = Math.Cos(angle_1) * tableaudessin(5, index) + tableaudessin(3, index)
                            Centre_p.X = x
                            Centre_p.Y = y
                            y = Math.Sin(Angle_test) * tableaudessin(5, index) + tableaudessin(4, index) 'attention yt calc a partir du centre du cercle
                            x = Math.Cos(Angle_test) * tableaudessin(5, index) + tableaudessin(3, index)
                            extremite_p.X = x
                            extremite_p.Y = y
                            ' Both coordinates must round to the same tenth, e.g. 15.04 and 14.96
                            ' both give 15.0. A match on the start point aims the move at the end
                            ' (init 1); a match on the end aims it back at the start (init 2); if
                            ' both match, the second test wins.
                            If Math.Round(pointfaoactuel.X, 1) = Math.Round(Centre_p.X, 1) And Math.Round(pointfaoactuel.Y, 1) = Math.Round(Centre_p.Y, 1) Then
                                init = 1
                                i = 1
                                tabintersect.X = Math.Round(extremite_p.X, 3)
                                tabintersect.Y = Math.Round(extremite_p.Y, 3)
                            End If
                            If Math.Round(pointfaoactuel.X, 1) = Math.Round(extremite_p.X, 1) And Math.Round(pointfaoactuel.Y, 1) = Math.Round(extremite_p.Y, 1) Then
                                init = 2
                                i = 1
                                tabintersect.X = Math.Round(Centre_p.X, 3)
                                tabintersect.Y = Math.Round(Centre_p.Y, 3)
                            End If
                            ' A move is written only for sens 1: G2 when leaving from the start
                            ' point, G3 when leaving from the end point. The type 3 row stores
                            ' centre, unrounded radius and both raw angles. With sens 2 nothing is
                            ' written, yet the markers below are still drawn.
                            If i = 1 Then
                                If init = 1 And sens = 1 Then
                                    If FormP.modefao = "fil" Then
                                        FormP.Filfao.Profiltext.Text = FormP.Filfao.Profiltext.Text & "G2 X" & Math.Round(extremite_p.X, 3) & " Y" & Math.Round(extremite_p.Y, 3) & " R" & tableaudessin(5, index) & sl
                                    End If
                                    If FormP.modefao = "turn" Then
                                        FormP.Turnfao.Profiltext.Text = FormP.Turnfao.Profiltext.Text & "G2 Z" & Math.Round(extremite_p.X, 3) & " X" & Math.Round(extremite_p.Y, 3) * 2 & " R" & tableaudessin(5, index) & sl
                                    End If
                                    If profilindex <> 0 Then
                                        profilfao(1, profilindex) = 3 'l'arc
                                        profilfao(3, profilindex) = tableaudessin(3, index) 'centre x
                                        profilfao(4, profilindex) = tableaudessin(4, index)  'y
                                        profilfao(5, profilindex) = tableaudessin(5, index)  'r
                                        profilfao(6, profilindex) = tableaudessin(6, index) 'angle 2
                                        profilfao(7, profilindex) = tableaudessin(7, index) 'angle 1
                                    End If
                                    profilindex += 1
                                    ' The current point moves to the arc end reached, so the next
                                    ' click continues from there.
                                    pointfaoactuel.X = extremite_p.X
                                    pointfaoactuel.Y = extremite_p.Y
                                End If
                                If init = 2 And sens = 1 Then
                                    If FormP.modefao = "fil" Then
                                        FormP.Filfao.Profiltext.Text = FormP.Filfao.Profiltext.Text & "G3 X" & Math.Round(Centre_p.X, 3) & " Y" & Math.Round(Centre_p.Y, 3) & " R" & tableaudessin(5, index) & sl
                                    End If
                                    If FormP.modefao = "turn" Then
                                        FormP.Turnfao.Profiltext.Text = FormP.Turnfao.Profiltext.Text & "G3 Z" & Math.Round(Centre_p.X, 3) & " X" & Math.Round(Centre_p.Y, 3) * 2 & " R" & tableaudessin(5, index) & sl
                                    End If
                                    If profilindex <> 0 Then
                                        profilfao(1, profilindex) = 3 'l'arc
                                        profilfao(3, profilindex) = tableaudessin(3, index) 'centre x
                                        profilfao(4, profilindex) = tableaudessin(4, index)  'y
                                        profilfao(5, profilindex) = tableaudessin(5, index)  'r
                                        profilfao(6, profilindex) = tableaudessin(6, index) 'angle 2
                                        profilfao(7, profilindex) = tableaudessin(7, index) 'angle 1
                                    End If
                                    profilindex += 1
                                    pointfaoactuel.X = Centre_p.X
                                    pointfaoactuel.Y = Centre_p.Y
                                End If
                                ' Highlights the target end with markers of size 4 and 2 and
                                ' redraws the arc in color 15 directly on Dessin_image, outside
                                ' the Paint event; columns 6 and 7 are passed unscaled because
                                ' they are angles.
                                dessinepb(Me.Dessin_image, tabintersect.X * zoom, tabintersect.Y * zoom, 4, 0, 0, 0, 2, 15, Me.origine.Left, Me.origine.Top, "")
                                dessinepb(Me.Dessin_image, tabintersect.X * zoom, tabintersect.Y * zoom, 2, 0, 0, 0, 2, 15, Me.origine.Left, Me.origine.Top, "")
                                dessinepb(Me.Dessin_image, tableaudessin(3, index) * zoom, tableaudessin(4, index) * zoom, tableaudessin(5, index) * zoom, tableaudessin(6, index), tableaudessin(7, index), 0, 3, 15, Me.origine.Left, Me.origine.Top, "")
                            Else
                                ' When the current point lies on neither arc end, no move is
                                ' recorded and the image is only repainted.
                                Me.Dessin_image.Refresh()
                            End If
                    End Select
                End If
            Else
                ' Reached when nothing is hovered or no profile point exists yet; it does exactly
                ' what the accroval 1 branch does.
                If profilindex <> 0 Then

                    profilfao(1, profilindex) = 1
                    profilfao(3, profilindex) = pointfaoactuel.X
                    profilfao(4, profilindex) = pointfaoactuel.Y
                    profilfao(5, profilindex) = XT
                    profilfao(6, profilindex) = YT
                End If
                profilindex += 1
                pointfaoactuel.X = XT
                pointfaoactuel.Y = YT
                If FormP.modefao = "fil" Then
                    FormP.Filfao.Profiltext.Text = FormP.Filfao.Profiltext.Text & "G1 X" & Math.Round(XT, 3) & " Y" & Math.Round(YT, 3) & sl
                End If
                If FormP.modefao = "turn" Then
                    FormP.Turnfao.Profiltext.Text = FormP.Turnfao.Profiltext.Text & "G1 Z" & Math.Round(XT, 3) & " X" & Math.Round(YT, 3) * 2 & sl
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Lets other code reach CcmTrouveProfil through this form, passing the form itself as the
    ''' third argument.
    ''' </summary>
    Friend Sub CallCcmTrouveProfil(ByVal xa As Single, ByVal ya As Single)
        CcmTrouveProfil(xa, ya, Me)
    End Sub
    ''' <summary>
    ''' During Paint, for tools 20 and 30, marks the key points of each drawn entity in color 13:
    ''' three points per type 1 row (column pairs 3-4, 5-6, 7-8) and the two ends of each type 3
    ''' arc.
    ''' </summary>
    Private Sub dessineextrémité(ByVal e As System.Windows.Forms.PaintEventArgs)
        If faooutil = 20 Or faooutil = 30 Then
            Dim i As Short
            Dim couleur, Epaisseur As Short
            Dim point As ModuleStructures.CadPoint
            Dim angle_1, angle_2, angle_testo, Y, x As Single

            Epaisseur = 2
            couleur = 13


            ' Rows are read from 0 until one whose type is 0, so tableaudessin must always end
            ' with a zeroed row.
            Do Until tableaudessin(1, i) = 0
                Select Case tableaudessin(1, i)
                    Case 1
                        dessine(e, tableaudessin(3, i) * zoom, tableaudessin(4, i) * zoom, Epaisseur, 0, 0, 0, 2, couleur, Me.origine.Left, Me.origine.Top, "", 0)
                        dessine(e, tableaudessin(5, i) * zoom, tableaudessin(6, i) * zoom, Epaisseur, 0, 0, 0, 2, couleur, Me.origine.Left, Me.origine.Top, "", 0)
                        dessine(e, tableaudessin(7, i) * zoom, tableaudessin(8, i) * zoom, Epaisseur, 0, 0, 0, 2, couleur, Me.origine.Left, Me.origine.Top, "", 0)
                    ' Same end-point computation as in validefaooutil30, so the markers sit on the
                    ' points that arc moves are matched against.
                    Case 3
                        angle_testo = tableaudessin(6, i)
                        angle_1 = tableaudessin(7, i)
                        angle_2 = angle_testo * radians + angle_1 * radians
                        If angle_2 > 360 * radians Then
                            angle_2 = angle_2 - 360 * radians
                        End If

                        angle_1 = angle_testo * radians
                        angle_testo = angle_2

                        angle_1 = 360 * radians - angle_1
                        angle_testo = 360 * radians - angle_testo

                        Y = Math.Sin(angle_1) * tableaudessin(5, i) + tableaudessin(4, i) 'attention yt calc a partir du centre du cercle
                        x = Math.Cos(angle_1) * tableaudessin(5, i) + tableaudessin(3, i)
                        point.X = x
                        point.Y = Y

                        dessine(e, point.X * zoom, point.Y * zoom, Epaisseur, 0, 0, 0, 2, couleur, Me.origine.Left, Me.origine.Top, "", 0)


                        Y = Math.Sin(angle_testo) * tableaudessin(5, i) + tableaudessin(4, i) 'attention yt calc a partir du centre du cercle
                        x = Math.Cos(angle_testo) * tableaudessin(5, i) + tableaudessin(3, i)
                        point.X = x
                        point.Y = Y

                        dessine(e, point.X * zoom, point.Y * zoom, Epaisseur, 0, 0, 0, 2, couleur, Me.origine.Left, Me.origine.Top, "", 0)
                End Select
                i += 1
            Loop

        End If

    End Sub
    ''' <summary>
    ''' Draws each stored point of fichierfao from indexfao down to 0 as a size-2 marker in color
    ''' 11; indexfao -1 means there is none.
    ''' </summary>
    Private Sub DESSINEfaopoints(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim i As Short


        If indexfao <> -1 Then
            i = indexfao
            Do Until i <= -1
                dessine(e, fichierfao(i).X * zoom, fichierfao(i).Y * zoom, 2, 0, 0, 0, 2, 11, Me.origine.Left, Me.origine.Top, "", 0)
                i -= 1
            Loop
        End If

    End Sub
    ''' <summary>
    ''' For tools 20, 21 and 30, redraws the profile built by validefaooutil30 in color 14, reading
    ''' rows from 1 until a zero type; the seventh dessine argument repeats the row type.
    ''' </summary>
    Private Sub DESSINEprofilfao(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim i As Short

        If faooutil = 20 Or faooutil = 21 Or faooutil = 30 Then
            i = 1
            Do Until profilfao(1, i) = 0
                Select Case profilfao(1, i)
                    Case 1
                        dessine(e, profilfao(3, i) * zoom, profilfao(4, i) * zoom, profilfao(5, i) * zoom, profilfao(6, i) * zoom, profilfao(7, i) * zoom, profilfao(8, i) * zoom, 1, 14, origine.Left, origine.Top, "", 0)
                    Case 2
                        dessine(e, profilfao(3, i) * zoom, profilfao(4, i) * zoom, profilfao(5, i) * zoom, profilfao(6, i) * zoom, profilfao(7, i) * zoom, profilfao(8, i) * zoom, 2, 14, origine.Left, origine.Top, "", 0)
                    ' For arcs only centre and radius are multiplied by zoom; columns 6 to 8 hold
                    ' angles and pass through unchanged.
                    Case 3
                        dessine(e, profilfao(3, i) * zoom, profilfao(4, i) * zoom, profilfao(5, i) * zoom, profilfao(6, i), profilfao(7, i), profilfao(8, i), 3, 14, origine.Left, origine.Top, "", 0)
                End Select
                i += 1
            Loop
        End If
        ' Called on every pass whatever the tool, since DESSINEsurface checks its own condition.
        DESSINEsurface(e)
    End Sub
    ''' <summary>
    ''' For tool 61 with a BlocSurfacage present, draws the area as a rectangle centred on
    ''' PointCentreSurfacage, a size-10 centre marker, and a circle of radius DiametreFraise/2 near
    ''' the corner chosen by AngleAttaque.
    ''' </summary>
    Private Sub DESSINEsurface(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim pt1, pt2, pt3, pt4 As PointF

        If faooutil = 61 And BlocSurfacage IsNot Nothing Then
            ' pt1 and pt2 share the lower Y, pt3 and pt4 the upper Y, pt1 and pt3 the lower X; the
            ' edges drawn are pt1-pt2, pt3-pt4, pt1-pt3 and pt2-pt4.
            pt1.X = BlocSurfacage.PointCentreSurfacage.X - System.Convert.ToSingle(BlocSurfacage.WidthSurfacage.Value / 2)
            pt1.Y = BlocSurfacage.PointCentreSurfacage.Y - System.Convert.ToSingle(BlocSurfacage.HeightSurfacage.Value / 2)
            pt2.X = BlocSurfacage.PointCentreSurfacage.X + System.Convert.ToSingle(BlocSurfacage.WidthSurfacage.Value / 2)
            pt2.Y = BlocSurfacage.PointCentreSurfacage.Y - System.Convert.ToSingle(BlocSurfacage.HeightSurfacage.Value / 2)
            pt3.X = BlocSurfacage.PointCentreSurfacage.X - System.Convert.ToSingle(BlocSurfacage.WidthSurfacage.Value / 2)
            pt3.Y = BlocSurfacage.PointCentreSurfacage.Y + System.Convert.ToSingle(BlocSurfacage.HeightSurfacage.Value / 2)
            pt4.X = BlocSurfacage.PointCentreSurfacage.X + System.Convert.ToSingle(BlocSurfacage.WidthSurfacage.Value / 2)
            pt4.Y = BlocSurfacage.PointCentreSurfacage.Y + System.Convert.ToSingle(BlocSurfacage.HeightSurfacage.Value / 2)
            dessine(e, pt1.X * zoom, pt1.Y * zoom, pt2.X * zoom, pt2.Y * zoom, 0, 0, 1, 14, Me.origine.Left, Me.origine.Top, "", 0)
            dessine(e, pt3.X * zoom, pt3.Y * zoom, pt4.X * zoom, pt4.Y * zoom, 0, 0, 1, 14, Me.origine.Left, Me.origine.Top, "", 0)
            dessine(e, pt1.X * zoom, pt1.Y * zoom, pt3.X * zoom, pt3.Y * zoom, 0, 0, 1, 14, Me.origine.Left, Me.origine.Top, "", 0)
            dessine(e, pt2.X * zoom, pt2.Y * zoom, pt4.X * zoom, pt4.Y * zoom, 0, 0, 1, 14, Me.origine.Left, Me.origine.Top, "", 0)
            dessine(e, BlocSurfacage.PointCentreSurfacage.X * zoom, BlocSurfacage.PointCentreSurfacage.Y * zoom, 10, 0, 0, 0, 2, 10, Me.origine.Left, Me.origine.Top, "", 0)

            ' Each corner circle is shifted by the tool radius outward in X and inward in Y.
            ' Example: centre (0,0), width 100, height 40, diameter 10, AngleAttaque 1: pt4 =
            ' (50,20), circle centre (55,15), radius 5. Values outside 1 to 4 draw no circle.
            If BlocSurfacage.AngleAttaque = 1 Then
                dessine(e, (pt4.X + BlocSurfacage.DiametreFraise / 2) * zoom, (pt4.Y - BlocSurfacage.DiametreFraise / 2) * zoom, BlocSurfacage.DiametreFraise / 2 * zoom, 0, 0, 0, 2, 9, Me.origine.Left, Me.origine.Top, "", 0)
            End If
            If BlocSurfacage.AngleAttaque = 2 Then
                dessine(e, (pt3.X - BlocSurfacage.DiametreFraise / 2) * zoom, (pt3.Y - BlocSurfacage.DiametreFraise / 2) * zoom, BlocSurfacage.DiametreFraise / 2 * zoom, 0, 0, 0, 2, 9, Me.origine.Left, Me.origine.Top, "", 0)
            End If
            If BlocSurfacage.AngleAttaque = 3 Then
                dessine(e, (pt2.X + BlocSurfacage.DiametreFraise / 2) * zoom, (pt2.Y + BlocSurfacage.DiametreFraise / 2) * zoom, BlocSurfacage.DiametreFraise / 2 * zoom, 0, 0, 0, 2, 9, Me.origine.Left, Me.origine.Top, "", 0)
            End If
            If BlocSurfacage.AngleAttaque = 4 Then
                dessine(e, (pt1.X - BlocSurfacage.DiametreFraise / 2) * zoom, (pt1.Y + BlocSurfacage.DiametreFraise / 2) * zoom, BlocSurfacage.DiametreFraise / 2 * zoom, 0, 0, 0, 2, 9, Me.origine.Left, Me.origine.Top, "", 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' For tool 40, previews the engraving: a yellow rectangle largrav by hautgrav whose top edge
    ''' sits hautpolice above pointpublic, with textegrav laid out inside it.
    ''' </summary>
    Private Sub Dessine_Gravure(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim a As Single
        Dim brush As SolidBrush
        Dim mypen As Pen
        Dim RectDeuxPoints As Rectangle
        Dim myIndicateurPoints As RectangleF
        Dim myFont As Font
        If faooutil = 40 Then
            mypen = New Pen(Color.Yellow)
            RectDeuxPoints.X = CInt(Me.origine.Left + pointpublic.X * zoom)
            ' Drawing Y grows upward while screen Y grows downward, so the top edge is origine.Top
            ' minus (Y + hautpolice) times zoom.
            RectDeuxPoints.Y = CInt(Me.origine.Top - (pointpublic.Y + hautpolice) * zoom)
            RectDeuxPoints.Width = CInt(largrav * zoom)
            RectDeuxPoints.Height = CInt(hautgrav * zoom)
            myIndicateurPoints.X = RectDeuxPoints.X
            myIndicateurPoints.Y = RectDeuxPoints.Y
            myIndicateurPoints.Width = RectDeuxPoints.Width
            myIndicateurPoints.Height = RectDeuxPoints.Height
            a = hautpolice
            ' The font height is hautpolice in millimetres and is not multiplied by zoom, while
            ' the rectangle is.
            myFont = New Font(FontFamily.GenericMonospace, a, System.Drawing.FontStyle.Regular, GraphicsUnit.Millimeter)
            brush = New SolidBrush(Color.Yellow)
            e.Graphics.DrawRectangle(mypen, RectDeuxPoints)
            e.Graphics.DrawString(textegrav, myFont, brush, myIndicateurPoints)
            ' Pen, brush and font are created on every paint and released here.
            mypen.Dispose()
            brush.Dispose()
            myFont.Dispose()
        End If
    End Sub
#End Region
#Region "Ptz"
    ''' <summary>
    ''' Casts 1° rays all around p to find the longest unobstructed direction, steps two thirds of
    ''' the way along it to pt1, then sweeps again from pt1 with matching on so PqProfil can gather
    ''' the profile; the last ray angle is added to PQangle.
    ''' </summary>
    Private Sub trouve_extremites_50(ByVal p As System.Drawing.PointF)
        Dim pt1, pt2 As System.Drawing.PointF
        ' Resets the stored angles, PqProfil's table and the longest ray before searching.
        PQanglecount = 0
        PqProfil.supprimtableau()
        LgRayon = 0.0
        Lance_rayon_point(p, 0, 360, 1, 1)
        pt2.X = p.X
        pt2.Y = p.Y
        ' Example: LgRayon 30 at angle 0 from (0,0) gives pt1 = (20,0). AngleRayon is in radians,
        ' so it is scaled by degrées for the second sweep, whose Integer parameter rounds it to a
        ' whole degree.
        pt1.X = pt2.X + LgRayon / 1.5 * Math.Cos(AngleRayon)
        pt1.Y = pt2.Y + LgRayon / 1.5 * Math.Sin(AngleRayon)
        Lance_rayon_point(pt1, AngleRayon * degrées, 360, 1, 0)
        ' PQangle holds at most 1000 angles; once full, further angles are dropped.
        If PQanglecount < 1000 Then
            PQangle(PQanglecount) = AngleRayon
            PQanglecount += 1
        End If
        pt2.X = pt1.X
        pt2.Y = pt1.Y
        ' Clears the CNC trajectory text held by PqProfil.
        PqProfil.Out_CNC_trajectoire = ""
        PqProfil.zoom_etendu()
    End Sub
    ''' <summary>
    ''' Linear search of the first PQanglecount entries of PQangle for an exact floating-point
    ''' match; lance_rayon uses it to freeze LgRayon and AngleRayon while AngleRayon equals a stored
    ''' angle.
    ''' </summary>
    Private Function PQangledejaselect(ByVal agl As Single) As Boolean
        Dim dernieragl As Boolean = False
        Dim i As Short

        While i < PQanglecount
            If PQangle(i) = agl Then dernieragl = True : Exit While
            i += 1
        End While
        Return dernieragl
    End Function
    ''' <summary>
    ''' Sweeps rays from angledep to angledep+anglefull degrees in steps of sens, which must be
    ''' positive for the loop to end, and registers each entity hit with PqProfil under code 17.
    ''' With exept 0 each hit also goes to trouve_correspondance_entitée, and the sweep stops once
    ''' PqProfil.control_finit is true.
    ''' </summary>
    Private Sub Lance_rayon_point(ByVal p As System.Drawing.PointF, ByVal angledep As Integer, ByVal anglefull As Integer, ByVal sens As Single, ByVal exept As Integer)
        Dim angle As Single
        Dim index As Integer
        Dim Nouveau(20) As Single
        ' Nouveau mirrors one tableaudessin row (type in 1, data in 3 to 8); these defaults are
        ' replaced from the hit row before each enregistre_type call.
        Nouveau(1) = 2
        Nouveau(3) = p.X ' centre des cercles
        Nouveau(4) = p.Y
        Nouveau(5) = 2

        ' LgRayon is reset once per sweep, so afterwards it holds the longest reach over all
        ' angles, not just the last.
        LgRayon = 0.0

        angle = angledep
        anglefull += angledep
        While angle < anglefull
            index = lance_rayon(p, angle)
            If index <> -1 Then
                ' An entity crossed by several rays is passed to enregistre_type once per ray.
                Nouveau(1) = tableaudessin(1, index)
                Nouveau(3) = tableaudessin(3, index) ' centre des cercles
                Nouveau(4) = tableaudessin(4, index)
                Nouveau(5) = tableaudessin(5, index)
                Nouveau(6) = tableaudessin(6, index)
                Nouveau(7) = tableaudessin(7, index)
                Nouveau(8) = tableaudessin(8, index)
                PqProfil.enregistre_type(Nouveau(1), Nouveau, index, 17)
                If exept = 0 Then trouve_correspondance_entitée(index)
                If PqProfil.control_finit Then PqProfil.zoom_etendu() : Exit Sub
            End If
            angle += sens 'operation suivante
        End While
        PqProfil.zoom_etendu()
    End Sub
    ''' <summary>
    ''' Same sweep as Lance_rayon_point but fixed to 270°-359° in 1° steps, with no matching or
    ''' early stop; it returns Nothing.
    ''' </summary>
    Private Function Lance_rayon_point_bas(ByVal p As System.Drawing.PointF) As Object
        Dim angle As Single
        Dim index As Integer
        Dim Nouveau(20) As Single
        LgRayon = 0.0

        angle = 270
        While angle < 360
            index = lance_rayon(p, angle)
            If index <> -1 Then
                Nouveau(1) = tableaudessin(1, index)
                Nouveau(3) = tableaudessin(3, index) ' centre des cercles
                Nouveau(4) = tableaudessin(4, index)
                Nouveau(5) = tableaudessin(5, index)
                Nouveau(6) = tableaudessin(6, index)
                Nouveau(7) = tableaudessin(7, index)
                Nouveau(8) = tableaudessin(8, index)
                PqProfil.enregistre_type(Nouveau(1), Nouveau, index, 17)
            End If
            angle += 1 'operation suivante
        End While
        Return Nothing
    End Function
    ''' <summary>
    ''' Marches from p along the ray at angle (degrees) in 0.1 steps, starting 0.05 out, and returns
    ''' the first tableaudessin index Survole_Entitee reports at a sample point, or -1 after 5000
    ''' steps, about 500 units. Example: angle 90 samples (p.X, p.Y+0.05), (p.X, p.Y+0.15) and so
    ''' on.
    ''' </summary>
    Private Function lance_rayon(ByVal p As System.Drawing.PointF, ByVal angle As Single) As Integer
        Dim incre As Integer
        Dim index As Integer = -1
        Dim Long_rayon As Double
        Dim pt As System.Drawing.PointF

        angle = angle * radians
        Long_rayon = 0.05

        While incre < 5000
            pt.X = p.X + Long_rayon * Math.Cos(angle)
            pt.Y = p.Y + Long_rayon * Math.Sin(angle)
            ' Each sample farther than LgRayon raises it and stores this ray's angle, in radians,
            ' in AngleRayon. The update is skipped whenever the AngleRayon already held is found
            ' in PQangle.
            If Long_rayon > LgRayon And Not PQangledejaselect(AngleRayon) Then
                LgRayon = Long_rayon
                AngleRayon = angle
            End If
            index = -1
            index = Survole_Entitee(pt.X, pt.Y)
            If index <> -1 Then
                Return index
            End If

            Long_rayon += 0.1
            incre += 1
        End While

        Return -1
    End Function
#End Region
End Class
