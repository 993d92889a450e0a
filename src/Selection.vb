''' <summary>
''' Hit-testing and snapping of the mouse position against the drawing held in FormP.fd.
''' sélectionligne marks entities near the cursor by writing 1 in row 9 of tableaudessin and stores
''' the last hit in valentite. cotaselect returns the index of a dimension whose text baseline lies
''' under the cursor. Accrocheligne snaps the cursor to grid nodes, entity points, intersections or
''' the origin, and leaves the result in accrox/accroy, the marker fd.accrocherond and the label
''' fd.élement. Scans walk tableaudessin column by column until a type code of 0, with 1 line, 2
''' circle, 3 arc, 5 polyline (vertices kept as text in TableauParams) and 6 point. Tolerances widen
''' as zoom falls below 1.
''' </summary>
Module Selection
    ''' <summary>
    ''' Snapped coordinates in drawing units, written by Accrocheligne only when a snap is found, so
    ''' they keep their last value otherwise; set to (0,0) when the origin is snapped.
    ''' </summary>
    Public accrox As Single
    Public accroy As Single
    Public tempoaccrox As Single
    Public tempoaccroy As Single

    ''' <summary>
    ''' Marks each entity under the cursor (sx, sy, in drawing units) by setting row 9 of its column
    ''' to 1. Marks are only set here, never cleared, so one call can mark several entities. Lines,
    ''' circles and arcs are tested only when their FormP filter is checked; polylines (5) and
    ''' points (6) are always tested.
    ''' </summary>
    Sub sélectionligne(ByRef sx As Single, ByRef sy As Single)
        'on vas travailler en real, et concerveras les "intersection" car il créent les autres élement
        Dim fd As FormDessin = FormP.fd
        Dim zoom As Single = fd.zoom
        Dim origine As PictureBox = fd.origine

        ' j is the line tolerance in drawing units: 1, or 10/zoom below zoom 1 (zoom 0.5 gives
        ' 20).
        Dim j As Short = 1
        ' precision divides distances before rounding for circles and points: 1 at zoom 4 and
        ' above, 10 below 4, and 15/zoom below 1 (zoom 0.5 gives 30). Assigning the quotient to an
        ' Integer rounds it.
        Dim precision As Integer = 1
        If zoom < 4 Then
            precision = 10
        End If
        If zoom < 1 Then
            precision = 15 / zoom
        End If
        'calculer la précision en fonction du zooom
        If zoom < 1 Then
            j = 10 / zoom
        End If

        Dim i As Short = 0
        Dim valab As Double
        Dim longueur As Single
        ' Columns are scanned from 0 until a type code of 0, so the table must keep a 0 in row 1
        ' after its last entity.
        Do Until fd.tableaudessin(1, i) = 0
            If (FormP.FiltreLigne.Checked And fd.tableaudessin(1, i) = 1) Or (FormP.FiltreCercle.Checked And fd.tableaudessin(1, i) = 2) Or (FormP.FiltreArc.Checked And fd.tableaudessin(1, i) = 3) Or fd.tableaudessin(1, i) = 5 Or fd.tableaudessin(1, i) = 6 Then
                Dim x1, y1, x2, y2 As Single
                ' Rows 3 to 6 hold the two coordinate pairs. For circles and points, rows 3 and 4
                ' are the centre or position, and row 5 is the radius.
                x1 = fd.tableaudessin(3, i)
                y1 = fd.tableaudessin(4, i)
                x2 = fd.tableaudessin(5, i)
                y2 = fd.tableaudessin(6, i)
                Select Case fd.tableaudessin(1, i)
                    Case 1 'ligne
                        Dim ar As Single
                        ar = y1 - y2
                        ' The slope is taken with y1 - y2 on top, so (sx - x1) * valab is the
                        ' expected drop y1 - y on the line at sx. When x1 = x2, the Single
                        ' division gives an infinite or undefined value, and only the vertical
                        ' case below can match such a line.
                        ar = ar / (x2 - x1)
                        valab = ar
                        ' Example: for a line from (0,0) to (10,10), valab = -1. At sx = 4, sy =
                        ' 4.5 with j = 1, Int(-4) = -4 lies between -5.5 and -3.5, and 0 < 4 < 10,
                        ' so the line is hit. This test covers x1 < x2; the next one covers x2 <
                        ' x1.
                        If Int((sx - fd.tableaudessin(3, i)) * valab) < fd.tableaudessin(4, i) - sy + j And Int((sx - fd.tableaudessin(3, i)) * valab) > fd.tableaudessin(4, i) - sy - j And sx < fd.tableaudessin(5, i) And sx > fd.tableaudessin(3, i) Then
                            fd.tableaudessin(9, i) = 1
                            fd.valentite = i
                        End If
                        If Int((sx - fd.tableaudessin(3, i)) * valab) < fd.tableaudessin(4, i) - sy + j And Int((sx - fd.tableaudessin(3, i)) * valab) > fd.tableaudessin(4, i) - sy - j And sx > fd.tableaudessin(5, i) And sx < fd.tableaudessin(3, i) Then
                            fd.tableaudessin(9, i) = 1
                        End If
                        ' Vertical lines match when both endpoints round to the cursor's x and sy
                        ' lies strictly between the two y values, in either order. Example:
                        ' (10,5)-(10,20) is hit by the cursor (10.3,12).
                        If Math.Round(sx) = Math.Round(fd.tableaudessin(3, i)) And Math.Round(sx) = Math.Round(fd.tableaudessin(5, i)) Then
                            If fd.tableaudessin(4, i) > fd.tableaudessin(6, i) Then
                                If sy < fd.tableaudessin(4, i) And sy > fd.tableaudessin(6, i) Then fd.tableaudessin(9, i) = 1 : fd.valentite = i
                            ElseIf sy > fd.tableaudessin(4, i) And sy < fd.tableaudessin(6, i) Then
                                fd.tableaudessin(9, i) = 1 : fd.valentite = i
                            End If
                        End If

                    Case 2 'cercle
                        ' The distance to the centre and the radius are each divided by precision
                        ' and rounded, and equal results count as on the circle. With precision 10
                        ' and radius 50, a distance of 53 gives 5 = 5 and hits; 56 gives 6 and
                        ' misses.
                        longueur = (sx - fd.tableaudessin(3, i)) * (sx - fd.tableaudessin(3, i))
                        longueur = longueur + (fd.tableaudessin(4, i) - sy) * (fd.tableaudessin(4, i) - sy)
                        longueur = Math.Sqrt(longueur)
                        longueur = Math.Round(longueur / precision)
                        If longueur = Math.Round(fd.tableaudessin(5, i) / precision) Then
                            fd.tableaudessin(9, i) = 1
                            fd.valentite = i
                        End If
                    Case 3 'arc
                        ' Arcs delegate to CEntity.MouseOnArc, passing 2 as its second argument.
                        ' The typed ConvertToEntity overload is the one bound here.
                        Dim arc As CEntity = ConvertToEntity(fd, i)
                        If arc.MouseOnArc(New System.Drawing.PointF(sx, sy), 2) Then
                            fd.tableaudessin(9, i) = 1
                            fd.valentite = i
                        End If
                    Case 6 'point
                        longueur = (sx - fd.tableaudessin(3, i)) * (sx - fd.tableaudessin(3, i))
                        longueur = longueur + (fd.tableaudessin(4, i) - sy) * (fd.tableaudessin(4, i) - sy)
                        longueur = Math.Sqrt(longueur)
                        longueur = Math.Round(longueur / precision)
                        ' A point is hit when the distance divided by precision rounds below 3. At
                        ' precision 10, a distance of 25 still hits because Math.Round takes 2.5
                        ' to 2; 26 misses.
                        If longueur < 3 Then
                            fd.tableaudessin(9, i) = 1
                            fd.valentite = i
                        End If
                    Case 5
                        If selection_Polyligne(fd, sx, sy, i) Then
                            fd.tableaudessin(9, i) = 1
                            fd.valentite = i
                        End If
                End Select
            End If

            i = i + 1
        Loop
        ' The drawing is redrawn whether or not anything was marked.
        fd.Dessin_image.Refresh()
    End Sub

    ''' <summary>
    ''' Returns True when the cursor lies near a segment of polyline column Tableau_identifiant.
    ''' TableauParams holds the vertices as "x#y" tokens separated by "!", and decimal commas are
    ''' accepted. Each vertex is stored in a Point, so its coordinates are rounded to whole numbers
    ''' before testing.
    ''' </summary>
    Function selection_Polyligne(ByVal fd As FormDessin, ByRef sx As Single, ByRef sy As Single, ByVal Tableau_identifiant As Integer) As Boolean
        Try
            Dim tmpPoint1 As Point
            Dim tmpPoint2 As Point
            Dim nbrepoint As Integer
            Dim valns As String = ""
            Dim idsplit As String()
            Dim zoom As Single = fd.zoom
            Dim origine As PictureBox = fd.origine

            valns = fd.TableauParams(Tableau_identifiant)
            idsplit = Split(valns, "!")

            For Each s As String In idsplit
                If s <> "" Then
                    Try
                        ' tmpPoint2 keeps the previous vertex before tmpPoint1 is overwritten;
                        ' together they give the two ends of the segment.
                        tmpPoint2 = tmpPoint1
                    Catch ex As Exception

                    End Try
                    ' For the token "12,5#30", IndexOf("#") is 4, so Mid takes the four characters
                    ' before "#", and Val reads 12.5 after the comma swap; Y is everything after
                    ' "#". A token without "#" makes Mid throw on the length -1, and the outer
                    ' Catch then returns False.
                    Dim X As String = Mid(s, 1, s.IndexOf("#")).Replace("#", "")
                    tmpPoint1.X = Val(Replace(X, ",", "."))
                    Dim Y As String = Mid(s, s.IndexOf("#") + 1).Replace("#", "")
                    tmpPoint1.Y = Val(Replace(Y, ",", "."))
                    ' nbrepoint counts the tokens already passed, empty ones included, so segments
                    ' are tested from the second token on.
                    If nbrepoint >= 1 Then
                        Dim x1, x2, y1, y2 As Single
                        x1 = tmpPoint1.X
                        y1 = tmpPoint1.Y
                        x2 = tmpPoint2.X
                        y2 = tmpPoint2.Y
                        ' This is the same band test as for lines in sélectionligne, with a fixed
                        ' tolerance of 2 drawing units whatever the zoom; the first Return is for
                        ' x1 < x2 and the second for x2 < x1.
                        Dim j As Short = 2
                        Dim valab As Double
                        valab = (y1 - y2) / (x2 - x1)
                        If Int((sx - x1) * valab) < y1 - sy + j And Int((sx - x1) * valab) > y1 - sy - j And sx < x2 And sx > x1 Then
                            Return True
                        End If
                        If Int((sx - x1) * valab) < y1 - sy + j And Int((sx - x1) * valab) > y1 - sy - j And sx > x2 And sx < x1 Then
                            Return True
                        End If
                    End If
                End If
                nbrepoint += 1
            Next
        Catch ex As Exception
            ' Any parse or conversion error counts as no hit.
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Finds a point to snap the cursor (sx, sy) to. When one is found, it stores it in
    ''' accrox/accroy, writes a label in fd.élement, centres fd.accrocherond on it and refreshes. In
    ''' grid mode only grid nodes are tried. Otherwise entity points, then intersections, then the
    ''' origin are compared; each match overwrites centdep, so the last one wins and the origin
    ''' overrides all.
    ''' </summary>
    Sub Accrocheligne(ByRef sx As Single, ByRef sy As Single)

        Dim fd As FormDessin = FormP.fd
        Dim zoom As Single = fd.zoom
        Dim longueur As Single
        Dim k As Single
        Dim n As Single
        Dim i As Short
        Dim gg As Short
        Dim accrocher As Byte
        Dim centdep As PointF

        ' Errors are skipped statement by statement until the intersection loop, where On Error
        ' GoTo ouvert takes over.
        On Error Resume Next

        gg = 1
        ' k is the snap cell size: 1 from zoom 4 to 15, 10 below 4, 15/zoom below 1 (zoom 0.5
        ' gives 30) and 10/zoom above 15 (zoom 20 gives 0.5). Two points match when each
        ' coordinate divided by k rounds to the same integer. With k = 10, 21 and 24 match (2 and
        ' 2), but 23 and 27 do not (2 and 3).
        k = 1
        If (fd.zoom < 4) Then k = 10
        If (fd.zoom < 1) Then k = 15 / fd.zoom
        If (fd.zoom > 15) Then k = 10 / fd.zoom
        If FormP.ToolBar1.Buttons(1).Pushed = True Then 'mode grille
            ' Grid mode walks fichiergrille with i and n each from 0 to 100, n fastest. It stops
            ' at the first node whose rounded coordinates equal the cursor's, whatever the zoom,
            ' and the label shows that node relative to grillex/grilley to two decimals.
            While i < 101
                If Math.Round(sx) = Math.Round(fd.fichiergrille(i, n).X) And Math.Round(sy) = Math.Round(fd.fichiergrille(i, n).Y) Then
                    centdep.X = fd.fichiergrille(i, n).X
                    centdep.Y = fd.fichiergrille(i, n).Y
                    accrox = fd.fichiergrille(i, n).X
                    accroy = fd.fichiergrille(i, n).Y
                    Dim rr As String
                    Dim rr2 As String
                    rr = Math.Round(fd.fichiergrille(i, n).X - fd.grillex, 2)
                    rr2 = Math.Round(fd.fichiergrille(i, n).Y - fd.grilley, 2)
                    fd.élement = " x " & rr & " y " & rr2
                    ' Marker position on screen: x grows rightward from origine.Left and y grows
                    ' upward from origine.Top, both scaled by zoom, then shifted by half the
                    ' marker size to centre it on the point.
                    fd.accrocherond.Left = centdep.X * zoom + fd.origine.Left - fd.accrocherond.Width / 2
                    fd.accrocherond.Top = fd.origine.Top - (centdep.Y) * zoom - fd.accrocherond.Height / 2
                    fd.Dessin_image.Refresh()
                    Exit Sub
                End If
                If n > 99 Then
                    i = i + 1
                    n = 0
                Else
                    n = n + 1
                End If
            End While
            ' Grid mode ends here even without a match, so entity, intersection and origin
            ' snapping are skipped and accrox/accroy stay as they were.
            Exit Sub
        End If

        i = 0
        Do Until fd.tableaudessin(1, i) = 0
            Select Case fd.tableaudessin(1, i)
                Case 3
                    Dim arce As CEntity
                    arce = ConvertToEntity(fd, i)
                    ' Arc centre, both ends and middle come from the CEntity built from the
                    ' column. The centre and the middle are skipped while faooutil is 20.
                    If FormP.FiltreCentreArc.Checked Then
                        If Math.Round(sx / k) = Math.Round(arce.X / k) And Math.Round(sy / k) = Math.Round(arce.Y / k) Then
                            If faooutil <> 20 Then
                                centdep.X = arce.X
                                centdep.Y = arce.Y
                                accrocher = 1
                                fd.élement = " Centre "
                            End If
                        End If
                    End If
                    If FormP.FiltreExtremeArc.Checked Then
                        If Math.Round(sx / k) = Math.Round(arce.Extrem1.X / k) And Math.Round(sy / k) = Math.Round(arce.Extrem1.Y / k) Then
                            centdep.X = arce.Extrem1.X
                            centdep.Y = arce.Extrem1.Y
                            accrocher = 1
                            fd.élement = " Extrémitée 1 "
                        End If
                        If Math.Round(sx / k) = Math.Round(arce.Extrem2.X / k) And Math.Round(sy / k) = Math.Round(arce.Extrem2.Y / k) Then
                            centdep.X = arce.Extrem2.X
                            centdep.Y = arce.Extrem2.Y
                            accrocher = 1
                            fd.élement = " Extrémitée 2 "
                        End If
                        If faooutil <> 20 Then
                            If Math.Round(sx / k) = Math.Round(arce.ExtremMilieu.X / k) And Math.Round(sy / k) = Math.Round(arce.ExtremMilieu.Y / k) Then
                                centdep.X = arce.ExtremMilieu.X
                                centdep.Y = arce.ExtremMilieu.Y
                                accrocher = 1
                                fd.élement = " Milieu "
                            End If
                        End If
                    End If
                Case 2 'cercle

                    If FormP.FiltreCentreCercle.Checked Then
                        If Math.Round(sx) = Math.Round(fd.tableaudessin(3, i)) And Math.Round(sy) = Math.Round(fd.tableaudessin(4, i)) Then
                            centdep.X = fd.tableaudessin(3, i)
                            centdep.Y = fd.tableaudessin(4, i)
                            accrox = fd.tableaudessin(3, i)
                            accroy = fd.tableaudessin(4, i)
                            accrocher = 1
                            fd.élement = " centre "

                        End If
                        ' A cursor on the circumference, where distance and radius are equal to
                        ' one decimal, also snaps to the centre rather than to the point on the
                        ' circle. Example: radius 12.34 and distance 12.31 both give 12.3.
                        longueur = (sx - fd.tableaudessin(3, i)) * (sx - fd.tableaudessin(3, i))
                        longueur = longueur + (fd.tableaudessin(4, i) - sy) * (fd.tableaudessin(4, i) - sy)
                        longueur = Math.Sqrt(longueur)
                        longueur = Math.Round(longueur, 1)
                        If longueur = Math.Round(fd.tableaudessin(5, i), 1) Then
                            centdep.X = fd.tableaudessin(3, i)
                            centdep.Y = fd.tableaudessin(4, i)
                            accrox = fd.tableaudessin(3, i)
                            accroy = fd.tableaudessin(4, i)
                            accrocher = 1
                            fd.élement = " centre "
                        End If
                    End If
                    If FormP.FiltreCardiCercle.Checked And faooutil <> 14 Then
                        ' The four cardinal points are tried when the filter is on and faooutil is
                        ' not 14: the centre minus and plus the radius on y, then on x.
                        Dim cera As New PointF(fd.tableaudessin(3, i), fd.tableaudessin(4, i) - fd.tableaudessin(5, i))
                        If Math.Round(sx / k) = Math.Round(cera.X / k) And Math.Round(sy / k) = Math.Round(cera.Y / k) Then
                            centdep.X = cera.X
                            centdep.Y = cera.Y
                            accrocher = 1
                            fd.élement = " X " & Math.Round(accrox, 2).ToString & " Y " & Math.Round(accroy, 2).ToString
                        End If
                        cera = New PointF(fd.tableaudessin(3, i), fd.tableaudessin(4, i) + fd.tableaudessin(5, i))
                        If Math.Round(sx / k) = Math.Round(cera.X / k) And Math.Round(sy / k) = Math.Round(cera.Y / k) Then
                            centdep.X = cera.X
                            centdep.Y = cera.Y
                            accrocher = 1
                            fd.élement = " X " & Math.Round(accrox, 2).ToString & " Y " & Math.Round(accroy, 2).ToString
                        End If
                        cera = New PointF(fd.tableaudessin(3, i) + fd.tableaudessin(5, i), fd.tableaudessin(4, i))
                        If Math.Round(sx / k) = Math.Round(cera.X / k) And Math.Round(sy / k) = Math.Round(cera.Y / k) Then
                            centdep.X = cera.X
                            centdep.Y = cera.Y
                            accrocher = 1
                            fd.élement = " X " & Math.Round(accrox, 2).ToString & " Y " & Math.Round(accroy, 2).ToString
                        End If
                        cera = New PointF(fd.tableaudessin(3, i) - fd.tableaudessin(5, i), fd.tableaudessin(4, i))
                        If Math.Round(sx / k) = Math.Round(cera.X / k) And Math.Round(sy / k) = Math.Round(cera.Y / k) Then
                            centdep.X = cera.X
                            centdep.Y = cera.Y
                            accrocher = 1
                            fd.élement = " X " & Math.Round(accrox, 2).ToString & " Y " & Math.Round(accroy, 2).ToString
                        End If
                    End If
                Case 1   'ligne
                    'centre of lign
                    If faooutil <> 20 Then
                        If FormP.FiltreCardiLigne.Checked Then
                            Dim pointm As PointF
                            ' These are the points halfway between each endpoint and the point in
                            ' rows 7 and 8, which FiltreCentreLigne below snaps to as the middle.
                            pointm = TrouveMilieu(fd.tableaudessin(3, i), fd.tableaudessin(4, i), fd.tableaudessin(7, i), fd.tableaudessin(8, i))
                            If Math.Round(sx / k) = Math.Round(pointm.X / k) And Math.Round(sy / k) = Math.Round(pointm.Y / k) Then
                                centdep.X = pointm.X
                                centdep.Y = pointm.Y
                                accrocher = 1
                                fd.élement = " X " & Math.Round(accrox, 2).ToString & " Y " & Math.Round(accroy, 2).ToString
                            End If
                            pointm = TrouveMilieu(fd.tableaudessin(5, i), fd.tableaudessin(6, i), fd.tableaudessin(7, i), fd.tableaudessin(8, i))
                            If Math.Round(sx / k) = Math.Round(pointm.X / k) And Math.Round(sy / k) = Math.Round(pointm.Y / k) Then
                                centdep.X = pointm.X
                                centdep.Y = pointm.Y
                                accrocher = 1
                                fd.élement = " X " & Math.Round(accrox, 2).ToString & " Y " & Math.Round(accroy, 2).ToString
                            End If
                        End If
                    End If
                    If FormP.FiltreExtremeLigne.Checked Then
                        If Math.Round(sx / k) = Math.Round(fd.tableaudessin(3, i) / k) And Math.Round(sy / k) = Math.Round(fd.tableaudessin(4, i) / k) Then
                            centdep.X = fd.tableaudessin(3, i)
                            centdep.Y = fd.tableaudessin(4, i)
                            accrocher = 1
                            fd.élement = " Extrémitée "
                        End If
                        If Math.Round(sx / k) = Math.Round(fd.tableaudessin(5, i) / k) And Math.Round(sy / k) = Math.Round(fd.tableaudessin(6, i) / k) Then
                            centdep.X = fd.tableaudessin(5, i)
                            centdep.Y = fd.tableaudessin(6, i)
                            accrocher = 1
                            fd.élement = " Extrémitée "
                        End If
                    End If
                    If FormP.FiltreCentreLigne.Checked Then
                        If Math.Round(sx / k) = Math.Round(fd.tableaudessin(7, i) / k) And Math.Round(sy / k) = Math.Round(fd.tableaudessin(8, i) / k) Then
                            centdep.X = fd.tableaudessin(7, i)
                            centdep.Y = fd.tableaudessin(8, i)
                            accrocher = 1
                            fd.élement = " Milieu "
                        End If
                    End If
                Case 5
                    Dim pv As PointF
                    ' ReturnPointsPolyligne gives the matching vertex, or (-0.01, -0.01) when none
                    ' falls in the cell. The one-decimal test below also rejects that value, since
                    ' -0.01 rounds to 0. For the same reason a vertex at (0,0) never snaps here,
                    ' though the origin test further down still covers it.
                    pv = ReturnPointsPolyligne(fd, sx, sy, i, k)
                    If pv.X <> -0.01 And pv.Y <> -0.01 Then
                        If Math.Round(pv.X, 1) <> 0 Or Math.Round(pv.Y, 1) <> 0 Then
                            centdep.X = pv.X
                            centdep.Y = pv.Y
                            accrocher = 1
                            fd.élement = "PolyLigne"
                        End If
                    End If
                Case 6 'point
                    longueur = (sx - fd.tableaudessin(3, i)) * (sx - fd.tableaudessin(3, i))
                    longueur = longueur + (fd.tableaudessin(4, i) - sy) * (fd.tableaudessin(4, i) - sy)
                    longueur = Math.Sqrt(longueur)
                    ' Points use a plain distance under 3 drawing units, not the k cell.
                    If longueur < 3 Then
                        centdep.X = fd.tableaudessin(3, i)
                        centdep.Y = fd.tableaudessin(4, i)
                        accrox = fd.tableaudessin(3, i)
                        accroy = fd.tableaudessin(4, i)
                        accrocher = 1
                        fd.élement = " Point "
                    End If
            End Select
            i = i + 1
        Loop

        ' From here, an error inside an iteration jumps to ouvert, which moves on to the next
        ' intersection.
        On Error GoTo ouvert

        ' Intersections are read from column 1 until row 3 is 0. Rows 1 and 2 hold x and y, and a
        ' row 3 value of 255 marks an entry that is passed over.
        Do Until fd.fichierintersec(3, gg) = 0
            If Math.Round(sx / k) = Math.Round(fd.fichierintersec(1, gg) / k) And Math.Round(sy / k) = Math.Round(fd.fichierintersec(2, gg) / k) And fd.fichierintersec(3, gg) <> 255 Then
                centdep.X = fd.fichierintersec(1, gg)
                centdep.Y = fd.fichierintersec(2, gg)
                accrox = fd.fichierintersec(1, gg)
                accroy = fd.fichierintersec(2, gg)
                accrocher = 1
                fd.élement = " Intersection "
            End If
ouvert:
            gg = gg + 1
        Loop

        Dim origine As Boolean = False
        ' The origin overrides every earlier match when the cursor's cell contains (0,0). With k =
        ' 10, any cursor with both coordinates within 5 of zero snaps there.
        If Math.Round(sx / k) = 0 And Math.Round(sy / k) = 0 Then
            accrocher = 1
            fd.élement = " Origine "
            accroy = 0
            accrox = 0
            centdep.X = 0
            centdep.Y = 0
            origine = True
        End If
        If accrocher = 1 Then
            ' When the origin matched, centdep is already (0,0), so this test passes for every
            ' match.
            If origine = False Or (centdep.X = 0 And centdep.Y = 0 And origine = True) Then
                fd.accrocherond.Left = centdep.X * zoom + fd.origine.Left - fd.accrocherond.Width / 2
                fd.accrocherond.Top = fd.origine.Top - (centdep.Y) * zoom - fd.accrocherond.Height / 2
                accrox = centdep.X
                accroy = centdep.Y
            End If
        End If
        ' When no snap was found, nothing is redrawn and the marker stays where it was.
        If accrocher = 1 Then fd.Dessin_image.Refresh()

    End Sub

    ''' <summary>
    ''' Returns the polyline vertex whose coordinates, divided by valprecision and rounded, equal
    ''' the cursor's, using the same "x#y" format and whole-number rounding as selection_Polyligne.
    ''' Every vertex is checked, so when several match the last one is returned. With no match the
    ''' result is (-0.01, -0.01); on an exception it is whatever was found so far.
    ''' </summary>
    Public Function ReturnPointsPolyligne(ByVal fd As FormDessin, ByRef sx As Single, ByRef sy As Single, ByVal Tableau_identifiant As Integer, ByVal valprecision As Single) As PointF
        Dim tmpPoint As New PointF(-0.01, -0.01)
        Dim resultat As PointF
        Try
            Dim nbrepoint As Integer
            Dim valns As String = ""
            Dim idsplit As String()
            Dim zoom As Single = fd.zoom
            Dim origine As PictureBox = fd.origine
            valns = fd.TableauParams(Tableau_identifiant)
            idsplit = Split(valns, "!")
            Dim tmpPointDepart As Point
            Dim tmpPointEcart As Point
            For Each s As String In idsplit
                If s <> "" Then
                    Try
                        tmpPointEcart = tmpPointDepart
                    Catch ex As Exception

                    End Try
                    Dim X As String = Mid(s, 1, s.IndexOf("#")).Replace("#", "")
                    tmpPointDepart.X = Val(Replace(X, ",", "."))
                    Dim Y As String = Mid(s, s.IndexOf("#") + 1).Replace("#", "")
                    tmpPointDepart.Y = Val(Replace(Y, ",", "."))

                    If Math.Round(sx / valprecision) = Math.Round(tmpPointDepart.X / valprecision) And Math.Round(sy / valprecision) = Math.Round(tmpPointDepart.Y / valprecision) Then
                        tmpPoint.X = CSng(tmpPointDepart.X)
                        tmpPoint.Y = CSng(tmpPointDepart.Y)

                    End If
                End If
                nbrepoint += 1
            Next
        Catch ex As Exception
            resultat = tmpPoint
            Return resultat
        End Try
        Return tmpPoint
    End Function

    ''' <summary>
    ''' Midpoint of two points: (2,4) and (6,10) give (4,7).
    ''' </summary>
    Function TrouveMilieu(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As PointF
        Dim cp As PointF
        cp.X = (x1 + x2) / 2
        cp.Y = (y1 + y2) / 2
        Return cp
    End Function

    'renvoie l'id de la cota sélectionné
    Function cotaselect(ByVal sx As Single, ByRef sy As Single) As Single

        ' Returns, as a Single, the index of the first dimension whose text baseline passes near
        ' the cursor, or -1 if none does. Columns of fichiercotation are scanned until row 1 is 0,
        ' and those marked 255 are skipped. The textcotation fields each column reads are
        ' rewritten in place with commas turned into dots before Val reads them.
        Dim InPoint(0 To 7) As Double
        Dim fd As FormDessin = FormP.fd
        Dim zoom As Single = fd.zoom
        Dim val1, val2, val3, val4 As Single
        Dim valab As Double
        Dim i As Short
        ' nk is the band tolerance: 6, or 12/zoom below zoom 1 (zoom 0.5 gives 24).
        Dim nk As Short = 6
        If zoom < 1 Then nk = 12 / zoom
        Dim origine As PictureBox = fd.origine
        Do Until fd.fichiercotation(1, i) = 0
            If fd.fichiercotation(1, i) <> 255 Then
                '        169 hauteur de la cotation 171
                fd.textcotation(i, 1) = Replace(fd.textcotation(i, 1), ",", ".")
                InPoint(1) = Val(fd.textcotation(i, 1))
                fd.textcotation(i, 2) = Replace(fd.textcotation(i, 2), ",", ".")
                InPoint(2) = Val(fd.textcotation(i, 2))

                fd.textcotation(i, 3) = Replace(fd.textcotation(i, 3), ",", ".")
                ' Field 3 is the text height, rounded to a whole number. Field 5 gives the text
                ' angle that the Cos/Sin calls below use through radians.
                Dim haut As Single = Math.Round(Val(fd.textcotation(i, 3)))
                fd.textcotation(i, 5) = Replace(fd.textcotation(i, 5), ",", ".")
                InPoint(5) = Val(fd.textcotation(i, 5))
                fd.textcotation(i, 7) = Replace(fd.textcotation(i, 7), ",", ".")
                InPoint(7) = Val(fd.textcotation(i, 7))

                Dim intpoint(0 To 5) As Single
                intpoint(2) = InPoint(1)
                intpoint(3) = InPoint(2)
                Dim hh As Single
                Dim ld As Single
                hh = haut / 2
                ' The baseline starts half a height away from the anchor in fields 1 and 2,
                ' perpendicular to the text direction, which is the angle 360 minus field 5.
                intpoint(2) = intpoint(2) + hh * Math.Cos((360 - InPoint(5) - 90) * radians)
                intpoint(3) = intpoint(3) + hh * Math.Sin((360 - InPoint(5) - 90) * radians)

                ' The baseline length estimates the text width as a third of the height per
                ' character of field 6: 6 characters at height 10 give 20 units.
                ld = Len(fd.textcotation(i, 6)) * (haut / 3)
                intpoint(0) = intpoint(2) + ld * Math.Cos((360 - InPoint(5)) * radians)
                intpoint(1) = intpoint(3) + ld * Math.Sin((360 - InPoint(5)) * radians)
                val1 = intpoint(2)
                val2 = intpoint(3)
                val3 = intpoint(0)
                val4 = intpoint(1)
                ' This is the same band test as lines get in sélectionligne, between the two ends
                ' of the baseline, in either x order.
                valab = (val2 - val4) / (val3 - val1)
                If Int((sx - intpoint(2)) * valab) < intpoint(3) - sy + nk And Int((sx - intpoint(2)) * valab) > intpoint(3) - sy - nk And sx < intpoint(0) And sx > intpoint(2) Then
                    Return i
                End If
                If Int((sx - intpoint(2)) * valab) < intpoint(3) - sy + nk And Int((sx - intpoint(2)) * valab) > intpoint(3) - sy - nk And sx > intpoint(0) And sx < intpoint(2) Then
                    Return i
                End If
                ' Near-vertical baselines: And binds tighter than Or, so this holds when both ends
                ' round to the cursor's x after the same shift of -2 to +2; sy must then lie
                ' between the two ends.
                If Math.Round(sx) = Math.Round(intpoint(2)) And Math.Round(sx) = Math.Round(intpoint(0)) Or Math.Round(sx) = Math.Round(intpoint(2) - 1) And Math.Round(sx) = Math.Round(intpoint(0) - 1) Or Math.Round(sx) = Math.Round(intpoint(2) + 1) And Math.Round(sx) = Math.Round(intpoint(0) + 1) Or Math.Round(sx) = Math.Round(intpoint(2) - 2) And Math.Round(sx) = Math.Round(intpoint(0) - 2) Or Math.Round(sx) = Math.Round(intpoint(2) + 2) And Math.Round(sx) = Math.Round(intpoint(0) + 2) Then
                    If intpoint(3) > intpoint(1) Then
                        If sy < intpoint(3) And sy > intpoint(1) Then Return i
                    ElseIf sy > intpoint(3) And sy < intpoint(1) Then
                        Return i
                    End If
                End If
            End If
            i = i + 1
        Loop
        Return -1

    End Function

    ''' <summary>
    ''' Returns Nothing for any input. The typed overload below is the more specific one, so calls
    ''' made with a FormDessin and an integer index bind to it.
    ''' </summary>
    Function ConvertToEntity(ByVal fd, ByVal IdEnt) As CEntity
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a CEntity from column IdEnt, taking its type from row 1. Lines get both endpoints,
    ''' circles their centre and radius, and arcs also rows 6 and 7 as AngelDep and AngelEcart.
    ''' Polylines get the TableauParams string and points their position; other type codes get only
    ''' the type.
    ''' </summary>
    Function ConvertToEntity(ByVal fd As FormDessin, ByVal IdEnt As Integer) As CEntity
        Dim arce As New CEntity(CInt(fd.tableaudessin(1, IdEnt)))
        With arce
            Select Case .TypeGeo
                Case 1  'ligne
                    .X = CSng(fd.tableaudessin(3, IdEnt))
                    .Y = CSng(fd.tableaudessin(4, IdEnt))
                    .X1 = CSng(fd.tableaudessin(5, IdEnt))
                    .Y1 = CSng(fd.tableaudessin(6, IdEnt))
                Case 2 'cercle
                    .X = CSng(fd.tableaudessin(3, IdEnt))
                    .Y = CSng(fd.tableaudessin(4, IdEnt))
                    .RAYON = CSng(fd.tableaudessin(5, IdEnt))
                Case 3 'arc
                    .X = CSng(fd.tableaudessin(3, IdEnt))
                    .Y = CSng(fd.tableaudessin(4, IdEnt))
                    .RAYON = CSng(fd.tableaudessin(5, IdEnt))
                    .AngelDep = CSng(fd.tableaudessin(6, IdEnt))
                    .AngelEcart = CSng(fd.tableaudessin(7, IdEnt))
                Case 5
                    .data = CStr(fd.TableauParams(IdEnt))
                Case 6
                    .X = CSng(fd.tableaudessin(3, IdEnt))
                    .Y = CSng(fd.tableaudessin(4, IdEnt))
            End Select
        End With
        Return arce
    End Function
End Module
